' Stand-in for the program's interface module to the Windows USB HID DLL, which cannot be had here,
' and for the GPS-GSM tracker (VID &H1771, PID &H7EE) behind it, a device. It holds only the members
' that GARVEVEL_APP calls. Two settings, both environment variables:
'   USB_PORT   a text file with the plugged device's IDs as hex VID:PID (e.g. 1771:07EE), or nothing
'              for an empty port; read once a second. Unset: the tracker is plugged for the whole run.
'   GPS_TRACK  a text file of positions, one a line, latitude,longitude,altitude in decimal degrees
'              and metres; the receiver moves to the next line each second. Unset: no fix.
Public Module HIDDLLInterface

    Const TrackerVendorID As Integer = &H1771
    Const TrackerProductID As Integer = &H7EE
    Const ReportSize As Integer = 65
    Const MemorySize As Integer = 3357

    ''' <summary>The seconds of each MEMORY REC INTERVAL index.</summary>
    ReadOnly IntervalSeconds() As Integer = {1, 2, 5, 10, 15, 30, 45, 60, 90, 120, 150, 180, 240}
    ''' <summary>Commands whose value follows in the next report.</summary>
    ReadOnly ValueCommands As New HashSet(Of Integer) From {5, 6, 7, 8, 11, 12, 13, 14, 18, 71, 73, 74, 75, 76, 81, 83}
    ''' <summary>Each read-back command and the command whose stored value it answers.</summary>
    ReadOnly ReadBack As New Dictionary(Of Integer, Integer) From {
        {17, 5}, {19, 11}, {20, 12}, {21, 13}, {22, 14}, {23, 7}, {24, 8}, {25, 6}, {26, 18},
        {72, 71}, {77, 73}, {78, 74}, {79, 75}, {80, 76}, {82, 81}, {84, 83}}
    ReadOnly Invariant As CultureInfo = CultureInfo.InvariantCulture

    ReadOnly Gate As New Object
    Private Host As Control
    Private Ticker As Threading.Timer
    Private PortFile As String
    ''' <summary>The IDs of every device that has been plugged, by handle.</summary>
    ReadOnly Devices As New Dictionary(Of Integer, Integer())
    Private Plugged, LastHandle As Integer
    ReadOnly ReadNotify As New HashSet(Of Integer)
    Private LastReport() As Byte

    ' The tracker.
    ReadOnly Track As New List(Of Double())
    Private Seconds, RecordClock, Pending, NextRecord As Integer
    Private Values(255) As Integer
    Private SmsNumber, SmsCenter As String
    ReadOnly Memory As New List(Of String)

    Private Declare Function memcpy Lib "libc" (ByRef destination As Byte, ByRef source As Byte, ByVal count As IntPtr) As IntPtr

    Public Sub ConnectToHID(ByVal form As Control)
        SyncLock Gate
            Host = form
            PortFile = Environment.GetEnvironmentVariable("USB_PORT")
            Dim trackFile As String = Environment.GetEnvironmentVariable("GPS_TRACK")
            Track.Clear()
            If trackFile IsNot Nothing Then
                For Each row As String In File.ReadAllLines(trackFile)
                    If row.Trim() <> "" Then Track.Add(Array.ConvertAll(row.Split(","c), Function(f) Double.Parse(f, Invariant)))
                Next
            End If
            Values = New Integer(255) {}
            SmsNumber = ""
            SmsCenter = ""
            Pending = -1
            Memory.Clear()
            NextRecord = 0
            Plugged = 0
            PollPort()
            Ticker = New Threading.Timer(AddressOf Tick, Nothing, 1000, 1000)
        End SyncLock
    End Sub

    Public Sub DisconnectFromHID()
        SyncLock Gate
            Ticker.Dispose()
            Host = Nothing
        End SyncLock
    End Sub

    Public Function hidGetHandle(ByVal vendorID As Integer, ByVal productID As Integer) As Integer
        SyncLock Gate
            If Plugged <> 0 AndAlso Devices(Plugged)(0) = vendorID AndAlso Devices(Plugged)(1) = productID Then Return Plugged
            Return 0
        End SyncLock
    End Function

    Public Function hidGetVendorID(ByVal handle As Integer) As Integer
        SyncLock Gate
            Return If(Devices.ContainsKey(handle), Devices(handle)(0), 0)
        End SyncLock
    End Function

    Public Function hidGetProductID(ByVal handle As Integer) As Integer
        SyncLock Gate
            Return If(Devices.ContainsKey(handle), Devices(handle)(1), 0)
        End SyncLock
    End Function

    Public Sub hidSetReadNotify(ByVal handle As Integer, ByVal value As Boolean)
        SyncLock Gate
            If value Then ReadNotify.Add(handle) Else ReadNotify.Remove(handle)
        End SyncLock
    End Sub

    ''' <summary>
    ''' Sends the 65-byte report that starts at the element passed: byte 0 the report ID, byte 1
    ''' the command or value.
    ''' </summary>
    Public Function hidWriteEx(ByVal vendorID As Integer, ByVal productID As Integer, ByRef report As Byte) As Boolean
        Dim data(ReportSize - 1) As Byte
        memcpy(data(0), report, New IntPtr(ReportSize))
        SyncLock Gate
            Dim handle As Integer = hidGetHandle(vendorID, productID)
            If handle = 0 Then Return False
            If vendorID = TrackerVendorID AndAlso productID = TrackerProductID Then
                Dim reply As String = Receive(data(1))
                If reply IsNot Nothing Then
                    LastReport = New Byte(ReportSize - 1) {}
                    Encoding.ASCII.GetBytes(reply, 0, Math.Min(reply.Length, ReportSize - 1), LastReport, 1)
                    If ReadNotify.Contains(handle) Then Post(Sub(f) f.OnRead(handle))
                End If
            End If
            Return True
        End SyncLock
    End Function

    ''' <summary>Copies the device's last report into the 65 bytes that start at the element passed.</summary>
    Public Function hidRead(ByVal handle As Integer, ByRef report As Byte) As Boolean
        SyncLock Gate
            If LastReport Is Nothing OrElse handle <> Plugged Then Return False
            memcpy(report, LastReport(0), New IntPtr(ReportSize))
            Return True
        End SyncLock
    End Function

    ''' <summary>Posts a notification to the form through its message loop, as a window message.</summary>
    Private Sub Post(ByVal notify As Action(Of Object))
        Dim form As Control = Host
        If form IsNot Nothing Then form.BeginInvoke(New MethodInvoker(Sub() If Host Is form Then notify(form)))
    End Sub

    ''' <summary>Reads the port and reports a device gone or plugged.</summary>
    Private Sub PollPort()
        Dim ids() As Integer = {TrackerVendorID, TrackerProductID}
        If PortFile IsNot Nothing Then
            Dim text As String = If(File.Exists(PortFile), File.ReadAllText(PortFile).Trim(), "")
            Dim parts() As String = text.Split(":"c)
            ids = If(text = "", Nothing, New Integer(1) {})
            If ids IsNot Nothing AndAlso Not (parts.Length = 2 AndAlso
                Integer.TryParse(parts(0), NumberStyles.HexNumber, Invariant, ids(0)) AndAlso
                Integer.TryParse(parts(1), NumberStyles.HexNumber, Invariant, ids(1))) Then Return
        End If
        Dim old As Integer = Plugged
        If old <> 0 AndAlso ids IsNot Nothing AndAlso Devices(old)(0) = ids(0) AndAlso Devices(old)(1) = ids(1) Then Return
        If old = 0 AndAlso ids Is Nothing Then Return
        If old <> 0 Then
            Plugged = 0
            Post(Sub(f) f.OnUnplugged(old))
        End If
        If ids IsNot Nothing Then
            LastHandle += 1
            Dim handle As Integer = LastHandle
            Devices(handle) = ids
            Plugged = handle
            Seconds = 0
            RecordClock = 0
            Post(Sub(f) f.OnPlugged(handle))
            Post(Sub(f) f.OnChanged())
        End If
    End Sub

    ''' <summary>Once a second: the port is read, the receiver moves on and the memory records.</summary>
    Private Sub Tick(ByVal state As Object)
        SyncLock Gate
            If Host Is Nothing Then Return
            PollPort()
            If hidGetHandle(TrackerVendorID, TrackerProductID) = 0 Then Return
            Seconds += 1
            RecordClock += 1
            If RecordClock Mod IntervalSeconds(Math.Min(Values(71), 12)) = 0 AndAlso Memory.Count < MemorySize AndAlso Track.Count > 0 Then
                Memory.Add(ShortFix())
            End If
        End SyncLock
    End Sub

    ''' <summary>The tracker takes one report and gives its reply, or Nothing where it gives none.</summary>
    Private Function Receive(ByVal value As Integer) As String
        If Pending >= 0 Then
            Dim command As Integer = Pending
            Pending = -1
            If command >= 29 AndAlso command < 50 Then
                SmsNumber = PutChar(SmsNumber, command - 29, value)
            ElseIf command >= 50 AndAlso command <= 70 Then
                SmsCenter = PutChar(SmsCenter, command - 50, value)
            Else
                Values(command) = value
            End If
            Return "'R: OK"
        End If
        Select Case value
            Case 29 To 70
                Pending = value
            Case 1
                Memory.Clear()
                RecordClock = 0
                Return "'R: OK"
            Case 2
                NextRecord = 0
                Return "'R: OK"
            Case 3
                SmsNumber = ""
                Return "'R: OK"
            Case 4
                SmsCenter = ""
                Return "'R: OK"
            Case 9, 10
                Return "'R: OK"
            Case 15
                Return ShortFix()
            Case 16
                Return Gga()
            Case 27
                Return "'R: " & SmsNumber
            Case 28
                Return "'R: " & SmsCenter
            Case 99
                If NextRecord = Memory.Count Then Return "'255"
                NextRecord += 1
                Return Memory(NextRecord - 1)
            Case Else
                If ValueCommands.Contains(value) Then Pending = value
                If ReadBack.ContainsKey(value) Then Return "'R: " & Values(ReadBack(value))
        End Select
        Return Nothing
    End Function

    ''' <summary>Character j of a text; the value 13 ends the text there.</summary>
    Private Function PutChar(ByVal text As String, ByVal j As Integer, ByVal value As Integer) As String
        If value = 13 Then Return Left(text, j)
        text = text.PadRight(j + 1)
        Return text.Substring(0, j) & ChrW(value) & text.Substring(j + 1)
    End Function

    ''' <summary>The receiver's position, Nothing without a fix.</summary>
    Private Function CurrentFix() As Double()
        If Track.Count = 0 Then Return Nothing
        Return Track(Math.Min(Seconds, Track.Count - 1))
    End Function

    ''' <summary>The short format: hhmmss,45 30.5000,-73 15.0000,120.5m, or NO FIX.</summary>
    Private Function ShortFix() As String
        Dim fix() As Double = CurrentFix()
        If fix Is Nothing Then Return "NO FIX"
        Return DateTime.UtcNow.ToString("HHmmss", Invariant) & "," & Minutes(fix(0), "0", " ") & "," &
            Minutes(fix(1), "0", " ") & "," & fix(2).ToString("0.0", Invariant) & "m"
    End Function

    ''' <summary>The current fix as an NMEA GGA sentence with its checksum.</summary>
    Private Function Gga() As String
        Dim fix() As Double = CurrentFix()
        Dim body As String = "GPGGA," & DateTime.UtcNow.ToString("HHmmss", Invariant) & ","
        If fix Is Nothing Then
            body &= ",,,,0,00,,,M,,M,,"
        Else
            body &= Minutes(Math.Abs(fix(0)), "00", "") & "," & If(fix(0) < 0, "S", "N") & "," &
                Minutes(Math.Abs(fix(1)), "000", "") & "," & If(fix(1) < 0, "W", "E") & ",1,08,1.0," &
                fix(2).ToString("0.0", Invariant) & ",M,,M,,"
        End If
        Dim sum As Integer = 0
        For Each c As Char In body
            sum = sum Xor AscW(c)
        Next
        Return "$" & body & "*" & sum.ToString("X2")
    End Function

    ''' <summary>Degrees with the sign, then the minutes to 4 decimals: -73.25 gives -73 15.0000.</summary>
    Private Function Minutes(ByVal degrees As Double, ByVal degreeFormat As String, ByVal separator As String) As String
        Dim total As Double = Math.Round(Math.Abs(degrees) * 60, 4)
        Dim whole As Double = Math.Floor(total / 60)
        Return If(degrees < 0, "-", "") & whole.ToString(degreeFormat, Invariant) & separator &
            (total - whole * 60).ToString(If(separator = "", "00.0000", "0.0000"), Invariant)
    End Function

End Module
