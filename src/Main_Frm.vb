Imports System.Net
Imports System.Net.Sockets
Imports System.IO


Public Class Main_Frm

    'Server Socket
    Dim RepDir As String = Application.StartupPath & "\"
    Dim mouseOffset As Point

    ''' <summary>
    ''' Non-Nothing only while the server is started; START_STOP_Serv_Click creates it on START and
    ''' clears it on STOP.
    ''' </summary>
    Private _Listener As TcpListener
    ''' <summary>
    ''' Shared by the UI thread, the accept callback and the monitor task; additions and removals
    ''' lock on this list.
    ''' </summary>
    Private _Connections As New List(Of ConnectionInfo)
    ''' <summary>
    ''' Long-running polling task. Its AsyncState holds the MonitorInfo for the current session, and
    ''' DoAcceptClient and DoMonitorConnections both read the monitor back from it, so it must be
    ''' created before any client can connect.
    ''' </summary>
    Private _ConnectionMonitor As System.Threading.Tasks.Task


    Private ColorTxt As Integer = 0
    ''' <summary>
    ''' Rep_CMD, Fil_CMD and Start_CMD are set by GGEARTHxx_Recept and then read by the SendTouch
    ''' helpers, so they must be assigned before a helper is called.
    ''' </summary>
    Private Rep_CMD As String
    Private Fil_CMD As String
    Private Start_CMD As String = "xcmd.exe"
    Dim URLAppStore As String = ""

    'FOR UPDATE VERIFICATION
    Dim FolderTemp As String = Environment.GetEnvironmentVariable("temp")
    Dim VersionUpdt As String = "7"
    Dim NameSoft As String = "ControlGearth"
    ''' <summary>
    ''' Declared Integer, so the downloaded text is converted to a number; text that is not numeric
    ''' raises InvalidCastException, which the update checks catch.
    ''' </summary>
    Dim VerifUpdateWeb As Integer
    Dim NameFihUpdtSave As String = "updatControlGearth.ini"
    Dim AdressFihUpdt As String = "http://updates.example/2016/updt/" & NameFihUpdtSave

    Dim SiteUpdt As String = "http://updates.example/?page_id=281"


    'MSG UPDATE
    Dim messageUPDT As String = "No update"
    Dim messageUPDTerror As String = "You are not connected to internet. Verify update is not possible."
    Dim message As String = "Update For " & NameSoft & " available, download now ?"
    Dim caption As String = "Update For " & NameSoft
    Dim messageVerifUpdt As String = "Verify update"

    Private Sub Main_Frm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ' Marker file "start" beside the executable records that the first run has already
            ' happened. On a first run the main form is made fully transparent while the
            ' start-selection form is shown, and the marker is created only afterwards, so the
            ' selection form appears automatically just once.
            If Not System.IO.File.Exists(RepDir & "\start") Then
                Me.Opacity = 0
                SelectSoftStart_Frm.Show()
                System.IO.File.Create(RepDir & "\start").Close()
            End If

            ' Runs before the saved port is loaded. WebException and InvalidCastException are
            ' handled inside UpdateVerif; any other failure there skips the two calls below and
            ' ends in this method's Catch.
            UpdateVerif()

            Call LoadSetting_()

            Call GetLocalIPadress()

        Catch ex As Exception

            AlertERROR("Main_Frm_Load", ex.Message & " -- " & ex.GetType.ToString)

        End Try

    End Sub

    Private Sub Main_Frm_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown
        Try
            ' Right-clicking anywhere on the form opens the context menu at the cursor's screen
            ' position.
            mouseOffset = New Point(-e.X, -e.Y)

            If e.Button = MouseButtons.Right Then
                Menu_Main.Show(New Point(Cursor.Position.X, Cursor.Position.Y))
            End If

        Catch ex As Exception

            AlertERROR("Main_Frm_MouseDown", ex.Message & " -- " & ex.GetType.ToString)

        End Try
    End Sub

    Private Sub GetLocalIPadress()
        Try
            Dim LocalIP() As Net.IPAddress
            ' Each IPv4 address overwrites the label, so it ends up showing the last IPv4 address
            ' the host lookup returns.
            LocalIP = System.Net.Dns.GetHostAddresses(System.Net.Dns.GetHostName())
            For Each IP In LocalIP
                If IP.AddressFamily = System.Net.Sockets.AddressFamily.InterNetwork Then
                    IPsorti_Lbl.Text = IP.ToString
                End If
            Next
        Catch ex As Exception
            AlertERROR("GetLocalIPadress", ex.Message & " -- " & ex.GetType.ToString)
        End Try
    End Sub


    Private Sub LoadSetting_()
        'Save Services
        PortTextBox.Text = My.Settings.savServiceUse
        ' Limit editing before port textBox to avoid validation alerts
        PortTextBox.Select(0, 0)
    End Sub

    Private Sub SaveSetting_()
        'Save Port Service
        My.Settings.savServiceUse = PortTextBox.Text
        ' Without Save the port would be kept only for this session.
        My.Settings.Save()
    End Sub


    Private Sub START_STOP_Serv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles START_STOP_Serv.Click
        Try
            ' The button caption doubles as the server state: "START" means stopped.
            If START_STOP_Serv.Text = "START" Then
                ' Listens on every local interface. CInt throws if the text is not a number, and
                ' Start throws if the port is already in use; both end in the Catch with the
                ' server still stopped.
                _Listener = New TcpListener(System.Net.IPAddress.Any, CInt(PortTextBox.Text))
                _Listener.Start()
                START_STOP_Serv.Text = "STOP"

                ' One MonitorInfo per session ties the listener to the shared connection list; its
                ' Cancel flag is what stops the accept loop and the monitor loop.
                Dim monitor As MonitorInfo = New MonitorInfo(_Listener, _Connections)
                ' Begin accepting clients from the listener
                ListenForClient(monitor)

                ' Monitor connection status  in background
                _ConnectionMonitor = New System.Threading.Tasks.Task(Sub() DoMonitorConnections(), monitor, System.Threading.Tasks.TaskCreationOptions.LongRunning)
                ' The monitor is passed as the task state, which is how DoAcceptClient and
                ' DoMonitorConnections reach it through AsyncState.
                _ConnectionMonitor.Start()

                NotifIco.Text = "Listen start"
                AnimPic.Visible = True
                START_STOP_Serv.Width = 163
                START_STOP_Serv.Height = 71
                AnimPic.Image = My.Resources.im2
                START_STOP_Serv.ForeColor = Color.Red
            Else
                START_STOP_Serv.Text = "START"
                ' Setting Cancel makes the monitor loop close every client and exit on its next
                ' pass.
                Dim monitor As MonitorInfo = _ConnectionMonitor.AsyncState
                monitor.Cancel = True
                ' Stopping the listener completes any pending accept; DoAcceptClient then sees
                ' Cancel set and does nothing.
                _Listener.Stop()
                _Listener = Nothing

                NotifIco.Text = "Listen stop"
                AnimPic.Visible = False
                START_STOP_Serv.Width = 239
                START_STOP_Serv.Height = 71
                START_STOP_Serv.ForeColor = Color.White

            End If
        Catch ex As Exception

            AlertERROR("StartStopButton_CheckedChanged", ex.Message & " -- " & ex.GetType.ToString)

        End Try
    End Sub

    Private Sub PortTextBox_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles PortTextBox.Validating
        Try
            ' Verify that port text is valid number in range
            Dim port As Integer
            ' Accepts 1 to 65535. For example, "0" or "70000" keeps focus in the box, and only a
            ' valid value reaches SaveSetting_.
            If Not Integer.TryParse(PortTextBox.Text, port) OrElse port < 1 OrElse port > 65535 Then
                MessageBox.Show("Port number must be an integer between 1 and 65535.", "Invalid Port Number", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                PortTextBox.SelectAll()
                e.Cancel = True
                Exit Sub
            End If

            Call SaveSetting_()
        Catch ex As Exception
            AlertERROR("PortTextBox_Validating", ex.Message & " -- " & ex.GetType.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Queues exactly one asynchronous accept. DoAcceptClient calls this again after each client is
    ''' accepted, so one accept is pending at a time for as long as the server runs.
    ''' </summary>
    Private Sub ListenForClient(ByVal monitor As MonitorInfo)
        Try
            ' Create connection info and pass it to async object
            Dim info As ConnectionInfo = New ConnectionInfo(monitor)
            ' Begin accepting TCP connection from a client - will call a delegate to execute when connection completes
            _Listener.BeginAcceptTcpClient(AddressOf DoAcceptClient, info)
        Catch ex As Exception
            AlertERROR("ListenForClient", ex.Message & " -- " & ex.GetType.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Runs on a thread-pool thread when an accept completes, including the completion caused by
    ''' _Listener.Stop.
    ''' </summary>
    Private Sub DoAcceptClient(ByVal result As IAsyncResult)
        Try
            ' See if socket still valid - may have been requested to cancel in meantime
            Dim monitor As MonitorInfo = _ConnectionMonitor.AsyncState
            If monitor.Listener IsNot Nothing AndAlso Not monitor.Cancel Then

                ' Get connection info back from async result
                Dim info As ConnectionInfo = CType(result.AsyncState, ConnectionInfo)
                ' Get the connection and initialize with info
                info.AcceptClient(result)

                ' Add info to list
                SyncLock monitor.Connections
                    ' After this the monitor task polls the connection for data and for
                    ' disconnection.
                    monitor.Connections.Add(info)
                End SyncLock

                ' Accept the next connection
                ListenForClient(monitor)

                ' Tell connection to await data
                info.AwaitData()

                ' Notify that connection count has changed
                Dim method As New System.Action(AddressOf UpdateConnectionCountLabel)
                ' The label and sound must be updated on the UI thread, so the update is
                ' marshalled with Invoke, which blocks until it has run.
                Invoke(method)
            End If

        Catch ex As Exception
            AlertERROR("DoAcceptClient", ex.Message & " -- " & ex.GetType.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Polls every connection for queued bytes and dropped clients until Cancel is set. It then
    ''' closes all remaining clients and empties the list. Text and count changes go to the UI
    ''' thread through Invoke.
    ''' </summary>
    Private Sub DoMonitorConnections()
        Try
            ' Prepare methods to invoke 
            Dim heartbeatMethod As New System.Action(Of String)(AddressOf AppendOutput)
            Dim updateMethod As New System.Action(AddressOf UpdateConnectionCountLabel)

            ' Save copy of monitor info
            Dim monitor As MonitorInfo = _ConnectionMonitor.AsyncState

            ' Notify UI
            Invoke(heartbeatMethod, "Monitor Started")

            ' Track changes in connection count, and received data (if any)
            Do
                ' count holds the number of connections removed in this pass. After each pass the
                ' task waits up to 1 ms on itself, which cannot finish meanwhile, so that call is
                ' only a short pause between polls.
                Dim count As Integer = 0
                ' Walks backwards so that removing the current entry does not shift entries still
                ' to be visited.
                For index As Integer = monitor.Connections.Count - 1 To 0 Step -1
                    ' Get next connection
                    Dim info As ConnectionInfo = monitor.Connections(index)

                    ' Check Active connections
                    If info.Client.Connected Then
                        ' See if any data added to the connection's queue
                        If info.DataQueue.Count > 0 Then
                            ' Get data from queue
                            Dim data As List(Of Byte) = New List(Of Byte)
                            ' Drains everything queued since the last poll. Two commands that
                            ' arrive within one poll are therefore decoded together and reach
                            ' AppendOutput as a single string.
                            While info.DataQueue.Count > 0
                                Dim newByte As Byte
                                If info.DataQueue.TryDequeue(newByte) Then
                                    data.Add(newByte)
                                End If
                            End While

                            ' Notify UI of data
                            Dim text As String = System.Text.Encoding.UTF8.GetString(data.ToArray)
                            ' The whole decoded batch goes to AppendOutput, which dispatches on
                            ' its first ten characters.
                            Invoke(heartbeatMethod, text)
                        End If

                    Else
                        ' Remove connection that are no longer connected
                        SyncLock monitor.Connections
                            monitor.Connections.Remove(info)
                        End SyncLock
                        ' Example: two clients drop in one pass, so count is 2 and the label is
                        ' refreshed once after the loop.
                        count += 1
                    End If
                Next

                ' Notify UI if connection count changed
                If count > 0 Then Invoke(updateMethod)

                ' Wait for a little while before checking for changes again
                _ConnectionMonitor.Wait(1)
            Loop Until monitor.Cancel

            ' Runs only after Cancel, when the accept callback no longer adds entries.
            For Each info As ConnectionInfo In monitor.Connections
                info.Client.Close()
            Next
            monitor.Connections.Clear()

            ' Notify UI
            Invoke(updateMethod)
            Invoke(heartbeatMethod, "Monitor Stopped")
        Catch ex As Exception
            ' Same reset as the STOP branch of START_STOP_Serv_Click: the monitor is cancelled and
            ' the listener released, so the server returns to its stopped state after any failure
            ' in the loop.
            START_STOP_Serv.Text = "START"
            Dim monitor As MonitorInfo = _ConnectionMonitor.AsyncState
            monitor.Cancel = True
            _Listener.Stop()
            _Listener = Nothing

            NotifIco.Text = "Listen stop"
            AnimPic.Visible = False
            START_STOP_Serv.Width = 239
            START_STOP_Serv.Height = 71
            START_STOP_Serv.ForeColor = Color.White

            AlertERROR("DoMonitorConnections", ex.Message & " -- " & ex.GetType.ToString)

        End Try
    End Sub

    ''' <summary>
    ''' Refreshes the count label. While listening it also logs the change through AppendOutput,
    ''' swaps the animation image and plays the blip sound.
    ''' </summary>
    Private Sub UpdateConnectionCountLabel()
        Try
            ConnectionCountLabel.Text = String.Format("{0} Connections", _Connections.Count)
            ' The tray text "Listen stop" serves as the stopped flag, so the count update run
            ' while stopping shows no animation or sound.
            If NotifIco.Text = "Listen stop" Then
                AnimPic.Visible = False
            Else
                If _Connections.Count = 0 Then
                    AppendOutput("Disconnect")
                    AnimPic.Image = My.Resources.im2
                Else
                    AppendOutput("Connected")
                    AnimPic.Image = My.Resources.im1

                End If
                ' The sound file lives in the rotations folder next to the executable.
                My.Computer.Audio.Play(RepDir & "rotations\blip.wav")
            End If

        Catch ex As Exception
            AlertERROR("UpdateConnectionCountLabel", ex.Message & " -- " & ex.GetType.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Dispatches one received message on its ten-character prefix: two prefixes store a value in a
    ''' file, one opens a place file and one runs a navigation command. Any other prefix is ignored.
    ''' </summary>
    Private Sub AppendOutput(ByVal message As String)
        ' Messages shorter than ten characters make Substring throw, and the empty Catch drops
        ' them silently. The status text "Connected" (nine characters) therefore has no effect,
        ' while "Disconnect" (ten) simply matches no Case.
        Try
            'Test alert receive for identifié command
            Select Case message.Substring(0, 10)
                Case "VDGEARTHx_"
                    Dim CMD_Value As String
                    CMD_Value = message
                    CMD_Value = Replace(CMD_Value, "VDGEARTHx_", "")
                    ' Every dot is removed, not only a trailing one. For example, "VDGEARTHx_1.5"
                    ' becomes "15".
                    CMD_Value = Replace(CMD_Value, ".", "")

                    ' The file is overwritten on each message, so it always holds only the latest
                    ' value.
                    Dim ObjCmd = New StreamWriter(RepDir & "rotations\ccmd_val.txt")
                    ObjCmd.Write(CMD_Value)
                    ObjCmd.Close()

                    SortieCMD_Lbl.Text = "Value Left/Right: " & CMD_Value

                Case "VAREARTHx_"
                    Dim CMD_Val As String
                    CMD_Val = message
                    CMD_Val = Replace(CMD_Val, "VAREARTHx_", "")
                    CMD_Val = Replace(CMD_Val, ".", "")

                    Dim ObjCmd = New StreamWriter(RepDir & "rotations\xcmd_val.txt")
                    ObjCmd.Write(CMD_Val)
                    ObjCmd.Close()

                    SortieCMD_Lbl.Text = "Value Back/Forward: " & CMD_Val

                Case "KMLFILESx_"
                    Dim MessageAffiche As String
                    MessageAffiche = message
                    MessageAffiche = Replace(MessageAffiche, "KMLFILESx_", "")
                    MessageAffiche = Replace(MessageAffiche, ".", "")
                    SortieCMD_Lbl.Text = "Place " & MessageAffiche
                    ' The name reaches here with every dot removed, so it cannot carry its own
                    ' extension and ".kmz" is always appended.
                    KMLFILESx_Recept(MessageAffiche)

                Case "GGEARTHxx_"
                    Dim MessageAffiche As String
                    MessageAffiche = message
                    MessageAffiche = Replace(MessageAffiche, "GGEARTHxx_", "")
                    MessageAffiche = Replace(MessageAffiche, ".", "")
                    SortieCMD_Lbl.Text = MessageAffiche
                    GGEARTHxx_Recept(MessageAffiche)


            End Select
        Catch ex As Exception

        End Try
    End Sub

    Private Sub KMLFILESx_Recept(ByVal MessageRecept As String)
        ' Process.Start opens the file with whatever application is associated with .kmz.
        Process.Start(RepDir & "kmlfiles\" & MessageRecept & ".kmz")
    End Sub

    ''' <summary>
    ''' Maps each command word to a helper folder, a command file, a key helper executable and a
    ''' numeric key code, then hands them to one of the SendTouch helpers. Words that match no
    ''' branch do nothing.
    ''' </summary>
    Private Sub GGEARTHxx_Recept(ByVal MessageRecept As String)
        ' Reception/Alerte commande

        If MessageRecept = "ResetValueMove" Then

            ' Writes "1000" to both value files, the same files the VDGEARTHx_ and VAREARTHx_
            ' messages write.
            Dim ObjCmd = New StreamWriter(RepDir & "rotations\ccmd_val.txt")
            ObjCmd.Write("1000")
            ObjCmd.Close()

            Dim ObjCmd_b = New StreamWriter(RepDir & "rotations\xcmd_val.txt")
            ObjCmd_b.Write("1000")
            ObjCmd_b.Close()

        ElseIf MessageRecept = "Avancer" Then

            ' The three fields must be set before the helper call, because the helper builds its
            ' paths from them.
            Rep_CMD = "rotations"
            Fil_CMD = "xcmd_cmd.txt"
            Start_CMD = "xcmd.exe"
            ' The codes follow the same numbering the inline comments below name, such as 32 for
            ' space and 33/34 for Page Up/Page Down.
            Call SendTouchAppuie("38")

        ElseIf MessageRecept = "Reculer" Then

            Rep_CMD = "rotations"
            Fil_CMD = "xcmd_cmd.txt"
            Start_CMD = "xcmd.exe"
            Call SendTouchAppuie("40")

        ElseIf MessageRecept = "Gauche" Then

            Rep_CMD = "rotations"
            Fil_CMD = "ccmd_cmd.txt"
            Start_CMD = "ccmd.exe"
            Call SendTouchAppuie("37")

        ElseIf MessageRecept = "Droite" Then

            Rep_CMD = "rotations"
            Fil_CMD = "ccmd_cmd.txt"
            Start_CMD = "ccmd.exe"
            Call SendTouchAppuie("39")

        ElseIf MessageRecept = "Haut" Then

            Rep_CMD = "rotations"
            Fil_CMD = "zcmd_cmd.txt"
            Start_CMD = "zcmd.exe"
            ' The Shift variant also starts shift.exe before the key helper.
            Call SendTouchShift("87")

        ElseIf MessageRecept = "Bas" Then

            Rep_CMD = "rotations"
            Fil_CMD = "zcmd_cmd.txt"
            Start_CMD = "zcmd.exe"
            Call SendTouchShift("83")

        ElseIf MessageRecept = "HautP" Then

            Rep_CMD = "rotations"
            Fil_CMD = "zcmd_cmd.txt"
            Start_CMD = "zcmd.exe"
            ' The CTRL variant also starts control.exe before the key helper.
            Call SendTouchCTRL("38")

        ElseIf MessageRecept = "BasP" Then

            Rep_CMD = "rotations"
            Fil_CMD = "zcmd_cmd.txt"
            Start_CMD = "zcmd.exe"
            Call SendTouchCTRL("40")

        ElseIf MessageRecept = "Stop" Then

            Rep_CMD = "rotations"
            Fil_CMD = "zcmd_cmd.txt"
            Start_CMD = "zcmd.exe"
            ' Touche ESPACE
            Call SendTouchAppuie("32")

        ElseIf MessageRecept = "TournerG" Then

            Rep_CMD = "rotations"
            Fil_CMD = "zcmd_cmd.txt"
            Start_CMD = "zcmd.exe"
            ' Touche CTRL + FLECHE GAUCHE
            Call SendTouchCTRL("37")

        ElseIf MessageRecept = "TournerD" Then

            Rep_CMD = "rotations"
            Fil_CMD = "zcmd_cmd.txt"
            Start_CMD = "zcmd.exe"
            ' Touche CTRL + FLECHE DROITE
            Call SendTouchCTRL("39")

        ElseIf MessageRecept = "ZoomOut" Then

            Rep_CMD = "rotations"
            Fil_CMD = "ycmd_cmd.txt"
            Start_CMD = "ycmd.exe"
            ' Touche PAGE BAS
            Call SendTouchAppuie("34")

        ElseIf MessageRecept = "ZoomIn" Then

            Rep_CMD = "rotations"
            Fil_CMD = "ycmd_cmd.txt"
            Start_CMD = "ycmd.exe"
            ' Touche PAGE HAUT
            Call SendTouchAppuie("33")


        ElseIf MessageRecept = "North" Then

            Rep_CMD = "rotations"
            Fil_CMD = "xcmd_cmd.txt"
            Start_CMD = "xcmd.exe"
            ' Touche N
            Call SendTouchAppuie("78")


        ElseIf MessageRecept = "AvancerSTRV" Then

            Rep_CMD = "rotations"
            Fil_CMD = "xcmd_cmd.txt"
            Start_CMD = "xcmd.exe"
            Call SendTouchAppuie("33")

        ElseIf MessageRecept = "ReculerSTRV" Then

            Rep_CMD = "rotations"
            Fil_CMD = "xcmd_cmd.txt"
            Start_CMD = "xcmd.exe"
            Call SendTouchAppuie("34")

        ElseIf MessageRecept = "TournerGSTRV" Then

            Rep_CMD = "rotations"
            Fil_CMD = "zcmd_cmd.txt"
            Start_CMD = "zcmd.exe"
            Call SendTouchAppuie("37")

        ElseIf MessageRecept = "TournerDSTRV" Then

            Rep_CMD = "rotations"
            Fil_CMD = "zcmd_cmd.txt"
            Start_CMD = "zcmd.exe"
            Call SendTouchAppuie("39")

        ElseIf MessageRecept = "HautSTRV" Then

            Rep_CMD = "rotations"
            Fil_CMD = "zcmd_cmd.txt"
            Start_CMD = "zcmd.exe"
            Call SendTouchCTRL("38")

        ElseIf MessageRecept = "BasSTRV" Then

            Rep_CMD = "rotations"
            Fil_CMD = "zcmd_cmd.txt"
            Start_CMD = "zcmd.exe"
            Call SendTouchCTRL("40")

        End If

    End Sub

    ''' <summary>
    ''' Writes the key code into the command file and then starts the key helper. The file must be
    ''' closed before the helper starts so the helper can read the full code.
    ''' </summary>
    Private Sub SendTouchAppuie(ByVal ValCommande As String)
        Try
            Dim ObjFil_Sendcmd = New StreamWriter(RepDir & Rep_CMD & "\" & Fil_CMD)
            ObjFil_Sendcmd.Write(ValCommande)
            ObjFil_Sendcmd.Close()
            ' Process.Start does not wait, so the key helper runs independently of this form.
            Process.Start(RepDir & Rep_CMD & "\" & Start_CMD)
        Catch ex As Exception
            AlertERROR("SendTouchAppuie", ex.Message & " -- " & ex.GetType.ToString)
        End Try
    End Sub

    Private Sub SendTouchCTRL(ByVal ValCommande As String)
        Try
            Dim ObjFil_Sendcmd = New StreamWriter(RepDir & Rep_CMD & "\" & Fil_CMD)
            ObjFil_Sendcmd.Write(ValCommande)
            ObjFil_Sendcmd.Close()
            ' control.exe is started just before the key helper, and neither start is waited on.
            Process.Start(RepDir & Rep_CMD & "\control.exe")
            Process.Start(RepDir & Rep_CMD & "\" & Start_CMD)
        Catch ex As Exception
            AlertERROR("SendTouchCTRL", ex.Message & " -- " & ex.GetType.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Same sequence as SendTouchCTRL, with shift.exe started ahead of the key helper.
    ''' </summary>
    Private Sub SendTouchShift(ByVal ValCommande As String)
        Try
            Dim ObjFil_Sendcmd = New StreamWriter(RepDir & Rep_CMD & "\" & Fil_CMD)
            ObjFil_Sendcmd.Write(ValCommande)
            ObjFil_Sendcmd.Close()
            Process.Start(RepDir & Rep_CMD & "\shift.exe")
            Process.Start(RepDir & Rep_CMD & "\" & Start_CMD)
        Catch ex As Exception
            AlertERROR("SendTouchShift", ex.Message & " -- " & ex.GetType.ToString)
        End Try
    End Sub

#Region "VERIFY UPDATE AUTO"
    ''' <summary>
    ''' Startup check with no "No update" message. It deletes any old temp copy, downloads the
    ''' version file, and prompts only when the number differs.
    ''' </summary>
    Private Sub UpdateVerif()
        ' Deleting the old copy first means a failed download cannot leave stale content to be
        ' read.
        If System.IO.File.Exists(FolderTemp & "\" & NameFihUpdtSave) Then
            Kill(FolderTemp & "\" & NameFihUpdtSave)
        End If

        Try
            'Clique pour télechargé check update form web adress

            My.Computer.Network.DownloadFile(AdressFihUpdt,
                                             FolderTemp & "\" & NameFihUpdtSave)

            ' The file is read with the system default encoding, and its whole content is taken as
            ' the version text.
            Dim objreader As New System.IO.StreamReader(FolderTemp & "\" & NameFihUpdtSave, System.Text.Encoding.Default)
            Dim TxtUpdateWeb As String = objreader.ReadToEnd
            objreader.Close()
            ' A download containing "8" becomes the number 8 here, while empty or non-numeric text
            ' throws InvalidCastException.
            VerifUpdateWeb = TxtUpdateWeb

            ' Any difference triggers the prompt, lower numbers as well as higher. For example, 8
            ' compared with "7" prompts, and 7 does not.
            If Not VerifUpdateWeb = VersionUpdt Then

                Call AnnonceUpdate()

            End If

        Catch wb As Exception When TypeOf wb Is WebException OrElse TypeOf wb Is InvalidCastException
            ' An empty temp file is created when offline or when the content is unreadable; the
            ' next check deletes it again before downloading.
            File.Create(FolderTemp & "\" & NameFihUpdtSave).Close()

            MessageBox.Show(messageUPDTerror, messageVerifUpdt, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ''' <summary>
    ''' Manual version of UpdateVerif, run from both update menu items; it also confirms when the
    ''' version matches.
    ''' </summary>
    Private Sub UpdateVerifClik()

        If File.Exists(FolderTemp & "\" & NameFihUpdtSave) Then
            File.Delete(FolderTemp & "\" & NameFihUpdtSave)
        End If

        Try
            'Clique pour télechargé check update form web adress

            My.Computer.Network.DownloadFile(AdressFihUpdt,
                                             FolderTemp & "\" & NameFihUpdtSave)

            Dim objreader As New StreamReader(FolderTemp & "\" & NameFihUpdtSave, System.Text.Encoding.Default)
            Dim TxtUpdateWeb As String = objreader.ReadToEnd
            objreader.Close()
            VerifUpdateWeb = TxtUpdateWeb


            ' Equal numbers, for example 7 against "7", show "No update".
            If Not VerifUpdateWeb = VersionUpdt Then

                Call AnnonceUpdate()

            Else

                MessageBox.Show(messageUPDT, messageVerifUpdt, MessageBoxButtons.OK, MessageBoxIcon.Information)

            End If

        Catch wb As Exception When TypeOf wb Is WebException OrElse TypeOf wb Is InvalidCastException
            File.Create(FolderTemp & "\" & NameFihUpdtSave).Close()

            MessageBox.Show(messageUPDTerror, messageVerifUpdt, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub


    ''' <summary>
    ''' Asks the user whether to update. Yes opens the update page and then ends the whole
    ''' application at once; No returns normally.
    ''' </summary>
    Private Sub AnnonceUpdate()
        Dim Result As DialogResult

        Result = MessageBox.Show(message, caption, MessageBoxButtons.YesNo, MessageBoxIcon.Question)

        Try
            If Result = DialogResult.Yes Then
                ' End terminates the process immediately, without the normal form-closing events.
                Process.Start(SiteUpdt)
                End
            End If
        Catch ex As Exception

            AlertERROR("AnnonceUpdate", ex.Message & " -- " & ex.GetType.ToString)

        End Try
    End Sub

#End Region


    Private Sub Visible_Mnu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Visible_Mnu.Click
        Me.WindowState = FormWindowState.Normal
        Me.ShowInTaskbar = True
    End Sub

    Private Sub Hide_Mnu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Hide_Mnu.Click
        Me.WindowState = FormWindowState.Minimized
        Me.ShowInTaskbar = False
    End Sub

    Private Sub VerifyUpdate_Mnu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VerifyUpdate_Mnu.Click, UPDTverify_Mnu.Click
        Call UpdateVerifClik()
    End Sub

    Private Sub Minimize_Mnu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Minimize_Mnu.Click, Min_Mnu.Click
        Me.WindowState = FormWindowState.Minimized
        Me.ShowInTaskbar = False
    End Sub

    Private Sub SelectSoftVers_Mnu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectSoftVers_Mnu.Click
        Me.Opacity = 0
        SelectSoftStart_Frm.Show()
    End Sub

    Private Sub Exit_Mnu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Exit_Mnu.Click, Quit_Mnu.Click
        End
    End Sub


#Region "Error return"

    ''' <summary>
    ''' Appends a labelled block to errorFile.log next to the executable, then shows a modal notice.
    ''' The log is opened outside any Try, so a failure to write it propagates to the caller. Every
    ''' handler in this form passes its own name as numERROR.
    ''' </summary>
    Public Function AlertERROR(ByVal numERROR As String, ByVal NotifERROR As String) As String

        Dim Retour_Txt = "ControlGearth has encountered a problem! A report was created." & vbCrLf & vbCrLf & "The program will continue. Disconnect App Mobile and Reconnect. Sorry."

        Dim File As StreamWriter
        ' AppendText creates the log file if it does not exist and otherwise appends to the end.
        File = System.IO.File.AppendText(RepDir & "errorFile.log")
        File.Write("----------------------------------------------------------------------------------")
        File.WriteLine()

        'Write Date appciation
        File.Write("Date: [ " & DateTime.Now & " ] | ControlGearth - Main_Frm")
        File.WriteLine()

        File.Write("Error section [ " & numERROR & " ]")
        File.WriteLine()
        File.Write("Error message:" & vbNewLine & NotifERROR)
        File.WriteLine()

        File.Write("----------------------------------------------------------------------------------")
        File.WriteLine()
        'Fermer le fichier
        File.Close()
        MessageBox.Show(Retour_Txt, "ControlGearth - Error -", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        ' Returns the section name unchanged; the callers in this form ignore the result.
        Return numERROR
    End Function

#End Region

End Class
