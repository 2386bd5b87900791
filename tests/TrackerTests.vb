''' <summary>The device operations, through the program's form with the HIDDLLInterface stand-in behind it.</summary>
Public Class TrackerTests

    ''' <summary>A track whose point i lies i minutes north of 45°: its short latitude is "45 i.0000".</summary>
    Private Shared Function Track(ByVal points As Integer) As String
        ' Point i lies at 45 + i/60 degrees, for example i = 3 gives 45.05. Minutes rounds 45.05 ×
        ' 60 = 2703 to give 45 3.0000. The "R" format writes a value that Double.Parse reads back
        ' unchanged.
        Dim file As String = Path.GetTempFileName()
        ' Longitude -73.25 shows as -73 15.0000 in the short format and as 07315.0000,W in GGA.
        IO.File.WriteAllLines(file, Enumerable.Range(0, points).Select(
            Function(i) (45 + i / 60).ToString("R", Globalization.CultureInfo.InvariantCulture) & ",-73.25,120.5"))
        Return file
    End Function

    Private Shared Sub Connect(ByVal app As ALRIZA.GARVEVEL_APP)
        ' Plugging reaches the form through BeginInvoke, and the port is polled only once a
        ' second, so WaitFor pumps until the green color shows, for at most 10 s.
        WaitFor(Function() app.Button_BREO_M.BackColor = Color.Green)
    End Sub

    ''' <summary>The lines shown that are not echoes, replies or markers.</summary>
    Private Shared Function DataLines(ByVal app As ALRIZA.GARVEVEL_APP) As List(Of String)
        ' Apostrophe lines are echoes, 'R: replies and markers such as '255 and 'DONE. Dropping
        ' them and blank lines leaves the device's data lines.
        Return app.TextBox_INPUT.Lines.Where(Function(l) l <> "" AndAlso Not l.StartsWith("'")).ToList()
    End Function

    ''' <summary>The latitude minutes of each position line.</summary>
    Private Shared Function Minutes(ByVal lines As List(Of String)) As List(Of Double)
        ' Field 1 is the latitude, such as "45 3.0000", and the part after the space gives the
        ' minutes, 3.
        Return lines.Select(Function(l) Double.Parse(l.Split(","c)(1).Split(" "c)(1), Globalization.CultureInfo.InvariantCulture)).ToList()
    End Function

    <Fact>
    Public Sub Connection_FollowsTheDeviceOnThePort()
        Dim port As String = Path.GetTempFileName()
        ' IDs 1234:0001 make Plugged nonzero, but hidGetHandle for &H1771/&H7EE returns 0, so
        ' every write fails.
        File.WriteAllText(port, "1234:0001")
        Ui.Run(Sub(app)
                   Pump(1.5)
                   Assert.Equal("GPS-GSM NOT CONNECTED", app.Button_BREO_M.Text)
                   Ui.Answer("OK")
                   app.RadioButton_REAL_TIME.Checked = True
                   app.RadioButton_SETTINGS.Checked = True
                   app.ComboBox_OUT1.SelectedIndex = 0
                   app.ComboBox_OUT2.SelectedIndex = 0
                   Ui.Answer("OK")
                   app.Button_APLLY_SETTINGS.PerformClick()
                   ' Both operations are expected to stop with this prompt before sending
                   ' anything.
                   Assert.Equal({"USB NOT CONNECTED", "USB NOT CONNECTED"}, Prompts)
                   Assert.DoesNotContain("'S:", app.TextBox_INPUT.Text)
                   ' The next poll sees new IDs. It posts OnUnplugged for the old handle, then
                   ' OnPlugged with a new handle and OnChanged.
                   File.WriteAllText(port, "1771:07EE")
                   Connect(app)
                   Assert.Equal("GPS-GSM USB CONNECTED", app.Button_BREO_M.Text)
                   ' An empty file means an empty port, so PollPort posts only OnUnplugged.
                   File.WriteAllText(port, "")
                   WaitFor(Function() app.Button_BREO_M.BackColor = Color.Brown)
                   Assert.Equal("GPS-GSM USB NOT CONNECTED", app.Button_BREO_M.Text)
               End Sub, port:=port)
    End Sub

    <Fact>
    Public Sub Settings_ApplyThenClearThenReadGivesEveryValueBack()
        Ui.Run(Sub(app)
                   Connect(app)
                   app.RadioButton_SETTINGS.Checked = True
                   Assert.All(ProgramTests.SettingsControls(app), Sub(c) Assert.True(c.Enabled, c.Name))
                   ' The indexes 2, 5, 6, 12 and 3 are all different, so a read-back that swapped
                   ' two settings would fail the comparison below.
                   app.ComboBox_OUT1.SelectedIndex = 2
                   app.ComboBox_ONTIME_OUT1.SelectedIndex = 5
                   app.ComboBox_OUT2.SelectedIndex = 6
                   app.ComboBox_ONTIME_OUT2.SelectedIndex = 12
                   app.ComboBox_MEM.SelectedIndex = 3
                   For Each flag As CheckBox In {app.CheckBox_SMS_CENTER, app.CheckBox_SMS_ONCS1, app.CheckBox_SMS_ONCS2, app.CheckBox_Low_Power, app.CheckBox_RST}
                       flag.Checked = True
                   Next
                   app.TextBox_SMS_NUMBER.Text = "+11234567890"
                   app.TextBox_SMS_CENTER.Text = "+359888000000"
                   app.TextBox_SMS_FRQ.Text = "300"
                   app.TextBox_RADIUS.Text = "70000"
                   ' Receive keeps each value command's next report in Values. It stores the SMS
                   ' texts one character per command, 29 + j or 50 + j, and the value 13 ends a
                   ' text.
                   app.Button_APLLY_SETTINGS.PerformClick()
                   Assert.EndsWith("'DONE" & vbCrLf, app.TextBox_INPUT.Text)
                   Ui.Answer("OK")
                   ' CLEAR resets the controls, so READ SETTINGS can only restore them from
                   ' read-back replies; for example, command 17 returns the value that command 5
                   ' stored.
                   app.Button_CLEAR.PerformClick()
                   app.RadioButton_SETTINGS.Checked = True
                   app.Button_READ_SETTINGS.PerformClick()
                   Assert.Equal({2, 5, 6, 12, 3}, {app.ComboBox_OUT1.SelectedIndex, app.ComboBox_ONTIME_OUT1.SelectedIndex,
                                app.ComboBox_OUT2.SelectedIndex, app.ComboBox_ONTIME_OUT2.SelectedIndex, app.ComboBox_MEM.SelectedIndex})
                   Assert.True(app.CheckBox_SMS_CENTER.Checked AndAlso app.CheckBox_SMS_ONCS1.Checked AndAlso
                               app.CheckBox_SMS_ONCS2.Checked AndAlso app.CheckBox_Low_Power.Checked AndAlso app.CheckBox_RST.Checked)
                   Assert.Equal({"+11234567890", "+359888000000", "300", "70000"},
                                {app.TextBox_SMS_NUMBER.Text, app.TextBox_SMS_CENTER.Text, app.TextBox_SMS_FRQ.Text, app.TextBox_RADIUS.Text})
               End Sub)
    End Sub

    <Fact>
    Public Sub Apply_WithAWrongFrequencyOrRadiusSendsNothing()
        Ui.Run(Sub(app)
                   Connect(app)
                   app.RadioButton_SETTINGS.Checked = True
                   app.ComboBox_OUT1.SelectedIndex = 0
                   app.ComboBox_OUT2.SelectedIndex = 0
                   app.ComboBox_MEM.SelectedIndex = 0
                   app.TextBox_SMS_FRQ.Text = "abc"
                   app.TextBox_RADIUS.Text = "1500"
                   Ui.Answer("OK")
                   ' Each click is expected to stop at its first bad field with one prompt: the
                   ' first click at "abc", the second at radius -5.
                   app.Button_APLLY_SETTINGS.PerformClick()
                   app.TextBox_SMS_FRQ.Text = "300"
                   app.TextBox_RADIUS.Text = "-5"
                   Ui.Answer("OK")
                   app.Button_APLLY_SETTINGS.PerformClick()
                   Assert.Equal({"ENTER SMS FREQUENCY", "ENTER BORDER RADIUS"}, Prompts)
                   Assert.DoesNotContain("'S:", app.TextBox_INPUT.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub RealTime1_ShowsThePositionMovingAlongTheTrack()
        Ui.Run(Sub(app)
                   Connect(app)
                   app.RadioButton_REAL_TIME.Checked = True
                   ' CurrentFix returns Track(Min(Seconds, Count - 1)), and Seconds counts ticks
                   ' since plugging, so each later line lies further north.
                   WaitFor(Function() DataLines(app).Count >= 3)
                   Assert.Matches("^\d{6},45 \d+\.0000,-73 15\.0000,120\.5m$", DataLines(app)(0))
                   Dim seen As List(Of Double) = Minutes(DataLines(app))
                   ' Comparing with the sorted copy checks that the lines never go south; the last
                   ' comparison needs at least one tick between the first and last line.
                   Assert.Equal(seen.OrderBy(Function(m) m), seen)
                   Assert.True(seen.Last() > seen.First())
                   app.RadioButton1.Checked = True
                   Dim shown As Integer = app.TextBox_INPUT.Lines.Length
                   ' After the idle option is chosen, 2.5 s of pumping is expected to add no line.
                   Pump(2.5)
                   Assert.Equal(shown, app.TextBox_INPUT.Lines.Length)
               End Sub, track:=Track(30))
    End Sub

    <Fact>
    Public Sub RealTime2_ShowsGgaSentencesInASmallerFont()
        Ui.Run(Sub(app)
                   Connect(app)
                   app.RadioButton_RT_ALL.Checked = True
                   Assert.Equal(8, app.TextBox_INPUT.Font.Size)
                   WaitFor(Function() DataLines(app).Count >= 2)
                   ' A one-point track keeps every sentence at 4500.0000,N. The checksum is the
                   ' XOR of the characters between $ and *, written as two hex digits.
                   Assert.All(DataLines(app), Sub(l) Assert.Matches("^\$GPGGA,\d{6},4500\.0000,N,07315\.0000,W,1,.*\*[0-9A-F]{2}$", l))
                   app.RadioButton1.Checked = True
                   Assert.Equal(10, app.TextBox_INPUT.Font.Size)
               End Sub, track:=Track(1))
    End Sub

    <Fact>
    Public Sub DownloadMemory_ListsTheRecordsInOrderUpTo255()
        Ui.Run(Sub(app)
                   Connect(app)
                   ' After ConnectToHID, Values(71) is 0, which selects a 1 s interval, so each
                   ' tick stores ShortFix. The record made at Seconds = k has k minutes, so 4.5 s
                   ' gives records 1, 2, 3 and so on, with timing allowing 3 to 6.
                   Pump(4.5)
                   Ui.Answer("OK")
                   app.RadioButton_DOWNLOAD_MEMORY.Checked = True
                   Dim records As List(Of Double) = Minutes(DataLines(app))
                   Assert.InRange(records.Count, 3, 6)
                   Assert.Equal(Enumerable.Range(1, records.Count).Select(Function(i) CDbl(i)), records)
                   ' Command 99 answers '255 once NextRecord reaches Memory.Count.
                   Assert.Equal("'255", app.TextBox_INPUT.Lines.Reverse().ElementAt(1))
               End Sub, track:=Track(60))
    End Sub

    <Fact>
    Public Sub FormatMemory_LeavesNoneOfTheEarlierRecords()
        Ui.Run(Sub(app)
                   Connect(app)
                   Pump(3.5)
                   Ui.Answer("OK")
                   app.RadioButton_DOWNLOAD_MEMORY.Checked = True
                   Dim before As List(Of String) = DataLines(app)
                   Assert.NotEmpty(before)
                   Ui.Answer("OK")
                   ' Command 1 clears Memory and RecordClock but not Seconds, so later records
                   ' keep moving north.
                   app.RadioButton_FORMAT_MEMORY.Checked = True
                   ' Form_MSG closes on its own timer, so no visible one is expected to remain.
                   Assert.DoesNotContain(Application.OpenForms.Cast(Of Form)(), Function(f) TypeOf f Is ALRIZA.Form_MSG AndAlso f.Visible)
                   Ui.Answer("OK")
                   app.RadioButton_DOWNLOAD_MEMORY.Checked = True
                   ' The earlier download stays in the text box, so it is skipped.
                   Dim after As List(Of String) = DataLines(app).Skip(before.Count).ToList()
                   Assert.NotEmpty(after)
                   Assert.True(Minutes(after).First() > Minutes(before).Last())
               End Sub, track:=Track(60))
    End Sub

End Class
