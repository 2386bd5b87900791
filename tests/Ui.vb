''' <summary>
''' Runs every form of the tests on one thread: GARVEVEL_APP_Load takes a named mutex that
''' FormClosed never releases, so a form made on another thread would end the run. Each test gets a
''' new current directory (for temp.log) and the program's form, started as the program starts it.
''' </summary>
Public Module Ui

    ReadOnly Work As New BlockingCollection(Of Action)
    ReadOnly Answers As New Queue(Of String)
    ''' <summary>The text of each prompt answered, in order.</summary>
    Public ReadOnly Prompts As New List(Of String)
    Private ReadOnly Worker As Thread = StartWorker()

    Private Function StartWorker() As Thread
        Dim t As New Thread(Sub()
                                Dim answering As New System.Windows.Forms.Timer With {.Interval = 100}
                                AddHandler answering.Tick, AddressOf AnswerDialog
                                answering.Start()
                                For Each action As Action In Work.GetConsumingEnumerable()
                                    action()
                                Next
                            End Sub)
        t.IsBackground = True
        t.SetApartmentState(ApartmentState.STA)
        t.Start()
        Return t
    End Function

    ''' <summary>Starts the program's form with the stand-in's settings and runs the test on it.</summary>
    Public Sub Run(ByVal test As Action(Of ALRIZA.GARVEVEL_APP), Optional ByVal port As String = Nothing, Optional ByVal track As String = Nothing)
        Dim failure As Exception = Nothing
        Using done As New ManualResetEventSlim
            Work.Add(Sub()
                         Dim app As ALRIZA.GARVEVEL_APP = Nothing
                         Try
                             Directory.SetCurrentDirectory(Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName)
                             Environment.SetEnvironmentVariable("USB_PORT", port)
                             Environment.SetEnvironmentVariable("GPS_TRACK", track)
                             Answers.Clear()
                             Prompts.Clear()
                             app = New ALRIZA.GARVEVEL_APP()
                             app.Show()
                             Pump(0.3)
                             test(app)
                         Catch ex As Exception
                             failure = ex
                         Finally
                             If app IsNot Nothing AndAlso Not app.IsDisposed Then app.Close()
                             done.Set()
                         End Try
                     End Sub)
            If Not done.Wait(TimeSpan.FromMinutes(2)) Then Throw New TimeoutException("the form did not come back")
        End Using
        If failure IsNot Nothing Then Throw New Exception(failure.Message, failure)
    End Sub

    ''' <summary>The answers, in order, to the next prompts: a button's text, or a file name.</summary>
    Public Sub Answer(ByVal ParamArray replies() As String)
        For Each reply As String In replies
            Answers.Enqueue(reply)
        Next
    End Sub

    Private Sub AnswerDialog(ByVal sender As Object, ByVal e As EventArgs)
        If Answers.Count = 0 Then Return
        For Each dialog As Form In Application.OpenForms.Cast(Of Form)().ToArray()
            Dim buttons As List(Of Button) = dialog.Controls.OfType(Of Button)().ToList()
            If TypeOf dialog Is ALRIZA.GARVEVEL_APP OrElse buttons.Count = 0 OrElse Not dialog.Visible Then Continue For
            Dim reply As String = Answers.Dequeue()
            Dim text As Reflection.FieldInfo = dialog.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            Prompts.Add(If(text Is Nothing, dialog.Text, CStr(text.GetValue(dialog))))
            Dim button As Button = buttons.FirstOrDefault(Function(b) b.Text = reply)
            If button Is Nothing Then
                dialog.Controls.OfType(Of ComboBox)().First(Function(c) c.Text = "").Text = reply
                button = buttons.First(Function(b) b.Text = "Save")
            End If
            button.PerformClick()
            Return
        Next
    End Sub

    ''' <summary>Lets the form run for the given seconds.</summary>
    Public Sub Pump(ByVal seconds As Double)
        Dim until As Date = Now.AddSeconds(seconds)
        Do While Now < until
            Application.DoEvents()
            Thread.Sleep(10)
        Loop
    End Sub

    ''' <summary>Lets the form run until the condition holds, at most the given seconds.</summary>
    Public Sub WaitFor(ByVal condition As Func(Of Boolean), Optional ByVal seconds As Double = 10)
        Dim until As Date = Now.AddSeconds(seconds)
        Do Until condition()
            Assert.True(Now < until, "timed out")
            Application.DoEvents()
            Thread.Sleep(10)
        Loop
    End Sub

End Module
