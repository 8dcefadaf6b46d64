Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs the program's forms for a test on a thread of its own, as the program's one UI thread. The message
''' boxes they show are answered (No where asked) and their texts kept in Boxes. The update stand-in serves the
''' version file from UpdateFolder through the proxy that Mono's web client follows.
''' </summary>
Module UI
    Public ReadOnly Folder As String = Application.StartupPath & "/"
    Public ReadOnly UpdateFolder As String = Path.Combine(Path.GetTempPath(), "obnoNix-updates")
    Public ReadOnly Boxes As New List(Of String)

    Sub New()
        Directory.CreateDirectory(UpdateFolder)
        File.WriteAllText(Path.Combine(UpdateFolder, "updatControlGearth.ini"), "7")
        Dim port As Integer = FreePort()
        Dim server As New Threading.Thread(Sub() UpdateServer.Serve(port, UpdateFolder)) With {.IsBackground = True}
        server.Start()
        Environment.SetEnvironmentVariable("http_proxy", "http://127.0.0.1:" & port)
    End Sub

    ''' <summary>Starts the program's main window (first start: without the start file) and hands it to body.</summary>
    Sub Run(body As Action(Of obnoNix.Main_Frm), Optional firstStart As Boolean = False)
        Dim failure As Exception = Nothing
        Dim thread As New Threading.Thread(
            Sub()
                Boxes.Clear()
                Dim answer As New Timer With {.Interval = 100}
                AddHandler answer.Tick, AddressOf AnswerBox
                answer.Start()
                If firstStart Then
                    File.Delete(Folder & "start")
                ElseIf Not File.Exists(Folder & "start") Then
                    File.Create(Folder & "start").Close()
                End If
                Dim main As obnoNix.Main_Frm = obnoNix.My.Forms.Main_Frm
                Try
                    main.Show()
                    body(main)
                Catch ex As Exception
                    failure = ex
                Finally
                    If main.START_STOP_Serv.Text = "STOP" Then main.START_STOP_Serv.PerformClick()
                    WaitFor(Function() False, 300)
                    answer.Dispose()
                    For Each form As Form In Application.OpenForms.Cast(Of Form).ToList()
                        form.Dispose()
                    Next
                End Try
            End Sub)
        thread.SetApartmentState(Threading.ApartmentState.STA)
        thread.Start()
        thread.Join()
        If failure IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(failure).Throw()
    End Sub

    Private Sub AnswerBox(sender As Object, e As EventArgs)
        Dim box As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(form) form.GetType.Name = "MessageBoxForm")
        If box Is Nothing OrElse box.DialogResult <> DialogResult.None Then Return
        ' Mono's message box keeps its text in the field msgbox_text
        Boxes.Add(CStr(box.GetType.GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box)))
        box.DialogResult = DialogResult.No
    End Sub

    ''' <summary>Lets the UI thread work until condition holds or the time is up; returns the condition.</summary>
    Function WaitFor(condition As Func(Of Boolean), Optional milliseconds As Integer = 10000) As Boolean
        Dim limit As DateTime = DateTime.Now.AddMilliseconds(milliseconds)
        While Not condition() AndAlso DateTime.Now < limit
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
        Return condition()
    End Function

    Function FreePort() As Integer
        Dim listener As New TcpListener(IPAddress.Loopback, 0)
        listener.Start()
        FreePort = CType(listener.LocalEndpoint, IPEndPoint).Port
        listener.Stop()
    End Function

    ''' <summary>Clicks START on a free port and connects the phone's side.</summary>
    Function Phone(main As obnoNix.Main_Frm) As TcpClient
        main.PortTextBox.Text = FreePort()
        main.START_STOP_Serv.PerformClick()
        Phone = New TcpClient("127.0.0.1", CInt(main.PortTextBox.Text))
        Assert.True(WaitFor(Function() main.ConnectionCountLabel.Text = "1 Connections"))
    End Function

    ''' <summary>Sends a command as the phone does and waits until the program has shown it.</summary>
    Sub Send(main As obnoNix.Main_Frm, phone As TcpClient, command As String, shown As String)
        Dim bytes As Byte() = Text.Encoding.UTF8.GetBytes(command)
        phone.GetStream.Write(bytes, 0, bytes.Length)
        Assert.True(WaitFor(Function() main.SortieCMD_Lbl.Text = shown), main.SortieCMD_Lbl.Text)
    End Sub
End Module
