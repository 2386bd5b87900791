' Runs a USB HID GPS-GSM tracker from one Windows form. It finds the device, sends it one-byte
' commands, shows each reply as a line in TextBox_INPUT and appends every finished line to
' temp.log. Each exchange follows one handshake: a handler sets read_bt, clears DataReceived and
' writes a report whose byte 1 holds a command or a value. It then pumps DoEvents until OnRead,
' through PassBuffer and PortDataReceived, puts the reply in line and sets DataReceived. The green
' back color of Button_BREO_M is the connected flag that every device action tests first. Settings
' go to the device and come back as single bytes in shared form fields, and the Save option turns
' the received position lines into a text file and a KML track.
Imports System.IO

''' <summary>
''' All device state lives in form fields, so only one exchange should run at a time. Every wait
''' loop calls DoEvents, so while one handler waits, another click or a Timer2 tick can run and
''' would use the same BufferOut, line and DataReceived.
''' </summary>
Public Class GARVEVEL_APP

    ''' <summary>
    ''' USB vendor and product numbers of the tracker. OnPlugged and OnUnplugged compare against
    ''' them, and they are passed with every hidWriteEx call.
    ''' </summary>
    Const VendorID1 As Integer = &H1771
    Const ProductID1 As Integer = &H7EE
    ''' <summary>
    ''' Handle stored by OnChanged. OnPlugged, OnUnplugged and OnRead each take a parameter with the
    ''' same name, which hides this field inside those methods.
    ''' </summary>
    Dim pHandle1 As Integer

    ''' <summary>
    ''' Named mutex held for the whole run so that a second copy of the program stops in
    ''' GARVEVEL_APP_Load. GARVEVEL_APP_FormClosed releases it.
    ''' </summary>
    Dim objMutex As System.Threading.Mutex
    ''' <summary>
    ''' VB array bounds are upper indexes, so each buffer below has 65 elements, 0 to 64. Every
    ''' write in this class sets BufferOut(0) to 0 and puts the command or value in BufferOut(1); no
    ''' other element of BufferOut is ever written.
    ''' </summary>
    Const BufferInSize As Integer = 64
    Const BufferOutSize As Integer = 64
    Dim BufferIn(BufferInSize) As Byte
    Dim BufferOut(BufferOutSize) As Byte
    ''' <summary>
    ''' Reply payload without its first byte. PassBuffer fills it and PortDataReceived turns it into
    ''' text.
    ''' </summary>
    Dim TempBuffer(BufferInSize) As Byte
    ''' <summary>
    ''' Shared counters: i is used by PassBuffer and by the save loop, and j indexes the characters
    ''' of the two phone numbers sent by Button_APLLY_SETTINGS_Click.
    ''' </summary>
    Dim i, j As Integer
    ''' <summary>
    ''' Counts the record requests in RadioButton_DOWNLOAD_MEMORY_CheckedChanged.
    ''' </summary>
    Dim d As Double
    ''' <summary>
    ''' Text of the latest reply. Each waiting handler reads it right after its DoEvents loop ends,
    ''' before the next request can replace it.
    ''' </summary>
    Dim line As String
    ''' <summary>
    ''' Handshake flags. PortDataReceived shows a reply and sets DataReceived only while read_bt is
    ''' True, so every wait loop needs read_bt set before its request goes out.
    ''' </summary>
    Dim read_bt, DataReceived As Boolean
    Dim mask As Byte
    ''' <summary>
    ''' Output of BitConverter.GetBytes for a UInteger. The code treats index 0 as the low byte,
    ''' both for the SMS frequency and for the radius.
    ''' </summary>
    Dim bytes() As Byte
    ''' <summary>
    ''' Text file contents built in RadioButton_SAVE_CheckedChanged: a header, the kept data lines
    ''' and an end marker.
    ''' </summary>
    Dim SaveString As String
    Dim temp_string_array() As String
    Dim temp_string As String
    Dim saveFileDialog1 As New SaveFileDialog
    Dim OpenFileDialog1 As New OpenFileDialog
    ''' <summary>
    ''' The writer is opened for a single write and closed right after it, in Load, Shown and
    ''' TextBox_INPUT_TextChanged alike.
    ''' </summary>
    Dim sw As System.IO.StreamWriter
    ''' <summary>
    ''' Size of temp.log as read in GARVEVEL_APP_Shown, and that size in megabytes.
    ''' </summary>
    Dim infoReader As System.IO.FileInfo
    Dim megabytes As Double
    ''' <summary>
    ''' Parse target for the SMS frequency and the radius. Assigning text to it converts implicitly,
    ''' and the Apply checks rely on that conversion throwing for empty, negative or non-numeric
    ''' text.
    ''' </summary>
    Dim temp_uint As UInteger
    ''' <summary>
    ''' Split separators. Semicolons divide the fields of a position line once its commas have been
    ''' replaced, and a space divides the degrees from the minutes inside one coordinate.
    ''' </summary>
    Dim StringSeparators() As String = {";"}
    Dim StringSeparators1() As String = {" "}
    ''' <summary>
    ''' CH receives the fields of a position line and CD the degree and minute parts. Split hands
    ''' back a new array each time, so the declared sizes do not limit how many fields a line can
    ''' have.
    ''' </summary>
    Dim CH(7) As String
    Dim CD(2) As String
    Dim time_stamp As Double
    Dim lineCount, lineCounter As Integer
    Dim OpenString As String
    Dim string_len As Integer
    ''' <summary>
    ''' KML document built alongside SaveString. Its coordinates element gets one
    ''' longitude,latitude,altitude line for each position.
    ''' </summary>
    Dim SaveString1 As String
    ''' <summary>
    ''' Setting bytes shared by two handlers. Button_READ_SETTINGS_Click fills them from replies and
    ''' Button_APLLY_SETTINGS_Click sends them, so a value read from the device stays in them until
    ''' the next Apply.
    ''' </summary>
    Dim MEM_INTERVAL, PRIMARY_BYTE0, PRIMARY_BYTE1, SECONDARY_BYTE0, SECONDARY_BYTE1, SMS_FRQ_BYTE0, SMS_FRQ_BYTE1, RADIUS_B0, RADIUS_B1, RADIUS_B2, RADIUS_B3 As Byte
    ''' <summary>
    ''' Character code of the phone-number character being sent.
    ''' </summary>
    Dim text_byte As Byte
    ''' <summary>
    ''' Coordinate parts used while saving. lat and lon are the raw fields, lat1 and lon1 the
    ''' degrees, lat2 and lon2 the minutes, and latitude and longitude the decimal degrees written
    ''' to the KML.
    ''' </summary>
    Dim lat As String
    Dim lat1 As Double
    Dim lat2 As Double
    Dim lon As String
    Dim lon1 As Double
    Dim lon2 As Double
    Dim alt As Double
    Dim longitude As Double
    Dim latitude As Double

    ''' <summary>
    ''' Runs once before the form shows. It ends the process if another copy holds the mutex, sets
    ''' the thread culture and hands the form to HIDDLLInterface.ConnectToHID. It then clears every
    ''' option, disables all settings controls and appends a timestamp line to temp.log.
    ''' </summary>
    Private Sub GARVEVEL_APP_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        System.Windows.Forms.Application.EnableVisualStyles()
        ' The mutex is created without taking ownership, and WaitOne(0) then tries to take it
        ' without blocking. False means another process already owns the name.
        objMutex = New System.Threading.Mutex(False, "MyApplicationName")
        If objMutex.WaitOne(0, False) = False Then
            objMutex.Close()
            objMutex = Nothing
            MessageBox.Show("Another instance is already running!")
            End
        End If

        ' The culture also sets the date layout of the timestamp lines written to temp.log below
        ' and in GARVEVEL_APP_Shown.
        System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("en-US")
        ' Hands this form to the HID layer. OnPlugged, OnUnplugged, OnChanged and OnRead are the
        ' public entry points the form offers for device events.
        HIDDLLInterface.ConnectToHID(Me)
        ' No reply is shown until a handler asks for one. DataReceived starts True, so no request
        ' looks pending.
        read_bt = False
        DataReceived = True

        ' Every option starts cleared, with RadioButton1 as the idle choice that the handlers
        ' return to after a cancel or a finished action.
        RadioButton_SETTINGS.Checked = False
        RadioButton_REAL_TIME.Checked = False
        RadioButton_RT_ALL.Checked = False
        RadioButton_DOWNLOAD_MEMORY.Checked = False
        RadioButton_FORMAT_MEMORY.Checked = False
        RadioButton_SAVE.Checked = False
        RadioButton1.Checked = True
        ' The settings controls stay disabled until RadioButton_SETTINGS_CheckedChanged enables
        ' them.
        Button_READ_SETTINGS.Enabled = False
        Button_APLLY_SETTINGS.Enabled = False
        ComboBox_OUT1.Enabled = False
        TextBox_SMS_NUMBER.Enabled = False
        ComboBox_ONTIME_OUT1.Enabled = False
        ComboBox_MEM.Enabled = False
        ComboBox_OUT2.Enabled = False
        TextBox_SMS_CENTER.Enabled = False
        ComboBox_ONTIME_OUT2.Enabled = False
        CheckBox_SMS_CENTER.Enabled = False
        TextBox_SMS_NUMBER.Enabled = False
        CheckBox_SMS_ONCS1.Enabled = False
        CheckBox_Low_Power.Enabled = False
        CheckBox_RST.Enabled = False
        TextBox_SMS_FRQ.Enabled = False
        TextBox_RADIUS.Enabled = False
        TextBox_SMS_CENTER.Enabled = False
        CheckBox_SMS_ONCS2.Enabled = False
        
        RadioButton1.Checked = True
      
        Try
            ' Opens temp.log in the working directory for appending (True) and marks the start of
            ' the session with a line beginning with an apostrophe. The form uses that same prefix
            ' for all of its own non-data lines.
            sw = My.Computer.FileSystem.OpenTextFileWriter(System.IO.Directory.GetCurrentDirectory() & "\temp.log", True)
            sw.WriteLine("'" & Format(Now, "General Date"))
            sw.Close()
        Catch ex As Exception
            MsgBox("THE temp.log FILE CAN NOT BE OPENED." & vbNewLine & ex.Message, MsgBoxStyle.OkOnly, "TEMP.LOG")
        End Try

    End Sub

    ''' <summary>
    ''' Releases the HID layer and the mutex, so a new copy of the program can start.
    ''' </summary>
    Private Sub GARVEVEL_APP_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed

        HIDDLLInterface.DisconnectFromHID()
        objMutex.Close()
        objMutex = Nothing

    End Sub

    ''' <summary>
    ''' Turns Button_BREO_M green with the connected caption, but only when the plugged device has
    ''' the tracker's vendor and product numbers. Every command handler tests that green color
    ''' before it writes.
    ''' </summary>
    Public Sub OnPlugged(ByVal pHandle1 As Integer)

        ' Clears the first input byte. PassBuffer never copies byte 0, so this byte never reaches
        ' the displayed text.
        BufferIn(0) = 0
        If (HIDDLLInterface.hidGetVendorID(pHandle1) = VendorID1) And _
        (HIDDLLInterface.hidGetProductID(pHandle1) = ProductID1) Then
            Button_BREO_M.BackColor = Color.Green
            Button_BREO_M.Text = "GPS-GSM USB CONNECTED"

        End If

    End Sub

    ''' <summary>
    ''' Undoes OnPlugged for the tracker. Read notification is turned off and the button turns
    ''' brown, after which every command handler refuses to write.
    ''' </summary>
    Public Sub OnUnplugged(ByVal pHandle1 As Integer)

        If (HIDDLLInterface.hidGetVendorID(pHandle1) = VendorID1) And _
        (HIDDLLInterface.hidGetProductID(pHandle1) = ProductID1) Then
            ' hidSetReadNotify gets the handle looked up by vendor and product numbers, not the
            ' pHandle1 parameter.
            HIDDLLInterface.hidSetReadNotify(HIDDLLInterface.hidGetHandle(VendorID1, ProductID1), False)
            Button_BREO_M.BackColor = Color.Brown
            Button_BREO_M.Text = "GPS-GSM USB NOT CONNECTED"
        End If

    End Sub

    ''' <summary>
    ''' Looks up the tracker's handle, keeps it in the pHandle1 field and turns read notification on
    ''' for it. OnUnplugged turns it off again.
    ''' </summary>
    Public Sub OnChanged()

        pHandle1 = HIDDLLInterface.hidGetHandle(VendorID1, ProductID1)
        HIDDLLInterface.hidSetReadNotify(HIDDLLInterface.hidGetHandle(VendorID1, ProductID1), True)

    End Sub

    ''' <summary>
    ''' Entry point for incoming reports. hidRead is given BufferIn(0), the start of the input
    ''' buffer, and on success PassBuffer copies the report down. PortDataReceived runs whether or
    ''' not the read succeeded; after a failed read, TempBuffer still holds the previous reply.
    ''' </summary>
    Public Sub OnRead(ByVal pHandle1 As Integer)
        If HIDDLLInterface.hidRead(pHandle1, BufferIn(0)) Then PassBuffer()
        PortDataReceived()

    End Sub

    ''' <summary>
    ''' Drops byte 0 of the input report and shifts the rest down one place, so BufferIn(1) to
    ''' BufferIn(64) become TempBuffer(0) to TempBuffer(63).
    ''' </summary>
    Sub PassBuffer()

        ' ReDim without Preserve gives a zeroed array, so TempBuffer(64) is 0 after every copy.
        ReDim TempBuffer(UBound(BufferIn))

        For i = 1 To UBound(BufferIn)
            TempBuffer(i - 1) = BufferIn(i)
        Next

    End Sub

    ''' <summary>
    ''' Shows a reply only while a handler has read_bt set. All 65 bytes of TempBuffer are decoded
    ''' as ASCII, so any zero bytes in it become NUL characters in line.
    ''' </summary>
    Sub PortDataReceived()

        If read_bt = True Then
            line = System.Text.Encoding.ASCII.GetString(TempBuffer)
            TextBox_INPUT.AppendText(line)
            TextBox_INPUT.AppendText(vbCrLf)
            ' Set only after the text is in the box, so a waiting handler that then reads line or
            ' the box sees this reply.
            DataReceived = True

        End If
    End Sub

    ''' <summary>
    ''' After the form first appears, offers to restart temp.log when it is larger than 2 MB. For
    ''' example, 3,670,016 bytes / 1,048,576 = 3.5, so the prompt reads 3.5MB. OK rewrites the file
    ''' with just a new timestamp line, and Cancel keeps it as it is.
    ''' </summary>
    Private Sub GARVEVEL_APP_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        infoReader = My.Computer.FileSystem.GetFileInfo(System.IO.Directory.GetCurrentDirectory() & "\temp.log")
        ' Rounded to two decimals for the prompt, and the 2 MB test uses the rounded value. A file
        ' of 2.004 MB rounds to 2 and is not offered for clearing.
        megabytes = System.Math.Round(infoReader.Length / 1048576, 2)
        If megabytes > 2 Then
            If MsgBox("LOG FILE IS " & megabytes & "MB, CLEAR LOG FILE?", MsgBoxStyle.OkCancel Or MsgBoxStyle.Critical Or MsgBoxStyle.Question, "MESSAGE") = MsgBoxResult.Cancel Then
                Return
            Else
                Try
                    ' False overwrites instead of appending, which is how the log is cleared.
                    sw = My.Computer.FileSystem.OpenTextFileWriter(System.IO.Directory.GetCurrentDirectory() & "\temp.log", False)
                    sw.WriteLine("'" & Format(Now, "General Date"))
                    sw.Close()
                Catch ex As Exception
                    MsgBox("THE temp.log FILE CAN NOT BE OPENED." & vbNewLine & ex.Message, MsgBoxStyle.OkOnly, "TEMP.LOG")
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Appends each finished line of TextBox_INPUT to temp.log, apostrophe status lines included,
    ''' reopening the file for every line. A blank line is never logged.
    ''' </summary>
    Private Sub TextBox_INPUT_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox_INPUT.TextChanged

        Try
            If TextBox_INPUT.Text <> "" Then
                ' The AndAlso below keeps index UBound - 1 from being read when Lines has one
                ' element. For Text = "abc" the last element is "abc", the first test fails and
                ' index -1 is never used.
                temp_string_array = TextBox_INPUT.Lines
                ' Only text that ends in a line break is logged: the final element of Lines is
                ' then empty, and UBound - 1 is the last finished line. A report, shown in two
                ' AppendText calls, is so logged once.
                If temp_string_array(UBound(temp_string_array)) = "" AndAlso temp_string_array(UBound(temp_string_array) - 1) <> "" Then
                    sw = My.Computer.FileSystem.OpenTextFileWriter(System.IO.Directory.GetCurrentDirectory() & "\temp.log", True)
                    sw.WriteLine(temp_string_array(UBound(temp_string_array) - 1))
                    sw.Close()
                End If

            End If
        Catch ex As Exception
            ' The text stays in the box even when the log write fails; only this message appears,
            ' without the exception text.
            MsgBox("THE temp.log FILE CAN NOT BE OPENED.", MsgBoxStyle.OkOnly, "TEMP.LOG")
        End Try

    End Sub

    ''' <summary>
    ''' Runs when the option is checked and when it is unchecked, and only a confirmed check does
    ''' any work. It builds two outputs from TextBox_INPUT: a text file of the kept lines between a
    ''' header and an end marker, and a KML LineString of the position lines. Both are written after
    ''' the save dialog, and every finished or cancelled path ends by checking RadioButton1.
    ''' </summary>
    Private Sub RadioButton_SAVE_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButton_SAVE.CheckedChanged

        If RadioButton_SAVE.Checked Then
            If MsgBox("SAVE DATA TO FILE", MsgBoxStyle.OkCancel Or MsgBoxStyle.Critical Or MsgBoxStyle.Question, "MESSAGE") = MsgBoxResult.Cancel Then
                RadioButton1.Checked = True
                Exit Sub
            Else
                ' Every header line starts with an apostrophe, the form's marker for non-data
                ' lines.
                SaveString = "'*****************************************************************************" & vbCrLf & _
                    "'**************************** GARVEVEL APP v.1.00 ***************************" & vbCrLf & _
                    "'                                                                           **" & vbCrLf & _
                    "'    GARVEVEL APP - GPS-GSM TRACKING                                       **" & vbCrLf & _
                    "'    Copyright (C) <2015>  <ALEX MORGAN>				    **" & vbCrLf & _
                    "'									    **" & vbCrLf & _
                    "'    This program is free software: you can redistribute it and/or modify   **" & vbCrLf & _
                    "'    it under the terms of the GNU General Public License as published by   **" & vbCrLf & _
                    "'    the Free Software Foundation, either version 3 of the License, or      **" & vbCrLf & _
                    "'    (at your option) any later version.				    **" & vbCrLf & _
                    "'									    **" & vbCrLf & _
                    "'    This program is distributed in the hope that it will be useful,        **" & vbCrLf & _
                    "'    but WITHOUT ANY WARRANTY; without even the implied warranty of         **" & vbCrLf & _
                    "'    MERCHANTABILITY or FITNESS FOR A PARTICULAR PURPOSE.  See the          **" & vbCrLf & _
                    "'    GNU General Public License for more details.                           **" & vbCrLf & _
                    "'									    **" & vbCrLf & _
                    "'    You should have received a copy of the GNU General Public License      **" & vbCrLf & _
                    "'    along with this program.  If not, see <http://www.gnu.org/licenses/>.  **" & vbCrLf & _
                    "'									    **" & vbCrLf & _
                    "' ALEX MORGAN							    **" & vbCrLf & _
                    "' alex@tracker.example 						 	    **" & vbCrLf & _
                    "' www.tracker.example 							    **" & vbCrLf & _
                    "' www.blog.tracker.example 						    **" & vbCrLf & _
                    "'*****************************************************************************" & vbCrLf & _
                    "'*****************************************************************************" & vbCrLf & _
                    "'" & vbCrLf & _
                    "'" & vbCrLf & _
                    "'*****************************************************************************" & vbCrLf & _
                    "'*********************************** DEVICE **********************************" & vbCrLf & _
                    "'GPS-GSM TRACKING" & vbCrLf & _
                    "'*****************************************************************************" & vbCrLf & _
                    "'*********************************** OUTPUT DATA *****************************" & vbCrLf


                ' KML head up to the opening coordinates tag. KML colors are aabbggrr, so 7f00ffff
                ' is half-transparent yellow and 7f00ff00 half-transparent green, as the style id
                ' says. Absolute altitude with extrude draws each point at its altitude, joined to
                ' the ground.
                SaveString1 = "<?xml version=""1.0"" encoding=""UTF-8""?>" & vbCrLf & _
                    "<kml xmlns=""http://www.opengis.net/kml/2.2"">" & vbCrLf & _
                    "  <Document>" & vbCrLf & _
                    "    <name>GPS</name>" & vbCrLf & _
                    "    <description></description>" & vbCrLf & _
                    "    <Style id=""yellowLineGreenPoly"">" & vbCrLf & _
                    "      <LineStyle>" & vbCrLf & _
                    "        <color>7f00ffff</color>" & vbCrLf & _
                    "        <width>4</width>" & vbCrLf & _
                    "      </LineStyle>" & vbCrLf & _
                    "      <PolyStyle>" & vbCrLf & _
                    "        <color>7f00ff00</color>" & vbCrLf & _
                    "      </PolyStyle>" & vbCrLf & _
                    "    </Style>" & vbCrLf & _
                    "    <Placemark>" & vbCrLf & _
                    "      <name>Absolute Extruded</name>" & vbCrLf & _
                    "      <description></description>" & vbCrLf & _
                    "      <styleUrl>#yellowLineGreenPoly</styleUrl>" & vbCrLf & _
                    "      <LineString>" & vbCrLf & _
                    "        <extrude>1</extrude>" & vbCrLf & _
                    "        <tessellate>1</tessellate>" & vbCrLf & _
                    "        <altitudeMode>absolute</altitudeMode>" & vbCrLf & _
                    "        <coordinates>" & vbCrLf

                ' The lines are taken as shown. Status lines that start with an apostrophe, such
                ' as the S:, APPLY, READ and DONE lines, are left out of both files.
                temp_string_array = TextBox_INPUT.Lines

                ' The loop stops at UBound - 1. When the text ends with a line break, the last
                ' element of Lines is the empty tail; when it does not, the last real line is left
                ' out as well.
                For i = 0 To UBound(temp_string_array) - 1
                    If Microsoft.VisualBasic.Left(temp_string_array(i), 1) <> "'" Then
                        ' Trim removes leading and trailing spaces, so each kept line is written
                        ' to the text file without them.
                        temp_string_array(i) = Trim(temp_string_array(i))
                        SaveString = SaveString & temp_string_array(i) & vbCrLf

                        ' NO FIX lines and the NMEA sentences of REAL TIME 2 ($...) go into the
                        ' text file but add no point to the track.
                        If temp_string_array(i) <> "NO FIX" And Microsoft.VisualBasic.Left(temp_string_array(i), 1) <> "$" Then
                            ' Commas become semicolons so that a single Split on ";" separates the
                            ' fields, and removing every lowercase m lets an altitude such as
                            ' 100.5m parse. Example: "A,45 30.000,-12 15.000,100.5m" becomes the
                            ' fields A, "45 30.000", "-12 15.000" and "100.5".
                            temp_string_array(i) = temp_string_array(i).Replace(",", ";")
                            temp_string_array(i) = temp_string_array(i).Replace("m", "")
                            CH = temp_string_array(i).Split(StringSeparators, StringSplitOptions.None)
                            ' Double.Parse uses the en-US culture set in GARVEVEL_APP_Load, so "."
                            ' is the decimal separator.
                            alt = Double.Parse(CH(3))
                            ' Field 1 is used as the latitude and field 2 as the longitude. A line
                            ' with fewer than four fields throws an index error earlier, before
                            ' any file is written.
                            lat = CH(1)
                            lon = CH(2)
                            ' Each coordinate field holds degrees and minutes separated by one
                            ' space. CD(0) is the degrees and CD(1) the minutes.
                            CD = lat.Split(StringSeparators1, StringSplitOptions.None)
                            lat1 = Double.Parse(CD(0))
                            lat2 = Double.Parse(CD(1))
                            CD = lon.Split(StringSeparators1, StringSplitOptions.None)
                            lon1 = Double.Parse(CD(0))
                            lon2 = Double.Parse(CD(1))
                            ' The minutes take the sign of the degrees. "45 30.000" gives 45 + 30
                            ' / 60 = 45.5.
                            If lat1 >= 0 Then
                                latitude = lat1 + lat2 / 60.0
                            Else
                                latitude = lat1 - lat2 / 60.0
                            End If

                            ' "-12 15.000" gives a longitude of -12 - 15 / 60 = -12.25, which is
                            ' further from zero, not -11.75.
                            If lon1 >= 0 Then
                                longitude = lon1 + lon2 / 60.0
                            Else
                                longitude = lon1 - lon2 / 60.0
                            End If

                            ' KML puts longitude first, so the example appends
                            ' "-12.250000000,45.500000000,100.50". InvariantCulture keeps the
                            ' period as the decimal separator whatever the thread culture is.
                            SaveString1 = SaveString1 & "          " & longitude.ToString("0.000000000", System.Globalization.CultureInfo.InvariantCulture) & "," & latitude.ToString("0.000000000", System.Globalization.CultureInfo.InvariantCulture) & "," & alt.ToString("0.00", System.Globalization.CultureInfo.InvariantCulture) & vbCrLf

                        End If

                    End If
                Next

                ' The end marker lines also start with an apostrophe, like the header.
                SaveString = SaveString & "'*********************************** END OF DATA *****************************" & vbCrLf & _
                "'*****************************************************************************"

                ' Closes every element opened in the KML head, in reverse order.
                SaveString1 = SaveString1 & _
                            "        </coordinates>" & vbCrLf & _
                            "      </LineString>" & vbCrLf & _
                            "    </Placemark>" & vbCrLf & _
                            "  </Document>" & vbCrLf & _
                            "</kml>"

                ' The dialog opens in the working directory, the same folder that holds temp.log.
                saveFileDialog1.InitialDirectory = System.IO.Directory.GetCurrentDirectory()
                saveFileDialog1.Filter = "TXT Files (*.txt*)|*.txt"
                If saveFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                    ' WriteAllText with False overwrites any existing file of that name.
                    My.Computer.FileSystem.WriteAllText(saveFileDialog1.FileName, SaveString, False)
                    temp_string = saveFileDialog1.FileName
                    ' The KML name comes from replacing ".txt" or ".TXT" in the chosen path, so
                    ' track.txt gives track.kml next to it.
                    temp_string = temp_string.Replace(".txt", ".kml")
                    temp_string = temp_string.Replace(".TXT", ".KML")
                    My.Computer.FileSystem.WriteAllText(temp_string, SaveString1, False)
                Else
                    ' Cancel in the save dialog writes nothing and returns to RadioButton1.
                    RadioButton1.Checked = True
                    Exit Sub
                End If

                ' An exclamation box offers only OK, so this branch always runs and RadioButton1
                ' is checked again.
                If MsgBox("FILE SAVED", MsgBoxStyle.Exclamation, "MESSAGE") = MsgBoxResult.Ok Then
                    RadioButton1.Checked = True
                    Exit Sub
                End If

            End If

        Else
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' After confirmation, empties TextBox_INPUT and puts every option, combo, check box and
    ''' setting text back to its start state. temp.log keeps the lines it already has.
    ''' </summary>
    Private Sub Button_CLEAR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_CLEAR.Click

        If MsgBox("CLEAR LOG?", MsgBoxStyle.OkCancel Or MsgBoxStyle.Critical Or MsgBoxStyle.Question, "MESSAGE") = MsgBoxResult.Ok Then

            ' Clearing raises TextBox_INPUT_TextChanged with empty text, which logs nothing.
            TextBox_INPUT.Clear()

            RadioButton_SETTINGS.Checked = False
            RadioButton_REAL_TIME.Checked = False
            RadioButton_RT_ALL.Checked = False
            RadioButton_DOWNLOAD_MEMORY.Checked = False
            RadioButton_FORMAT_MEMORY.Checked = False
            RadioButton_SAVE.Checked = False
            RadioButton1.Checked = True

            ' The combos go to their first item rather than to no selection, so a later Apply
            ' passes the selection checks and sends the first-item values.
            ComboBox_OUT1.SelectedIndex = 0
            ComboBox_ONTIME_OUT1.SelectedIndex = 0
            ComboBox_OUT2.SelectedIndex = 0
            ComboBox_ONTIME_OUT2.SelectedIndex = 0
            ComboBox_MEM.SelectedIndex = 0

            Button_READ_SETTINGS.Enabled = False
            Button_APLLY_SETTINGS.Enabled = False
            ComboBox_OUT1.Enabled = False
            TextBox_SMS_NUMBER.Enabled = False
            ComboBox_ONTIME_OUT1.Enabled = False
            ComboBox_MEM.Enabled = False
            ComboBox_OUT2.Enabled = False
            TextBox_SMS_CENTER.Enabled = False
            ComboBox_ONTIME_OUT2.Enabled = False
            CheckBox_SMS_CENTER.Enabled = False
            TextBox_SMS_NUMBER.Enabled = False
            CheckBox_SMS_ONCS1.Enabled = False
            CheckBox_Low_Power.Enabled = False
            CheckBox_RST.Enabled = False
            TextBox_SMS_FRQ.Enabled = False
            TextBox_RADIUS.Enabled = False
            TextBox_SMS_CENTER.Enabled = False
            CheckBox_SMS_ONCS2.Enabled = False

            ' The check boxes are cleared as well as disabled, so an Apply right after settings
            ' are enabled again sends 0 for every flag.
            CheckBox_SMS_ONCS2.Checked = False
            CheckBox_SMS_ONCS1.Checked = False
            CheckBox_Low_Power.Checked = False
            CheckBox_RST.Checked = False
            RadioButton1.Checked = True

            TextBox_SMS_NUMBER.Text = ""
            TextBox_SMS_FRQ.Text = ""
            TextBox_RADIUS.Text = ""
            TextBox_SMS_CENTER.Text = ""
        Else

            Return
        End If


    End Sub

    ''' <summary>
    ''' After a confirmation, sends command 1, shows Form_MSG as a modal box and waits for the
    ''' device's reply before clearing the flags. The format itself needs the tracker to be marked
    ''' connected.
    ''' </summary>
    Private Sub RadioButton_FORMAT_MEMORY_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButton_FORMAT_MEMORY.CheckedChanged

        If Button_BREO_M.BackColor = Color.Green Then
            If RadioButton_FORMAT_MEMORY.Checked Then
                If MsgBox("FORMAT MEMORY - ARE YOU SURE", MsgBoxStyle.OkCancel Or MsgBoxStyle.Critical Or MsgBoxStyle.Question, "ATTENTION") = MsgBoxResult.Cancel Then

                    RadioButton1.Checked = True
                    Exit Sub
                Else
                    ' read_bt has to be set before the write so that the reply is shown and ends
                    ' the wait below.
                    read_bt = True
                    DataReceived = False
                    BufferOut(0) = 0
                    BufferOut(1) = &H1
                    ' The S: line in the box records the command byte in decimal; temp.log gets it
                    ' through TextBox_INPUT_TextChanged.
                    TextBox_INPUT.AppendText("'S: 1" & vbCrLf)
                    HIDDLLInterface.hidWriteEx(VendorID1, ProductID1, BufferOut(0))
                    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                    Form_MSG.StartPosition = FormStartPosition.CenterParent
                    ' ShowDialog blocks this handler until Form_MSG closes. If the reply has come
                    ' in by then, DataReceived is already True and the loop below ends at once.
                    Form_MSG.ShowDialog()
                    Form_MSG.BringToFront()
                    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                    ' Pumps window messages until a reply sets DataReceived, as every wait loop in
                    ' this class does. There is no time limit, so without a reply the handler
                    ' stays here.
                    Do While DataReceived = False
                        System.Windows.Forms.Application.DoEvents()
                    Loop
                    ' Both flags go back to idle, so later reports are no longer shown.
                    DataReceived = False
                    read_bt = False
                End If

            End If

        Else
            If MsgBox("USB NOT CONNECTED", MsgBoxStyle.Exclamation, "MESSAGE") = MsgBoxResult.Ok Then

                RadioButton1.Checked = True
                Exit Sub

            End If
        End If

    End Sub

    ''' <summary>
    ''' Starting REAL TIME sends command 9 once, waits for its reply and then leaves the polling to
    ''' Timer2. Unchecking stops the timer. read_bt stays True while polling, so every later report
    ''' is shown and logged.
    ''' </summary>
    Private Sub RadioButton_REAL_TIME_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButton_REAL_TIME.CheckedChanged
        If RadioButton_REAL_TIME.Checked Then
            If Button_BREO_M.BackColor = Color.Green Then
                read_bt = True
                DataReceived = False
                BufferOut(0) = 0
                BufferOut(1) = &H9
                TextBox_INPUT.AppendText("'S: 9" & vbCrLf)
                HIDDLLInterface.hidWriteEx(VendorID1, ProductID1, BufferOut(0))

                Do While DataReceived = False
                    System.Windows.Forms.Application.DoEvents()
                Loop
                DataReceived = False
                ' A 120 ms pause follows each reply before the next write. The same pause
                ' separates a command byte from its value throughout the class.
                Threading.Thread.Sleep(120)
                ' From here on, each Timer2 tick sends the poll command 15.
                Timer2.Start()
            Else
                ' With the tracker not marked connected, nothing is sent and polling is kept off.
                Timer2.Stop()
                RadioButton1.Select()
                If MsgBox("USB NOT CONNECTED", MsgBoxStyle.Exclamation, "MESSAGE") = MsgBoxResult.Ok Then

                End If
            End If
        Else
            Timer2.Stop()
        End If
    End Sub

    ''' <summary>
    ''' Same flow as REAL TIME, but with start command 10 and poll command 16. TextBox_INPUT uses an
    ''' 8 pt font while this option runs and goes back to 10 pt on every way out, including a lost
    ''' connection in Timer2_Tick.
    ''' </summary>
    Private Sub RadioButton_RT_ALL_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButton_RT_ALL.CheckedChanged
        If RadioButton_RT_ALL.Checked Then
            TextBox_INPUT.Font = New Font("Microsoft Sans Serif", 8, FontStyle.Regular)
            If Button_BREO_M.BackColor = Color.Green Then
                read_bt = True
                DataReceived = False
                BufferOut(0) = 0
                BufferOut(1) = &HA
                TextBox_INPUT.AppendText("'S: 10" & vbCrLf)
                HIDDLLInterface.hidWriteEx(VendorID1, ProductID1, BufferOut(0))

                Do While DataReceived = False
                    System.Windows.Forms.Application.DoEvents()
                Loop
                DataReceived = False
                Threading.Thread.Sleep(120)
                Timer2.Start()
            Else
                Timer2.Stop()
                TextBox_INPUT.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Regular)
                RadioButton1.Select()
                If MsgBox("USB NOT CONNECTED", MsgBoxStyle.Exclamation, "MESSAGE") = MsgBoxResult.Ok Then
                End If
            End If
        Else
            TextBox_INPUT.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Regular)
            Timer2.Stop()
        End If

    End Sub

    ''' <summary>
    ''' Each tick sends one poll for whichever real-time option is checked, 15 for REAL TIME and 16
    ''' for RT ALL, and waits for the reply, which PortDataReceived appends to the box. With neither
    ''' option checked, a tick does nothing.
    ''' </summary>
    Private Sub Timer2_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer2.Tick

        If RadioButton_REAL_TIME.Checked Then
            If Button_BREO_M.BackColor = Color.Green Then
                read_bt = True
                DataReceived = False
                BufferOut(0) = 0
                ' Poll commands are not echoed as S: lines, so the box shows only the replies.
                BufferOut(1) = &HF
                HIDDLLInterface.hidWriteEx(VendorID1, ProductID1, BufferOut(0))

                Do While DataReceived = False
                    System.Windows.Forms.Application.DoEvents()
                Loop
                DataReceived = False
                Threading.Thread.Sleep(120)
            Else
                Timer2.Stop()
                RadioButton1.Select()
                If MsgBox("USB NOT CONNECTED", MsgBoxStyle.Exclamation, "MESSAGE") = MsgBoxResult.Ok Then
                End If
                ' Ends the tick once polling has stopped because the tracker is gone.
                Exit Sub
            End If
        End If
        ' This check runs even after the REAL TIME branch above; it sends only when RT ALL is the
        ' checked option.
        If RadioButton_RT_ALL.Checked Then
            If Button_BREO_M.BackColor = Color.Green Then
                read_bt = True
                DataReceived = False
                BufferOut(0) = 0
                BufferOut(1) = &H10
                HIDDLLInterface.hidWriteEx(VendorID1, ProductID1, BufferOut(0))

                Do While DataReceived = False
                    System.Windows.Forms.Application.DoEvents()
                Loop
                DataReceived = False
                Threading.Thread.Sleep(120)
            Else
                Timer2.Stop()
                TextBox_INPUT.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Regular)
                RadioButton1.Select()
                If MsgBox("USB NOT CONNECTED", MsgBoxStyle.Exclamation, "MESSAGE") = MsgBoxResult.Ok Then
                    Exit Sub
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Enables the settings controls while this option is checked and disables them when it is
    ''' unchecked. No data goes to the device here.
    ''' </summary>
    Private Sub RadioButton_SETTINGS_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButton_SETTINGS.CheckedChanged

        If RadioButton_SETTINGS.Checked Then
            Button_READ_SETTINGS.Enabled = True
            Button_APLLY_SETTINGS.Enabled = True
            ComboBox_OUT1.Enabled = True
            ComboBox_OUT2.Enabled = True
            ComboBox_ONTIME_OUT1.Enabled = True
            ComboBox_ONTIME_OUT2.Enabled = True
            ComboBox_MEM.Enabled = True
            TextBox_SMS_NUMBER.Enabled = True
            TextBox_SMS_CENTER.Enabled = True
            TextBox_SMS_FRQ.Enabled = True
            TextBox_RADIUS.Enabled = True
            CheckBox_SMS_CENTER.Enabled = True
            CheckBox_SMS_ONCS1.Enabled = True
            CheckBox_Low_Power.Enabled = True
            CheckBox_RST.Enabled = True
            CheckBox_SMS_ONCS2.Enabled = True
       Else
            Button_READ_SETTINGS.Enabled = False
            Button_APLLY_SETTINGS.Enabled = False
            ComboBox_OUT1.Enabled = False
            ComboBox_OUT2.Enabled = False
            ComboBox_ONTIME_OUT1.Enabled = False
            ComboBox_MEM.Enabled = False
            ComboBox_ONTIME_OUT2.Enabled = False
            TextBox_SMS_NUMBER.Enabled = False
            TextBox_SMS_CENTER.Enabled = False
            TextBox_SMS_FRQ.Enabled = False
            TextBox_RADIUS.Enabled = False
            CheckBox_SMS_CENTER.Enabled = False
            CheckBox_SMS_ONCS1.Enabled = False
            CheckBox_Low_Power.Enabled = False
            CheckBox_RST.Enabled = False
            CheckBox_SMS_ONCS2.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Writes every setting to the tracker as command and value pairs: the command byte, a 120 ms
    ''' pause, the value byte, then one wait for the reply. In order: commands 11 to 14 for the
    ''' outputs, then 5, 7, 8, 81 and 83 for the check boxes, 6 and 18 for the SMS frequency, the
    ''' two phone numbers, 71 for the memory interval and 73 to 76 for the radius. Each byte sent
    ''' also appears in the box as an S: line.
    ''' </summary>
    Private Sub Button_APLLY_SETTINGS_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button_APLLY_SETTINGS.Click

        ' Without the connected color, nothing is sent.
        If Button_BREO_M.BackColor <> Color.Green Then
            MsgBox("USB NOT CONNECTED", MsgBoxStyle.Exclamation, "MESSAGE")
            Exit Sub
        End If
        ' Set before the first write so that every reply below is shown and ends its wait. It is
        ' cleared again after DONE.
        read_bt = True
        TextBox_INPUT.AppendText("'APPLY" & vbCrLf)
        Threading.Thread.Sleep(200)

        ' Fire mode index n becomes byte n for indexes 0 to 6.
        If ComboBox_OUT1.SelectedIndex >= 0 Then
            If ComboBox_OUT1.SelectedIndex = 0 Then
                ' With fire mode 0 the on-time is not needed. An empty on-time combo is set to its
                ' first item, and PRIMARY_BYTE1 is not recomputed below, so the value last read or
                ' applied is sent.
                PRIMARY_BYTE0 = 0
                If ComboBox_ONTIME_OUT1.SelectedIndex >= 0 Then
                Else
                    ComboBox_ONTIME_OUT1.SelectedIndex = 0
                End If
            ElseIf ComboBox_OUT1.SelectedIndex = 1 Then
                PRIMARY_BYTE0 = &H1
            ElseIf ComboBox_OUT1.SelectedIndex = 2 Then
                PRIMARY_BYTE0 = &H2
            ElseIf ComboBox_OUT1.SelectedIndex = 3 Then
                PRIMARY_BYTE0 = &H3
            ElseIf ComboBox_OUT1.SelectedIndex = 4 Then
                PRIMARY_BYTE0 = &H4
            ElseIf ComboBox_OUT1.SelectedIndex = 5 Then
                PRIMARY_BYTE0 = &H5
            ElseIf ComboBox_OUT1.SelectedIndex = 6 Then
                PRIMARY_BYTE0 = &H6
            End If
        Else
            ' Every validation message returns before the first setting is sent.
            If MsgBox("SELECT OUTPUT1 FIRE MODE", MsgBoxStyle.Exclamation, "MESSAGE") = MsgBoxResult.Ok Then

                Exit Sub

            End If
        End If

        ' On-time index n becomes byte n for 0 to 12. It is only looked at when the fire mode is
        ' above 0.
        If ComboBox_OUT1.SelectedIndex > 0 Then
            If ComboBox_ONTIME_OUT1.SelectedIndex >= 0 Then
                If ComboBox_ONTIME_OUT1.SelectedIndex = 0 Then
                    PRIMARY_BYTE1 = 0
                ElseIf ComboBox_ONTIME_OUT1.SelectedIndex = 1 Then
                    PRIMARY_BYTE1 = 1
                ElseIf ComboBox_ONTIME_OUT1.SelectedIndex = 2 Then
                    PRIMARY_BYTE1 = 2
                ElseIf ComboBox_ONTIME_OUT1.SelectedIndex = 3 Then
                    PRIMARY_BYTE1 = 3
                ElseIf ComboBox_ONTIME_OUT1.SelectedIndex = 4 Then
                    PRIMARY_BYTE1 = 4
                ElseIf ComboBox_ONTIME_OUT1.SelectedIndex = 5 Then
                    PRIMARY_BYTE1 = 5
                ElseIf ComboBox_ONTIME_OUT1.SelectedIndex = 6 Then
                    PRIMARY_BYTE1 = 6
                ElseIf ComboBox_ONTIME_OUT1.SelectedIndex = 7 Then
                    PRIMARY_BYTE1 = 7
                ElseIf ComboBox_ONTIME_OUT1.SelectedIndex = 8 Then
                    PRIMARY_BYTE1 = 8
                ElseIf ComboBox_ONTIME_OUT1.SelectedIndex = 9 Then
                    PRIMARY_BYTE1 = 9
                ElseIf ComboBox_ONTIME_OUT1.SelectedIndex = 10 Then
                    PRIMARY_BYTE1 = 10
                ElseIf ComboBox_ONTIME_OUT1.SelectedIndex = 11 Then
                    PRIMARY_BYTE1 = 11
                ElseIf ComboBox_ONTIME_OUT1.SelectedIndex = 12 Then
                    PRIMARY_BYTE1 = 12
                End If
            Else
                If MsgBox("SELECT OUTPUT1 ON TIME", MsgBoxStyle.Exclamation, "MESSAGE") = MsgBoxResult.Ok Then

                    Exit Sub

                End If
            End If
        End If

        ' Output 2 follows the same rules as output 1, using SECONDARY_BYTE0 and SECONDARY_BYTE1.
        If ComboBox_OUT2.SelectedIndex >= 0 Then
            If ComboBox_OUT2.SelectedIndex = 0 Then
                SECONDARY_BYTE0 = 0
                If ComboBox_ONTIME_OUT2.SelectedIndex >= 0 Then
                Else
                    ComboBox_ONTIME_OUT2.SelectedIndex = 0
                End If
            ElseIf ComboBox_OUT2.SelectedIndex = 1 Then
                SECONDARY_BYTE0 = &H1
            ElseIf ComboBox_OUT2.SelectedIndex = 2 Then
                SECONDARY_BYTE0 = &H2
            ElseIf ComboBox_OUT2.SelectedIndex = 3 Then
                SECONDARY_BYTE0 = &H3
            ElseIf ComboBox_OUT2.SelectedIndex = 4 Then
                SECONDARY_BYTE0 = &H4
            ElseIf ComboBox_OUT2.SelectedIndex = 5 Then
                SECONDARY_BYTE0 = &H5
            ElseIf ComboBox_OUT2.SelectedIndex = 6 Then
                SECONDARY_BYTE0 = &H6
            End If
        Else
            If MsgBox("SELECT OUTPUT2 FIRE MODE", MsgBoxStyle.Exclamation, "MESSAGE") = MsgBoxResult.Ok Then

                Exit Sub

            End If
        End If

        ' As for output 1, SECONDARY_BYTE1 keeps its earlier value when the output 2 fire mode is
        ' 0.
        If ComboBox_OUT2.SelectedIndex > 0 Then
            If ComboBox_ONTIME_OUT2.SelectedIndex >= 0 Then
                If ComboBox_ONTIME_OUT2.SelectedIndex = 0 Then
                    SECONDARY_BYTE1 = 0
                ElseIf ComboBox_ONTIME_OUT2.SelectedIndex = 1 Then
                    SECONDARY_BYTE1 = &H1
                ElseIf ComboBox_ONTIME_OUT2.SelectedIndex = 2 Then
                    SECONDARY_BYTE1 = &H2
                ElseIf ComboBox_ONTIME_OUT2.SelectedIndex = 3 Then
                    SECONDARY_BYTE1 = &H3
                ElseIf ComboBox_ONTIME_OUT2.SelectedIndex = 4 Then
                    SECONDARY_BYTE1 = &H4
                ElseIf ComboBox_ONTIME_OUT2.SelectedIndex = 5 Then
                    SECONDARY_BYTE1 = &H5
                ElseIf ComboBox_ONTIME_OUT2.SelectedIndex = 6 Then
                    SECONDARY_BYTE1 = &H6
                ElseIf ComboBox_ONTIME_OUT2.SelectedIndex = 7 Then
                    SECONDARY_BYTE1 = &H7
                ElseIf ComboBox_ONTIME_OUT2.SelectedIndex = 8 Then
                    SECONDARY_BYTE1 = &H8
                ElseIf ComboBox_ONTIME_OUT2.SelectedIndex = 9 Then
                    SECONDARY_BYTE1 = &H9
                ElseIf ComboBox_ONTIME_OUT2.SelectedIndex = 10 Then
                    SECONDARY_BYTE1 = &HA
                ElseIf ComboBox_ONTIME_OUT2.SelectedIndex = 11 Then
                    SECONDARY_BYTE1 = &HB
                ElseIf ComboBox_ONTIME_OUT2.SelectedIndex = 12 Then
                    SECONDARY_BYTE1 = &HC
                End If
            Else
                If MsgBox("SELECT OUTPUT2 ON TIME", MsgBoxStyle.Exclamation, "MESSAGE") = MsgBoxResult.Ok Then

                    Exit Sub

                End If
            End If
        End If

        ' The frequency, the memory interval and the radius are checked here too, so that a wrong
        ' value leaves the device as it was.
        Try
            temp_uint = TextBox_SMS_FRQ.Text
        Catch ex As Exception
            ' read_bt is reset here because this exit comes before any write.
            read_bt = False
            MsgBox("ENTER SMS FREQUENCY", MsgBoxStyle.Exclamation, "MESSAGE")
            Exit Sub
        End Try
        If ComboBox_MEM.SelectedIndex < 0 Then
            read_bt = False
            MsgBox("SELECT MEMORY RECORD INTERVAL", MsgBoxStyle.Exclamation, "MESSAGE")
            Exit Sub
        End If
        Try
            temp_uint = TextBox_RADIUS.Text
        Catch ex As Exception
            read_bt = False
            MsgBox("ENTER BORDER RADIUS", MsgBoxStyle.Exclamation, "MESSAGE")
            Exit Sub
        End Try

        ' First pair: command 11 and then the output 1 fire mode. No reply is awaited after the
        ' command byte, only one after the value.
        DataReceived = False
        BufferOut(0) = 0
        BufferOut(1) = &HB
        TextBox_INPUT.AppendText("'S: 11" & vbCrLf)
        HIDDLLInterface.hidWriteEx(VendorID1, ProductID1, BufferOut(0))
        Threading.Thread.Sleep(120)
        BufferOut(0) = 0
        BufferOut(1) = PRIMARY_BYTE0
        TextBox_INPUT.AppendText("'S: " & PRIMARY_BYTE0.ToString & vbCrLf)
        HIDDLLInterface.hidWriteEx(VendorID1, ProductID1, BufferOut(0))

        Do While DataReceived = False
            System.Windows.Forms.Application.DoEvents()
        Loop

        Threading.Thread.Sleep(120)
        DataReceived = False
        BufferOut(0) = 0
        ' Command 12 is followed by SECONDARY_BYTE0, so both fire modes go out before either
        ' on-time.
        BufferOut(1) = 12
        TextBox_INPUT.AppendText("'S: 12" & vbCrLf)
        HIDDLLInterface.hidWriteEx(VendorID1, ProductID1, BufferOut(0))
        Threading.Thread.Sleep(120)

        BufferOut(0) = 0
        BufferOut(1) = SECONDARY_BYTE0
        TextBox_INPUT.AppendText("'S: " & SECONDARY_BYTE0.ToString & vbCrLf)
        HIDDLLInterface.hidWriteEx(VendorID1, ProductID1, BufferOut(0))

        Do While DataReceived = False
            System.Windows.Forms.Application.DoEvents()
        Loop

        Threading.Thread.Sleep(120)
        DataReceived = False
        BufferOut(0) = 0
        ' Command 13 is followed by PRIMARY_BYTE1, and command 14 below by SECONDARY_BYTE1.
        BufferOut(1) = 13
        TextBox_INPUT.AppendText("'S: 13" & vbCrLf)
        HIDDLLInterface.hidWriteEx(VendorID1, ProductID1, BufferOut(0))
        Threading.Thread.Sleep(120)

        BufferOut(0) = 0
        BufferOut(1) = PRIMARY_BYTE1
        TextBox_INPUT.AppendText("'S: " & PRIMARY_BYTE1.ToString & vbCrLf)
        HIDDLLInterface.hidWriteEx(VendorID1, ProductID1, BufferOut(0))

        Do While DataReceived = False
            System.Windows.Forms.Application.DoEvents()
        Loop

        Threading.Thread.Sleep(120)
        DataReceived = False
        BufferOut(0) = 0
        BufferOut(1) = 14
        TextBox_INPUT.AppendText("'S: 14" & vbCrLf)
        HIDDLLInterface.hidWriteEx(VendorID1, ProductID1, BufferOut(0))
        Threading.Thread.Sleep(120)

        BufferOut(0) = 0
        BufferOut(1) = SECONDARY_BYTE1
        TextBox_INPUT.AppendText("'S: " & SECONDARY_BYTE1.ToString & vbCrLf)
        HIDDLLInterface.hidWriteEx(VendorID1, ProductID1, BufferOut(0))

        Do While DataReceived = False
            System.Windows.Forms.Application.DoEvents()
        Loop

        Threading.Thread.Sleep(120)
        DataReceived = False
        ' Each flag below has the same shape: the flag's command, then 1 if checked or 0 if not,
        ' then a wait. CheckBox_SMS_CENTER uses command 5.
        If CheckBox_SMS_CENTER.Checked = True Then
            BufferOut(0) = 0
            BufferOut(1) = &H5
            TextBox_INPUT.AppendText("'S: 5" & vbCrLf)
            HIDDLLInterface.hidWriteEx(VendorID1, ProductID1, BufferOut(0))
            Threading.Thread.Sleep(120)

            BufferOut(0) = 0
            BufferOut(1) = &H1
            TextBox_INPUT.AppendText("'S: 1" & vbCrLf)
            HIDDLLInterface.hidWriteEx(VendorID1, ProductID1, BufferOut(0))

            Do While DataReceived = False
                System.Windows.Forms.Application.DoEvents()
            Loop

            Threading.Thread.Sleep(120)
        Else
            BufferOut(0) = 0
            BufferOut(1) = &H5
            TextBox_INPUT.AppendText("'S: 5" & vbCrLf)
            HIDDLLInterface.hidWriteEx(VendorID1, ProductID1, BufferOut(0))
            Threading.Thread.Sleep(120)

            BufferOut(0) = 0
            BufferOut(1) = 0
            TextBox_INPUT.AppendText("'S: 0" & vbCrLf)
            HIDDLLInterface.hidWriteEx(VendorID1, ProductID1, BufferOut(0))

            Do While DataReceived = False
                System.Windows.Forms.Application.DoEvents()
            Loop

            Threading.Thread.Sleep(120)
        End If

        DataReceived = False
        ' Command 7 carries CheckBox_SMS_ONCS1.
        If CheckBox_SMS_ONCS1.Checked = True Then
            BufferOut(0) = 0
            BufferOut(1) = &H7
            TextBox_INPUT.AppendText("'S: 7" & vbCrLf)
            HIDDLLInterface.hidWriteEx(VendorID1, ProductID1, BufferOut(0))
            Threading.Thread.Sleep(120)

            BufferOut(0) = 0
            BufferOut(1) = &H1
            TextBox_INPUT.AppendText("'S: 1" & vbCrLf)
            HIDDLLInterface.hidWriteEx(VendorID1, ProductID1, BufferOut(0))

            Do While DataReceived = False
                System.Windows.Forms.Application.DoEvents()
            Loop

            Threading.Thread.Sleep(120)
        Else
            BufferOut(0) = 0
            BufferOut(1) = &H7
            TextBox_INPUT.AppendText("'S: 7" & vbCrLf)
            HIDDLLInterface.hidWriteEx(VendorID1, ProductID1, BufferOut(0))
            Threading.Thread.Sleep(120)

            BufferOut(0) = 0
            BufferOut(1) = 0
            TextBox_INPUT.AppendText("'S: 0" & vbCrLf)
            HIDDLLInterface.hidWriteEx(VendorID1, ProductID1, BufferOut(0))

            Do While DataReceived = False
                System.Windows.Forms.Application.DoEvents()
            Loop

            Threading.Thread.Sleep(120)
        End If

        DataReceived = False
        ' Command 8 carries CheckBox_SMS_ONCS2.
        If CheckBox_SMS_ONCS2.Checked = True Then
            BufferOut(0) = 0
            BufferOut(1) = &H8
            TextBox_INPUT.AppendText("'S: 8" & vbCrLf)
            HIDDLLInterface.hidWriteEx(VendorID1, ProductID1, BufferOut(0))
            Threading.Thread.Sleep(120)

            BufferOut(0) = 0
            BufferOut(1) = &H1
            TextBox_INPUT.AppendText("'S: 1" & vbCrLf)
            HIDDLLInterface.hidWriteEx(VendorID1, ProductID1, BufferOut(0))

            Do While DataReceived = False
                System.Windows.Forms.Application.DoEvents()
            Loop

            Threading.Thread.Sleep(120)
        Else
            BufferOut(0) = 0
            BufferOut(1) = &H8
            TextBox_INPUT.AppendText("'S: 8" & vbCrLf)
            HIDDLLInterface.hidWriteEx(VendorID1, ProductID1, BufferOut(0))
            Threading.Thread.Sleep(120)

            BufferOut(0) = 0
            BufferOut(1) = 0
            TextBox_INPUT.AppendText("'S: 0" & vbCrLf)
            HIDDLLInterface.hidWriteEx(VendorID1, ProductID1, BufferOut(0))

            Do While DataReceived = False
                System.Windows.Forms.Application.DoEvents()
            Loop

            Threading.Thread.Sleep(120)
        End If

        DataReceived = False
        ' Command &H51 carries CheckBox_Low_Power; the S: 81 text is the same byte in decimal.
        If CheckBox_Low_Power.Checked = True Then
            BufferOut(0) = 0
            BufferOut(1) = &H51
            TextBox_INPUT.AppendText("'S: 81" & vbCrLf)
            HIDDLLInterface.hidWriteEx(VendorID1, ProductID1, BufferOut(0))
            Threading.Thread.Sleep(120)

            BufferOut(0) = 0
            BufferOut(1) = &H1
            TextBox_INPUT.AppendText("'S: 1" & vbCrLf)
            HIDDLLInterface.hidWriteEx(VendorID1, ProductID1, BufferOut(0))

            Do While DataReceived = False
                System.Windows.Forms.Application.DoEvents()
            Loop

            Threading.Thread.Sleep(120)
        Else
            BufferOut(0) = 0
            BufferOut(1) = &H51
            TextBox_INPUT.AppendText("'S: 81" & vbCrLf)
            HIDDLLInterface.hidWriteEx(VendorID1, ProductID1, BufferOut(0))
            Threading.Thread.Sleep(120)

            BufferOut(0) = 0
            BufferOut(1) = 0
            TextBox_INPUT.AppendText("'S: 0" & vbCrLf)
            HIDDLLInterface.hidWriteEx(VendorID1, ProductID1, BufferOut(0))

            Do While DataReceived = False
                System.Windows.Forms.Application.DoEvents()
            Loop

            Threading.Thread.Sleep(120)
        End If

        DataReceived = False
        ' Command &H53 (83) carries CheckBox_RST.
        If CheckBox_RST.Checked = True Then
            BufferOut(0) = 0
            BufferOut(1) = &H53
            TextBox_INPUT.AppendText("'S: 83" & vbCrLf)
            HIDDLLInterface.hidWriteEx(VendorID1, ProductID1, BufferOut(0))
            Threading.Thread.Sleep(120)

            BufferOut(0) = 0
            BufferOut(1) = &H1
            TextBox_INPUT.AppendText("'S: 1" & vbCrLf)
            HIDDLLInterface.hidWriteEx(VendorID1, ProductID1, BufferOut(0))

            Do While DataReceived = False
                System.Windows.Forms.Application.DoEvents()
            Loop

            Threading.Thread.Sleep(120)
        Else
            BufferOut(0) = 0
            BufferOut(1) = &H53
            TextBox_INPUT.AppendText("'S: 83" & vbCrLf)
            HIDDLLInterface.hidWriteEx(VendorID1, ProductID1, BufferOut(0))
            Threading.Thread.Sleep(120)

            BufferOut(0) = 0
            BufferOut(1) = 0
            TextBox_INPUT.AppendText("'S: 0" & vbCrLf)
            HIDDLLInterface.hidWriteEx(VendorID1, ProductID1, BufferOut(0))

            Do While DataReceived = False
                System.Windows.Forms.Application.DoEvents()
            Loop

            Threading.Thread.Sleep(120)
        End If

        If TextBox_SMS_FRQ.Text <> "" Then
            ' The text converts implicitly to UInteger; it was checked above. Only the two low
            ' bytes are sent. For example, 300 gives bytes 44 and 1 (1 ×
            ' 256 + 44), while 70000 would arrive as 4464 because its third byte is dropped.
            temp_uint = TextBox_SMS_FRQ.Text
            ' GetBytes gives four bytes and only the first two are used.
            bytes = BitConverter.GetBytes(temp_uint)
            SMS_FRQ_BYTE0 = bytes(0)
            SMS_FRQ_BYTE1 = bytes(1)

            ' Command 6 is followed by the low byte and command 18 by the high byte, and each pair
            ' has its own wait.
            DataReceived = False
            BufferOut(0) = 0
            BufferOut(1) = &H6
            TextBox_INPUT.AppendText("'S: 6" & vbCrLf)
            HIDDLLInterface.hidWriteEx(VendorID1, ProductID1, BufferOut(0))
            Threading.Thread.Sleep(120)

            BufferOut(0) = 0
            BufferOut(1) = SMS_FRQ_BYTE0
            TextBox_INPUT.AppendText("'S: " & SMS_FRQ_BYTE0.ToString & vbCrLf)
            HIDDLLInterface.hidWriteEx(VendorID1, ProductID1, BufferOut(0))

            Do While DataReceived = False
                System.Windows.Forms.Application.DoEvents()
            Loop

            Threading.Thread.Sleep(120)
            DataReceived = False

            BufferOut(0) = 0
            BufferOut(1) = 18
            TextBox_INPUT.AppendText("'S: 18" & vbCrLf)
            HIDDLLInterface.hidWriteEx(VendorID1, ProductID1, BufferOut(0))
            Threading.Thread.Sleep(120)

            BufferOut(0) = 0
            BufferOut(1) = SMS_FRQ_BYTE1
            TextBox_INPUT.AppendText("'S: " & SMS_FRQ_BYTE1.ToString & vbCrLf)
            HIDDLLInterface.hidWriteEx(VendorID1, ProductID1, BufferOut(0))

            Do While DataReceived = False
                System.Windows.Forms.Application.DoEvents()
            Loop

            Threading.Thread.Sleep(120)
        Else
            If MsgBox("ENTER SMS FREQUENCY", MsgBoxStyle.Exclamation, "MESSAGE") = MsgBoxResult.Ok Then

                Exit Sub

            End If

        End If

        ' The number comes from TextBox_SMS_NUMBER with outer spaces trimmed. Command 3 opens it
        ' and gets its own reply before any character is sent.
        temp_string = Trim(TextBox_SMS_NUMBER.Text)
        string_len = Len(temp_string)
        DataReceived = False
        BufferOut(0) = 0
        BufferOut(1) = 3
        TextBox_INPUT.AppendText("'S: 3" & vbCrLf)
        HIDDLLInterface.hidWriteEx(VendorID1, ProductID1, BufferOut(0))
        Threading.Thread.Sleep(120)

        Do While DataReceived = False
            System.Windows.Forms.Application.DoEvents()
        Loop

        ' Character k, counting from 0, goes out as command 29 + k followed by its character code,
        ' so "123" sends 29/49, 30/50 and 31/51. The If is needed because Loop Until tests after
        ' the body: with an empty string the body would run once and Asc would fail on an empty
        ' Mid result.
        j = 0
        If string_len <> 0 Then
            Do
                DataReceived = False
                BufferOut(0) = 0
                BufferOut(1) = j + 29
                TextBox_INPUT.AppendText("'S: " & BufferOut(1).ToString & vbCrLf)
                HIDDLLInterface.hidWriteEx(VendorID1, ProductID1, BufferOut(0))
                Threading.Thread.Sleep(120)

                ' Mid counts from 1, hence j + 1; for a three-character number j runs 0, 1 and 2.
                text_byte = Asc(Mid(temp_string, j + 1, 1))

                BufferOut(0) = 0
                BufferOut(1) = text_byte
                TextBox_INPUT.AppendText("'S: " & text_byte.ToString & vbCrLf)
                HIDDLLInterface.hidWriteEx(VendorID1, ProductID1, BufferOut(0))
                Threading.Thread.Sleep(120)

                Do While DataReceived = False
                    System.Windows.Forms.Application.DoEvents()
                Loop
                j = j + 1
            Loop Until j = string_len
        End If

        ' The closing pair is command 29 + length and then 13, one slot past the last character.
        ' "123" ends with 32 and 13, and an empty number sends only 29 and 13.
        DataReceived = False
        BufferOut(0) = 0
        BufferOut(1) = string_len + 29
        TextBox_INPUT.AppendText("'S: " & BufferOut(1).ToString & vbCrLf)
        HIDDLLInterface.hidWriteEx(VendorID1, ProductID1, BufferOut(0))

        ' Here the value is written before its S: line is added, the reverse of the other pairs,
        ' and no pause separates it from the command.
        BufferOut(0) = 0
        BufferOut(1) = 13
        HIDDLLInterface.hidWriteEx(VendorID1, ProductID1, BufferOut(0))
        TextBox_INPUT.AppendText("'S: 13" & vbCrLf)

        Do While DataReceived = False
            System.Windows.Forms.Application.DoEvents()
        Loop

        Threading.Thread.Sleep(120)

        ' The SMS center number follows the same scheme with command 4 and slots from 50. "123"
        ' sends 50/49, 51/50 and 52/51 and closes with 53 and 13.
        temp_string = Trim(TextBox_SMS_CENTER.Text)
        string_len = Len(temp_string)
        DataReceived = False
        BufferOut(0) = 0
        BufferOut(1) = 4
        TextBox_INPUT.AppendText("'S: 4" & vbCrLf)
        HIDDLLInterface.hidWriteEx(VendorID1, ProductID1, BufferOut(0))
        Threading.Thread.Sleep(120)

        Do While DataReceived = False
            System.Windows.Forms.Application.DoEvents()
        Loop

        j = 0
        ' Same empty-string guard as for the first number.
        If string_len <> 0 Then
            Do
                DataReceived = False
                BufferOut(0) = 0
                BufferOut(1) = j + 50
                TextBox_INPUT.AppendText("'S: " & BufferOut(1).ToString & vbCrLf)
                HIDDLLInterface.hidWriteEx(VendorID1, ProductID1, BufferOut(0))
                Threading.Thread.Sleep(120)

                text_byte = Asc(Mid(temp_string, j + 1, 1))

                BufferOut(0) = 0
                BufferOut(1) = text_byte
                TextBox_INPUT.AppendText("'S: " & text_byte.ToString & vbCrLf)
                HIDDLLInterface.hidWriteEx(VendorID1, ProductID1, BufferOut(0))
                Threading.Thread.Sleep(120)

                Do While DataReceived = False
                    System.Windows.Forms.Application.DoEvents()
                Loop
                j = j + 1
            Loop Until j = string_len
        End If

        DataReceived = False
        BufferOut(0) = 0
        BufferOut(1) = string_len + 50
        TextBox_INPUT.AppendText("'S: " & BufferOut(1).ToString & vbCrLf)
        HIDDLLInterface.hidWriteEx(VendorID1, ProductID1, BufferOut(0))

        BufferOut(0) = 0
        BufferOut(1) = 13
        HIDDLLInterface.hidWriteEx(VendorID1, ProductID1, BufferOut(0))
        TextBox_INPUT.AppendText("'S: 13" & vbCrLf)

        Do While DataReceived = False
            System.Windows.Forms.Application.DoEvents()
        Loop

        Threading.Thread.Sleep(120)

        ' The memory interval was checked before the first send. Index n is sent as n, so "1 sec"
        ' is 0 and "240 sec" is 12.
        If ComboBox_MEM.SelectedIndex >= 0 Then
            If ComboBox_MEM.SelectedIndex = 0 Then
                MEM_INTERVAL = 0
            ElseIf ComboBox_MEM.SelectedIndex = 1 Then
                MEM_INTERVAL = &H1
            ElseIf ComboBox_MEM.SelectedIndex = 2 Then
                MEM_INTERVAL = &H2
            ElseIf ComboBox_MEM.SelectedIndex = 3 Then
                MEM_INTERVAL = &H3
            ElseIf ComboBox_MEM.SelectedIndex = 4 Then
                MEM_INTERVAL = &H4
            ElseIf ComboBox_MEM.SelectedIndex = 5 Then
                MEM_INTERVAL = &H5
            ElseIf ComboBox_MEM.SelectedIndex = 6 Then
                MEM_INTERVAL = &H6
            ElseIf ComboBox_MEM.SelectedIndex = 7 Then
                MEM_INTERVAL = &H7
            ElseIf ComboBox_MEM.SelectedIndex = 8 Then
                MEM_INTERVAL = &H8
            ElseIf ComboBox_MEM.SelectedIndex = 9 Then
                MEM_INTERVAL = &H9
            ElseIf ComboBox_MEM.SelectedIndex = 10 Then
                MEM_INTERVAL = &HA
            ElseIf ComboBox_MEM.SelectedIndex = 11 Then
                MEM_INTERVAL = &HB
            ElseIf ComboBox_MEM.SelectedIndex = 12 Then
                MEM_INTERVAL = &HC
            End If
        Else
            If MsgBox("SELECT MEMORY RECORD INTERVAL", MsgBoxStyle.Exclamation, "MESSAGE") = MsgBoxResult.Ok Then

                Exit Sub

            End If
        End If

        ' Command &H47 (71) is followed by the interval byte.
        DataReceived = False
        BufferOut(0) = 0
        BufferOut(1) = &H47
        TextBox_INPUT.AppendText("'S: 71" & vbCrLf)
        HIDDLLInterface.hidWriteEx(VendorID1, ProductID1, BufferOut(0))
        Threading.Thread.Sleep(120)

        BufferOut(0) = 0
        BufferOut(1) = MEM_INTERVAL
        TextBox_INPUT.AppendText("'S: " & MEM_INTERVAL.ToString & vbCrLf)
        HIDDLLInterface.hidWriteEx(VendorID1, ProductID1, BufferOut(0))

        Do While DataReceived = False
            System.Windows.Forms.Application.DoEvents()
        Loop

        Threading.Thread.Sleep(120)

        If TextBox_RADIUS.Text <> "" Then
            ' The radius goes out as four bytes, low byte first, under commands 73 to 76. For
            ' example, 1500 m = 5 × 256 + 220 gives 220, 5, 0, 0.
            temp_uint = TextBox_RADIUS.Text
            ' Only the first byte is needed for radii up to 255. Larger values spill into bytes 1
            ' to 3, and all four are sent.
            bytes = BitConverter.GetBytes(temp_uint)
            RADIUS_B0 = bytes(0)
            If bytes(1) = 0 Then
                RADIUS_B1 = 0
            Else
                RADIUS_B1 = bytes(1)
            End If
            If bytes(2) = 0 Then
                RADIUS_B2 = 0
            Else
                RADIUS_B2 = bytes(2)
            End If
            If bytes(3) = 0 Then
                RADIUS_B3 = 0
            Else
                RADIUS_B3 = bytes(3)
            End If

            ' Each of the four radius bytes is a pair with its own wait, commands 73 to 76 from
            ' low byte to high. Example: 100000 = 1 × 65536 + 134 × 256 + 160 sends 160, 134, 1
            ' and 0.
            DataReceived = False
            BufferOut(0) = 0
            BufferOut(1) = &H49
            TextBox_INPUT.AppendText("'S: 73" & vbCrLf)
            HIDDLLInterface.hidWriteEx(VendorID1, ProductID1, BufferOut(0))
            Threading.Thread.Sleep(120)

            BufferOut(0) = 0
            BufferOut(1) = RADIUS_B0
            TextBox_INPUT.AppendText("'S: " & RADIUS_B0.ToString & vbCrLf)
            HIDDLLInterface.hidWriteEx(VendorID1, ProductID1, BufferOut(0))

            Do While DataReceived = False
                System.Windows.Forms.Application.DoEvents()
            Loop

            Threading.Thread.Sleep(120)
            DataReceived = False

            BufferOut(0) = 0
            BufferOut(1) = &H4A
            TextBox_INPUT.AppendText("'S: 74" & vbCrLf)
            HIDDLLInterface.hidWriteEx(VendorID1, ProductID1, BufferOut(0))
            Threading.Thread.Sleep(120)

            BufferOut(0) = 0
            BufferOut(1) = RADIUS_B1
            TextBox_INPUT.AppendText("'S: " & RADIUS_B1.ToString & vbCrLf)
            HIDDLLInterface.hidWriteEx(VendorID1, ProductID1, BufferOut(0))

            Do While DataReceived = False
                System.Windows.Forms.Application.DoEvents()
            Loop

            Threading.Thread.Sleep(120)
            DataReceived = False

            BufferOut(0) = 0
            BufferOut(1) = &H4B
            TextBox_INPUT.AppendText("'S: 75" & vbCrLf)
            HIDDLLInterface.hidWriteEx(VendorID1, ProductID1, BufferOut(0))
            Threading.Thread.Sleep(120)

            BufferOut(0) = 0
            BufferOut(1) = RADIUS_B2
            TextBox_INPUT.AppendText("'S: " & RADIUS_B2.ToString & vbCrLf)
            HIDDLLInterface.hidWriteEx(VendorID1, ProductID1, BufferOut(0))

            Do While DataReceived = False
                System.Windows.Forms.Application.DoEvents()
            Loop

            Threading.Thread.Sleep(120)
            DataReceived = False

            BufferOut(0) = 0
            BufferOut(1) = &H4C
            TextBox_INPUT.AppendText("'S: 76" & vbCrLf)
            HIDDLLInterface.hidWriteEx(VendorID1, ProductID1, BufferOut(0))
            Threading.Thread.Sleep(120)

            BufferOut(0) = 0
            BufferOut(1) = RADIUS_B3
            TextBox_INPUT.AppendText("'S: " & RADIUS_B3.ToString & vbCrLf)
            HIDDLLInterface.hidWriteEx(VendorID1, ProductID1, BufferOut(0))

            Do While DataReceived = False
                System.Windows.Forms.Application.DoEvents()
            Loop

            Threading.Thread.Sleep(120)
        Else
            If MsgBox("ENTER BORDER RADIUS", MsgBoxStyle.Exclamation, "MESSAGE") = MsgBoxResult.Ok Then

                Exit Sub

            End If

        End If

        ' DONE marks the end in the box and in temp.log, and read_bt goes back to False so later
        ' reports are no longer shown.
        Threading.Thread.Sleep(200)
        TextBox_INPUT.AppendText("'DONE" & vbCrLf)
        read_bt = False

    End Sub

    ''' <summary>
    ''' Asks the tracker for each setting with its own command (17, 19 to 28, 72, 77 to 80, 82 and
    ''' 84). After each reply it cleans line and stores the value in a control or in a shared
    ''' setting byte. The combo boxes are set from those bytes only after all replies are in, and
    ''' each reply has to be used before the next request replaces line.
    ''' </summary>
    Private Sub Button_READ_SETTINGS_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button_READ_SETTINGS.Click

        If Button_BREO_M.BackColor = Color.Green Then
            ' read_bt stays True for the whole read, so every reply is shown and logged as well as
            ' parsed.
            read_bt = True
            DataReceived = False
            TextBox_INPUT.AppendText("'READ" & vbCrLf)
            Threading.Thread.Sleep(200)

            BufferOut(0) = 0
            BufferOut(1) = &H11
            TextBox_INPUT.AppendText("'S: 17" & vbCrLf)
            HIDDLLInterface.hidWriteEx(VendorID1, ProductID1, BufferOut(0))

            Do While DataReceived = False
                System.Windows.Forms.Application.DoEvents()
            Loop

            ' The same cleaning follows every reply: spaces trimmed, apostrophes and "R:" removed,
            ' then trimmed again. A reply such as "'R: 1" leaves "1".
            line = Trim(line)
            line = Replace(line, "'", "")
            line = Replace(line, "R:", "")
            line = Trim(line)

            ' Command 17's reply sets CheckBox_SMS_CENTER, the flag that Apply sends after command
            ' 5. Only a leading 1 checks the box.
            If Microsoft.VisualBasic.Left(line, 1) = "1" Then
                CheckBox_SMS_CENTER.Checked = True
            Else
                CheckBox_SMS_CENTER.Checked = False
            End If

            DataReceived = False
            Threading.Thread.Sleep(120)

            ' Replies to 19, 20, 21 and 22 fill PRIMARY_BYTE0, SECONDARY_BYTE0, PRIMARY_BYTE1 and
            ' SECONDARY_BYTE1, in that order.
            BufferOut(0) = 0
            BufferOut(1) = &H13
            TextBox_INPUT.AppendText("'S: 19" & vbCrLf)
            HIDDLLInterface.hidWriteEx(VendorID1, ProductID1, BufferOut(0))

            Do While DataReceived = False
                System.Windows.Forms.Application.DoEvents()
            Loop

            line = Trim(line)
            line = Replace(line, "'", "")
            line = Replace(line, "R:", "")
            line = Trim(line)
            ' CByte accepts numbers from 0 to 255. Other text throws, which ends the handler with
            ' the remaining settings unread.
            PRIMARY_BYTE0 = CByte(line)
            DataReceived = False

            Threading.Thread.Sleep(120)

            BufferOut(0) = 0
            BufferOut(1) = &H14
            TextBox_INPUT.AppendText("'S: 20" & vbCrLf)
            HIDDLLInterface.hidWriteEx(VendorID1, ProductID1, BufferOut(0))

            Do While DataReceived = False
                System.Windows.Forms.Application.DoEvents()
            Loop

            line = Trim(line)
            line = Replace(line, "'", "")
            line = Replace(line, "R:", "")
            line = Trim(line)
            SECONDARY_BYTE0 = CByte(line)
            DataReceived = False

            Threading.Thread.Sleep(120)

            BufferOut(0) = 0
            BufferOut(1) = &H15
            TextBox_INPUT.AppendText("'S: 21" & vbCrLf)
            HIDDLLInterface.hidWriteEx(VendorID1, ProductID1, BufferOut(0))

            Do While DataReceived = False
                System.Windows.Forms.Application.DoEvents()
            Loop

            line = Trim(line)
            line = Replace(line, "'", "")
            line = Replace(line, "R:", "")
            line = Trim(line)
            PRIMARY_BYTE1 = CByte(line)
            DataReceived = False

            Threading.Thread.Sleep(120)

            BufferOut(0) = 0
            BufferOut(1) = &H16
            TextBox_INPUT.AppendText("'S: 22" & vbCrLf)
            HIDDLLInterface.hidWriteEx(VendorID1, ProductID1, BufferOut(0))

            Do While DataReceived = False
                System.Windows.Forms.Application.DoEvents()
            Loop

            line = Trim(line)
            line = Replace(line, "'", "")
            line = Replace(line, "R:", "")
            line = Trim(line)
            SECONDARY_BYTE1 = CByte(line)
            DataReceived = False

            Threading.Thread.Sleep(120)

            BufferOut(0) = 0
            BufferOut(1) = &H17
            TextBox_INPUT.AppendText("'S: 23" & vbCrLf)
            HIDDLLInterface.hidWriteEx(VendorID1, ProductID1, BufferOut(0))

            Do While DataReceived = False
                System.Windows.Forms.Application.DoEvents()
            Loop

            line = Trim(line)
            line = Replace(line, "'", "")
            line = Replace(line, "R:", "")
            line = Trim(line)
            ' CBool of "0" is False and of any other digit True. A first character that is not
            ' numeric throws.
            If CBool(Microsoft.VisualBasic.Left(line, 1)) = True Then
                CheckBox_SMS_ONCS1.Checked = True
            Else
                CheckBox_SMS_ONCS1.Checked = False
            End If
            DataReceived = False

            Threading.Thread.Sleep(120)

            BufferOut(0) = 0
            BufferOut(1) = &H18
            TextBox_INPUT.AppendText("'S: 24" & vbCrLf)
            HIDDLLInterface.hidWriteEx(VendorID1, ProductID1, BufferOut(0))

            Do While DataReceived = False
                System.Windows.Forms.Application.DoEvents()
            Loop

            line = Trim(line)
            line = Replace(line, "'", "")
            line = Replace(line, "R:", "")
            line = Trim(line)
            If CBool(Microsoft.VisualBasic.Left(line, 1)) = True Then
                CheckBox_SMS_ONCS2.Checked = True
            Else
                CheckBox_SMS_ONCS2.Checked = False
            End If
            DataReceived = False

            Threading.Thread.Sleep(120)

            BufferOut(0) = 0
            BufferOut(1) = &H19
            TextBox_INPUT.AppendText("'S: 25" & vbCrLf)
            HIDDLLInterface.hidWriteEx(VendorID1, ProductID1, BufferOut(0))

            Do While DataReceived = False
                System.Windows.Forms.Application.DoEvents()
            Loop

            line = Trim(line)
            line = Replace(line, "'", "")
            line = Replace(line, "R:", "")
            line = Trim(line)
            ' Convert.ToInt16 parses the reply and the result is narrowed to Byte, so a reply
            ' outside 0 to 255 throws an overflow error.
            SMS_FRQ_BYTE0 = Convert.ToInt16(line)
            DataReceived = False

            Threading.Thread.Sleep(120)

            BufferOut(0) = 0
            BufferOut(1) = &H1A
            TextBox_INPUT.AppendText("'S: 26" & vbCrLf)
            HIDDLLInterface.hidWriteEx(VendorID1, ProductID1, BufferOut(0))

            Do While DataReceived = False
                System.Windows.Forms.Application.DoEvents()
            Loop

            line = Trim(line)
            line = Replace(line, "'", "")
            line = Replace(line, "R:", "")
            line = Trim(line)
            SMS_FRQ_BYTE1 = Convert.ToInt16(line)
            DataReceived = False

            Threading.Thread.Sleep(120)

            ' Rebuilds the frequency from its two bytes, low byte first: 88 and 2 give 2 × 256 +
            ' 88 = 600.
            TextBox_SMS_FRQ.Text = BitConverter.ToUInt16(New Byte() {SMS_FRQ_BYTE0, SMS_FRQ_BYTE1}, 0)

            BufferOut(0) = 0
            BufferOut(1) = &H1B
            TextBox_INPUT.AppendText("'S: 27" & vbCrLf)
            HIDDLLInterface.hidWriteEx(VendorID1, ProductID1, BufferOut(0))

            Do While DataReceived = False
                System.Windows.Forms.Application.DoEvents()
            Loop

            line = Trim(line)
            line = Replace(line, "'", "")
            line = Replace(line, "R:", "")
            line = Trim(line)
            ' The whole cleaned reply becomes the number text. It is not checked, and Apply later
            ' sends it back character by character.
            TextBox_SMS_NUMBER.Text = line
            DataReceived = False

            Threading.Thread.Sleep(120)

            BufferOut(0) = 0
            BufferOut(1) = &H1C
            TextBox_INPUT.AppendText("'S: 28" & vbCrLf)
            HIDDLLInterface.hidWriteEx(VendorID1, ProductID1, BufferOut(0))

            Do While DataReceived = False
                System.Windows.Forms.Application.DoEvents()
            Loop

            line = Trim(line)
            line = Replace(line, "'", "")
            line = Replace(line, "R:", "")
            line = Trim(line)
            TextBox_SMS_CENTER.Text = line
            DataReceived = False

            Threading.Thread.Sleep(120)

            BufferOut(0) = 0
            BufferOut(1) = &H48
            TextBox_INPUT.AppendText("'S: 72" & vbCrLf)
            HIDDLLInterface.hidWriteEx(VendorID1, ProductID1, BufferOut(0))

            Do While DataReceived = False
                System.Windows.Forms.Application.DoEvents()
            Loop

            line = Trim(line)
            line = Replace(line, "'", "")
            line = Replace(line, "R:", "")
            line = Trim(line)
            ' Kept as a byte and shown in ComboBox_MEM only after all replies are in.
            MEM_INTERVAL = CByte(line)
            DataReceived = False

            Threading.Thread.Sleep(120)

            BufferOut(0) = 0
            BufferOut(1) = &H4D
            TextBox_INPUT.AppendText("'S: 77" & vbCrLf)
            HIDDLLInterface.hidWriteEx(VendorID1, ProductID1, BufferOut(0))

            Do While DataReceived = False
                System.Windows.Forms.Application.DoEvents()
            Loop

            line = Trim(line)
            line = Replace(line, "'", "")
            line = Replace(line, "R:", "")
            line = Trim(line)
            ' Commands 77 to 80 return the radius bytes from low to high, the reverse of commands
            ' 73 to 76 in Apply.
            RADIUS_B0 = Convert.ToInt16(line)
            DataReceived = False

            Threading.Thread.Sleep(120)

            BufferOut(0) = 0
            BufferOut(1) = &H4E
            TextBox_INPUT.AppendText("'S: 78" & vbCrLf)
            HIDDLLInterface.hidWriteEx(VendorID1, ProductID1, BufferOut(0))

            Do While DataReceived = False
                System.Windows.Forms.Application.DoEvents()
            Loop

            line = Trim(line)
            line = Replace(line, "'", "")
            line = Replace(line, "R:", "")
            line = Trim(line)
            RADIUS_B1 = Convert.ToInt16(line)
            DataReceived = False

            Threading.Thread.Sleep(120)

            BufferOut(0) = 0
            BufferOut(1) = &H4F
            TextBox_INPUT.AppendText("'S: 79" & vbCrLf)
            HIDDLLInterface.hidWriteEx(VendorID1, ProductID1, BufferOut(0))

            Do While DataReceived = False
                System.Windows.Forms.Application.DoEvents()
            Loop

            line = Trim(line)
            line = Replace(line, "'", "")
            line = Replace(line, "R:", "")
            line = Trim(line)
            RADIUS_B2 = Convert.ToInt16(line)
            DataReceived = False

            Threading.Thread.Sleep(120)

            BufferOut(0) = 0
            BufferOut(1) = &H50
            TextBox_INPUT.AppendText("'S: 80" & vbCrLf)
            HIDDLLInterface.hidWriteEx(VendorID1, ProductID1, BufferOut(0))

            Do While DataReceived = False
                System.Windows.Forms.Application.DoEvents()
            Loop

            line = Trim(line)
            line = Replace(line, "'", "")
            line = Replace(line, "R:", "")
            line = Trim(line)
            RADIUS_B3 = Convert.ToInt16(line)
            DataReceived = False

            Threading.Thread.Sleep(120)

            ' The four bytes rebuild the radius: 160, 134, 1 and 0 give 100000.
            TextBox_RADIUS.Text = BitConverter.ToUInt32(New Byte() {RADIUS_B0, RADIUS_B1, RADIUS_B2, RADIUS_B3}, 0)

            BufferOut(0) = 0
            BufferOut(1) = &H52
            TextBox_INPUT.AppendText("'S: 82" & vbCrLf)
            HIDDLLInterface.hidWriteEx(VendorID1, ProductID1, BufferOut(0))

            Do While DataReceived = False
                System.Windows.Forms.Application.DoEvents()
            Loop

            line = Trim(line)
            line = Replace(line, "'", "")
            line = Replace(line, "R:", "")
            line = Trim(line)
            ' Command 82's reply sets CheckBox_Low_Power and command 84's sets CheckBox_RST, each
            ' by the CBool rule.
            If CBool(Microsoft.VisualBasic.Left(line, 1)) = True Then
                CheckBox_Low_Power.Checked = True
            Else
                CheckBox_Low_Power.Checked = False
            End If
            DataReceived = False

            Threading.Thread.Sleep(120)

            BufferOut(0) = 0
            BufferOut(1) = &H54
            TextBox_INPUT.AppendText("'S: 84" & vbCrLf)
            HIDDLLInterface.hidWriteEx(VendorID1, ProductID1, BufferOut(0))

            Do While DataReceived = False
                System.Windows.Forms.Application.DoEvents()
            Loop

            line = Trim(line)
            line = Replace(line, "'", "")
            line = Replace(line, "R:", "")
            line = Trim(line)
            If CBool(Microsoft.VisualBasic.Left(line, 1)) = True Then
                CheckBox_RST.Checked = True
            Else
                CheckBox_RST.Checked = False
            End If
            DataReceived = False

            Threading.Thread.Sleep(120)

            ' Bytes map back to indexes one to one, the reverse of Apply. A value of 13 or more
            ' leaves the combo's selection as it was.
            If MEM_INTERVAL = 0 Then
                ComboBox_MEM.SelectedIndex = 0
            ElseIf MEM_INTERVAL = 1 Then
                ComboBox_MEM.SelectedIndex = 1
            ElseIf MEM_INTERVAL = 2 Then
                ComboBox_MEM.SelectedIndex = 2
            ElseIf MEM_INTERVAL = 3 Then
                ComboBox_MEM.SelectedIndex = 3
            ElseIf MEM_INTERVAL = 4 Then
                ComboBox_MEM.SelectedIndex = 4
            ElseIf MEM_INTERVAL = 5 Then
                ComboBox_MEM.SelectedIndex = 5
            ElseIf MEM_INTERVAL = 6 Then
                ComboBox_MEM.SelectedIndex = 6
            ElseIf MEM_INTERVAL = 7 Then
                ComboBox_MEM.SelectedIndex = 7
            ElseIf MEM_INTERVAL = 8 Then
                ComboBox_MEM.SelectedIndex = 8
            ElseIf MEM_INTERVAL = 9 Then
                ComboBox_MEM.SelectedIndex = 9
            ElseIf MEM_INTERVAL = 10 Then
                ComboBox_MEM.SelectedIndex = 10
            ElseIf MEM_INTERVAL = 11 Then
                ComboBox_MEM.SelectedIndex = 11
            ElseIf MEM_INTERVAL = 12 Then
                ComboBox_MEM.SelectedIndex = 12
            End If

            ' Fire mode bytes above 6 leave ComboBox_OUT1 and, below, ComboBox_OUT2 as they were.
            If PRIMARY_BYTE0 = 0 Then
                ComboBox_OUT1.SelectedIndex = 0
            ElseIf PRIMARY_BYTE0 = 1 Then
                ComboBox_OUT1.SelectedIndex = 1
            ElseIf PRIMARY_BYTE0 = 2 Then
                ComboBox_OUT1.SelectedIndex = 2
            ElseIf PRIMARY_BYTE0 = 3 Then
                ComboBox_OUT1.SelectedIndex = 3
            ElseIf PRIMARY_BYTE0 = 4 Then
                ComboBox_OUT1.SelectedIndex = 4
            ElseIf PRIMARY_BYTE0 = 5 Then
                ComboBox_OUT1.SelectedIndex = 5
            ElseIf PRIMARY_BYTE0 = 6 Then
                ComboBox_OUT1.SelectedIndex = 6
            End If

            If PRIMARY_BYTE1 = 0 Then
                ComboBox_ONTIME_OUT1.SelectedIndex = 0
            ElseIf PRIMARY_BYTE1 = 1 Then
                ComboBox_ONTIME_OUT1.SelectedIndex = 1
            ElseIf PRIMARY_BYTE1 = 2 Then
                ComboBox_ONTIME_OUT1.SelectedIndex = 2
            ElseIf PRIMARY_BYTE1 = 3 Then
                ComboBox_ONTIME_OUT1.SelectedIndex = 3
            ElseIf PRIMARY_BYTE1 = 4 Then
                ComboBox_ONTIME_OUT1.SelectedIndex = 4
            ElseIf PRIMARY_BYTE1 = 5 Then
                ComboBox_ONTIME_OUT1.SelectedIndex = 5
            ElseIf PRIMARY_BYTE1 = 6 Then
                ComboBox_ONTIME_OUT1.SelectedIndex = 6
            ElseIf PRIMARY_BYTE1 = 7 Then
                ComboBox_ONTIME_OUT1.SelectedIndex = 7
            ElseIf PRIMARY_BYTE1 = 8 Then
                ComboBox_ONTIME_OUT1.SelectedIndex = 8
            ElseIf PRIMARY_BYTE1 = 9 Then
                ComboBox_ONTIME_OUT1.SelectedIndex = 9
            ElseIf PRIMARY_BYTE1 = 10 Then
                ComboBox_ONTIME_OUT1.SelectedIndex = 10
            ElseIf PRIMARY_BYTE1 = 11 Then
                ComboBox_ONTIME_OUT1.SelectedIndex = 11
            ElseIf PRIMARY_BYTE1 = 12 Then
                ComboBox_ONTIME_OUT1.SelectedIndex = 12
            End If

            If SECONDARY_BYTE0 = 0 Then
                ComboBox_OUT2.SelectedIndex = 0
            ElseIf SECONDARY_BYTE0 = 1 Then
                ComboBox_OUT2.SelectedIndex = 1
            ElseIf SECONDARY_BYTE0 = 2 Then
                ComboBox_OUT2.SelectedIndex = 2
            ElseIf SECONDARY_BYTE0 = 3 Then
                ComboBox_OUT2.SelectedIndex = 3
            ElseIf SECONDARY_BYTE0 = 4 Then
                ComboBox_OUT2.SelectedIndex = 4
            ElseIf SECONDARY_BYTE0 = 5 Then
                ComboBox_OUT2.SelectedIndex = 5
            ElseIf SECONDARY_BYTE0 = 6 Then
                ComboBox_OUT2.SelectedIndex = 6
            End If

            If SECONDARY_BYTE1 = 0 Then
                ComboBox_ONTIME_OUT2.SelectedIndex = 0
            ElseIf SECONDARY_BYTE1 = 1 Then
                ComboBox_ONTIME_OUT2.SelectedIndex = 1
            ElseIf SECONDARY_BYTE1 = 2 Then
                ComboBox_ONTIME_OUT2.SelectedIndex = 2
            ElseIf SECONDARY_BYTE1 = 3 Then
                ComboBox_ONTIME_OUT2.SelectedIndex = 3
            ElseIf SECONDARY_BYTE1 = 4 Then
                ComboBox_ONTIME_OUT2.SelectedIndex = 4
            ElseIf SECONDARY_BYTE1 = 5 Then
                ComboBox_ONTIME_OUT2.SelectedIndex = 5
            ElseIf SECONDARY_BYTE1 = 6 Then
                ComboBox_ONTIME_OUT2.SelectedIndex = 6
            ElseIf SECONDARY_BYTE1 = 7 Then
                ComboBox_ONTIME_OUT2.SelectedIndex = 7
            ElseIf SECONDARY_BYTE1 = 8 Then
                ComboBox_ONTIME_OUT2.SelectedIndex = 8
            ElseIf SECONDARY_BYTE1 = 9 Then
                ComboBox_ONTIME_OUT2.SelectedIndex = 9
            ElseIf SECONDARY_BYTE1 = 10 Then
                ComboBox_ONTIME_OUT2.SelectedIndex = 10
            ElseIf SECONDARY_BYTE1 = 11 Then
                ComboBox_ONTIME_OUT2.SelectedIndex = 11
            ElseIf SECONDARY_BYTE1 = 12 Then
                ComboBox_ONTIME_OUT2.SelectedIndex = 12
            End If

            ' Ends the read the same way Apply ends.
            Threading.Thread.Sleep(200)
            TextBox_INPUT.AppendText("'DONE" & vbCrLf)
            read_bt = False
        Else
            If MsgBox("USB NOT CONNECTED", MsgBoxStyle.Exclamation, "MESSAGE") = MsgBoxResult.Ok Then

                Exit Sub

            End If

        End If
    End Sub

    ''' <summary>
    ''' After a confirmation, sends command 2 and waits for its reply. It then asks for stored
    ''' records one at a time with command 99, up to 3357 times, and each reply is shown and logged
    ''' as it arrives. A reply that starts with '255 ends the download at once.
    ''' </summary>
    Private Sub RadioButton_DOWNLOAD_MEMORY_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButton_DOWNLOAD_MEMORY.CheckedChanged
        If RadioButton_DOWNLOAD_MEMORY.Checked Then
            If Button_BREO_M.BackColor = Color.Green Then
                If MsgBox("DOWNLOAD MEMORY", MsgBoxStyle.OkCancel Or MsgBoxStyle.Critical Or MsgBoxStyle.Question, "MESSAGE") = MsgBoxResult.Cancel Then

                    RadioButton1.Checked = True
                    Exit Sub
                Else
                    ' read_bt must be on for the whole download so that each record reaches the
                    ' box and temp.log.
                    read_bt = True
                    DataReceived = False
                    BufferOut(0) = 0
                    BufferOut(1) = &H2
                    TextBox_INPUT.AppendText("'S: 2" & vbCrLf)
                    HIDDLLInterface.hidWriteEx(VendorID1, ProductID1, BufferOut(0))

                    Do While DataReceived = False
                        System.Windows.Forms.Application.DoEvents()
                    Loop
                    DataReceived = False
                    Threading.Thread.Sleep(120)

                    ' d is a Double but counts only whole requests. The loop ends after 3357
                    ' requests if the end marker never comes.
                    d = 0
                    Do While d <> 3357
                        BufferOut(0) = 0
                        BufferOut(1) = &H63
                        TextBox_INPUT.AppendText("'S: 99" & vbCrLf)
                        HIDDLLInterface.hidWriteEx(VendorID1, ProductID1, BufferOut(0))

                        Do While DataReceived = False
                            System.Windows.Forms.Application.DoEvents()
                        Loop

                        DataReceived = False
                        d = d + 1
                        ' Compares the first four characters of the latest reply, so the end test
                        ' sees each reply right after its wait loop.
                        If Microsoft.VisualBasic.Left(line, 4) = "'255" Then
                            Exit Sub
                        End If
                    Loop

                    ' Reached only after all 3357 requests have been sent, and resets the flags as
                    ' the other handlers do.
                    DataReceived = False
                    read_bt = False
                End If
            Else
                If MsgBox("USB NOT CONNECTED", MsgBoxStyle.Exclamation, "MESSAGE") = MsgBoxResult.Ok Then

                    RadioButton1.Checked = True
                    Exit Sub

                End If
            End If
        Else
            ' Unchecking the option does nothing.
            Exit Sub
        End If
    End Sub

End Class
