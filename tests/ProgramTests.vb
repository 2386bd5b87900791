''' <summary>The operations that need no tracker: start, temp.log, SAVE FILE and CLEAR.</summary>
Public Class ProgramTests

    ''' <summary>
    ''' These sixteen controls make up the settings view. The start and CLEAR tests expect all of
    ''' them disabled, and TrackerTests expects all of them enabled once SETTINGS is chosen with the
    ''' tracker plugged.
    ''' </summary>
    Friend Shared Function SettingsControls(ByVal app As ALRIZA.GARVEVEL_APP) As Control()
        Return {app.Button_READ_SETTINGS, app.Button_APLLY_SETTINGS, app.ComboBox_OUT1, app.ComboBox_OUT2,
            app.ComboBox_ONTIME_OUT1, app.ComboBox_ONTIME_OUT2, app.ComboBox_MEM, app.TextBox_SMS_NUMBER,
            app.TextBox_SMS_CENTER, app.TextBox_SMS_FRQ, app.TextBox_RADIUS, app.CheckBox_SMS_CENTER,
            app.CheckBox_SMS_ONCS1, app.CheckBox_SMS_ONCS2, app.CheckBox_Low_Power, app.CheckBox_RST}
    End Function

    <Fact>
    Public Sub Start_DisablesTheSettingsChecksIdleAndLogsTheTime()
        ' Ui.Run has already shown the form in a new current directory and pumped it for 0.3 s, so
        ' temp.log holds only what start-up wrote; Single() fails on any second line.
        Ui.Run(Sub(app)
                   Assert.All(SettingsControls(app), Sub(c) Assert.False(c.Enabled, c.Name))
                   Assert.True(app.RadioButton1.Checked)
                   ' The fixed en-US culture keeps the expected M/d/yyyy prefix independent of the
                   ' machine's regional settings.
                   Dim today As String = Date.Today.ToString("M/d/yyyy", New Globalization.CultureInfo("en-US"))
                   Assert.StartsWith("'" & today & " ", File.ReadAllLines("temp.log").Single())
               End Sub)
    End Sub

    <Fact>
    Public Sub TempLog_TakesEachLineShownAndOffersToClearOver2MB()
        Ui.Run(Sub(app)
                   ' No pumping follows, so the test expects the shown line to be copied into
                   ' temp.log at once.
                   app.TextBox_INPUT.AppendText("123519,45 30.5000,-73 15.0000,120.5m" & vbCrLf)
                   Assert.Equal("123519,45 30.5000,-73 15.0000,120.5m", File.ReadAllLines("temp.log").Last())
                   app.Close()
                   ' 2,200,000 bytes is about 2.1 times 1,048,576, the size the prompt below is
                   ' expected to show.
                   File.AppendAllText("temp.log", New String("x"c, 2200000))
                   ' The answer is queued before the second form is shown, because its prompt
                   ' appears during start-up and AnswerDialog only answers prompts when an answer
                   ' is waiting.
                   Ui.Answer("OK")
                   Using again As New ALRIZA.GARVEVEL_APP()
                       again.Show()
                       WaitFor(Function() Prompts.Count = 1)
                       Assert.Equal("LOG FILE IS 2.1MB, CLEAR LOG FILE?", Prompts(0))
                       ' After OK the log is expected to be down to a single apostrophe-marked
                       ' line.
                       Assert.StartsWith("'", File.ReadAllLines("temp.log").Single())
                       again.Close()
                   End Using
               End Sub)
    End Sub

    <Fact>
    Public Sub SaveFile_WritesTheDataLinesAndTheTrack()
        Ui.Run(Sub(app)
                   ' Lines starting with an apostrophe are echoes and markers. Only the position
                   ' lines, NO FIX and the GGA sentence are expected in the saved data.
                   app.TextBox_INPUT.AppendText("'S: 99" & vbCrLf & "123519,45 30.5000,-73 15.0000,120.5m" & vbCrLf &
                                                "'S: 99" & vbCrLf & "NO FIX" & vbCrLf & "123520,-33 52.0000,151 12.0000,5.0m" & vbCrLf & "'255" & vbCrLf &
                                                "$GPGGA,123521,4530.5000,N,07315.0000,W,1,08,0.9,120.5,M,-32.0,M,,*4C" & vbCrLf)
                   Dim name As String = Path.Combine(Directory.GetCurrentDirectory(), "NAME.txt")
                   ' The answers are used in order: OK, then the file name, then OK. No button
                   ' reads like the file name, so AnswerDialog types it into the dialog's empty
                   ' combo box and clicks Save.
                   Ui.Answer("OK", name, "OK")
                   app.RadioButton_SAVE.Checked = True
                   Dim text As String = File.ReadAllText(name)
                   Assert.StartsWith("'*****", text)
                   Assert.Contains("OUTPUT DATA *****************************" & vbCrLf & "123519,45 30.5000,-73 15.0000,120.5m" & vbCrLf &
                                   "NO FIX" & vbCrLf & "123520,-33 52.0000,151 12.0000,5.0m" & vbCrLf & "$GPGGA,123521,", text)
                   ' The KML is expected to give longitude, latitude and altitude: -73 15.0000
                   ' becomes -73.25, and 45 30.5000 becomes 45 + 30.5/60 = 45.508333333. NO FIX
                   ' and the GGA sentence add no point.
                   Assert.Contains("          -73.250000000,45.508333333,120.50" & vbCrLf & "          151.200000000,-33.866666667,5.00" & vbCrLf &
                                   "        </coordinates>", File.ReadAllText(Path.ChangeExtension(name, "kml")))
                   Assert.True(app.RadioButton1.Checked)
               End Sub)
    End Sub

    <Fact>
    Public Sub SaveFile_CancelWritesNothing()
        Ui.Run(Sub(app)
                   app.TextBox_INPUT.AppendText("NO FIX" & vbCrLf)
                   Ui.Answer("Cancel")
                   app.RadioButton_SAVE.Checked = True
                   ' Cancel at the first prompt is expected to end the save there, leaving no .txt
                   ' in the new directory.
                   Assert.Equal({"SAVE DATA TO FILE"}, Prompts)
                   Assert.True(app.RadioButton1.Checked)
                   Assert.Empty(Directory.GetFiles(".", "*.txt"))
               End Sub)
    End Sub

    <Fact>
    Public Sub Clear_OkEmptiesTheTextAndResetsTheSettingsCancelLeavesThem()
        Ui.Run(Sub(app)
                   app.RadioButton_SETTINGS.Checked = True
                   app.ComboBox_OUT1.SelectedIndex = 3
                   app.CheckBox_RST.Checked = True
                   app.TextBox_SMS_NUMBER.Text = "+11234567890"
                   app.TextBox_INPUT.AppendText("'READ" & vbCrLf)
                   Ui.Answer("Cancel")
                   ' Cancel is expected to leave the text, the selections and the enabled state as
                   ' they were.
                   app.Button_CLEAR.PerformClick()
                   Assert.Equal("'READ" & vbCrLf, app.TextBox_INPUT.Text)
                   Assert.Equal(3, app.ComboBox_OUT1.SelectedIndex)
                   Assert.True(app.TextBox_SMS_NUMBER.Enabled)
                   Ui.Answer("OK")
                   ' OK is expected to empty the text, reset every setting, disable the settings
                   ' view and return to the idle option.
                   app.Button_CLEAR.PerformClick()
                   Assert.Equal("", app.TextBox_INPUT.Text)
                   Assert.Equal(0, app.ComboBox_OUT1.SelectedIndex)
                   Assert.False(app.CheckBox_RST.Checked)
                   Assert.Equal("", app.TextBox_SMS_NUMBER.Text)
                   Assert.All(SettingsControls(app), Sub(c) Assert.False(c.Enabled, c.Name))
                   Assert.True(app.RadioButton1.Checked)
               End Sub)
    End Sub

End Class
