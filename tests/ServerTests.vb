Imports System.Net.Sockets

Public Class ServerTests
    <Fact>
    Public Sub StartCountsThePhonesThatComeAndGoAndStopClosesThem()
        Run(Sub(main)
                Dim first As TcpClient = Phone(main)
                Assert.Equal("STOP", main.START_STOP_Serv.Text)
                Assert.True(main.AnimPic.Visible)
                ' A second phone on the same port raises the count to 2; closing it must bring the
                ' count back to 1, which needs the server's read to end on the closed stream and
                ' drop that client.
                Dim second As New TcpClient("127.0.0.1", CInt(main.PortTextBox.Text))
                Assert.True(WaitFor(Function() main.ConnectionCountLabel.Text = "2 Connections"))
                second.Close()
                Assert.True(WaitFor(Function() main.ConnectionCountLabel.Text = "1 Connections"))
                ' Clicking STOP must close every remaining client, so the count drops to 0 and the
                ' button and animation return to their idle look.
                main.START_STOP_Serv.PerformClick()
                Assert.True(WaitFor(Function() main.ConnectionCountLabel.Text = "0 Connections"))
                Assert.Equal("START", main.START_STOP_Serv.Text)
                Assert.False(main.AnimPic.Visible)
                ' A read returning 0 bytes shows the server closed the first phone's socket; the
                ' 5-second timeout turns a socket left open into a failure instead of a hang.
                first.ReceiveTimeout = 5000
                Assert.Equal(0, first.GetStream.Read(New Byte(0) {}, 0, 1))
            End Sub)
    End Sub

    <Fact>
    Public Sub SpeedValuesAreWrittenForTheHelpersAndShown()
        Run(Sub(main)
                Dim phone As TcpClient = UI.Phone(main)
                ' Left/right speed lands in ccmd_val.txt and back/forward speed in xcmd_val.txt;
                ' ResetValueMove then sets both back to 1000.
                Send(main, phone, "VDGEARTHx_1500.", "Value Left/Right: 1500")
                Send(main, phone, "VAREARTHx_800.", "Value Back/Forward: 800")
                Assert.Equal("1500", File.ReadAllText(Folder & "rotations/ccmd_val.txt"))
                Assert.Equal("800", File.ReadAllText(Folder & "rotations/xcmd_val.txt"))
                Send(main, phone, "GGEARTHxx_ResetValueMove.", "ResetValueMove")
                Assert.Equal("1000", File.ReadAllText(Folder & "rotations/ccmd_val.txt"))
                Assert.Equal("1000", File.ReadAllText(Folder & "rotations/xcmd_val.txt"))
            End Sub)
    End Sub

    <Fact>
    Public Sub PlaceIsShown()
        Run(Sub(main) Send(main, Phone(main), "KMLFILESx_Paris.", "Place Paris"))
    End Sub

    <Fact>
    Public Sub MoveRunsTheHelpersWithTheKeyCodeForTheChosenWindow()
        Run(Sub(main)
                Dim rotations As String = Folder & "rotations/"
                Dim log As String = rotations & "keys.log"
                For Each helper As String In {"xcmd", "zcmd", "control"}
                    ' KeyHelper.exe, copied under each helper's name, appends to keys.log the
                    ' window title and key it would press instead of pressing it.
                    File.Copy(Folder & "KeyHelper.exe", rotations & helper & ".exe", True)
                    File.WriteAllText(rotations & helper & "_hdl.txt", "Google Earth Pro")
                Next
                ' The log is cleared so that the three lines awaited below come from this test
                ' only.
                File.Delete(log)
                Dim phone As TcpClient = UI.Phone(main)
                Send(main, phone, "GGEARTHxx_Avancer.", "Avancer")
                Assert.Equal("38", File.ReadAllText(rotations & "xcmd_cmd.txt"))
                Send(main, phone, "GGEARTHxx_TournerG.", "TournerG")
                Assert.Equal("37", File.ReadAllText(rotations & "zcmd_cmd.txt"))
                ' Only xcmd's line has to come first; zcmd's and control's are matched anywhere.
                ' StartsWith leaves room for a value that an xcmd_val.txt written by another test
                ' would append, while control's line must match exactly, with no key or value.
                Assert.True(WaitFor(Function() File.Exists(log) AndAlso File.ReadAllLines(log).Length = 3))
                Dim keys As String() = File.ReadAllLines(log)
                Assert.StartsWith("xcmd window ""Google Earth Pro"" key 38", keys(0))
                Assert.Contains("control window ""Google Earth Pro""", keys)
                Assert.Contains("zcmd window ""Google Earth Pro"" key 37", keys)
            End Sub)
    End Sub

    <Fact>
    Public Sub MissingHelperIsReportedAndTheProgramGoesOn()
        Run(Sub(main)
                ' Without ycmd.exe, ZoomIn fails: the single box and the errorFile.log entry under
                ' SendTouchAppuie report it, and the speed command sent afterwards still being
                ' shown proves the connection survives.
                File.Delete(Folder & "rotations/ycmd.exe")
                File.Delete(Folder & "errorFile.log")
                Dim phone As TcpClient = UI.Phone(main)
                Send(main, phone, "GGEARTHxx_ZoomIn.", "ZoomIn")
                Assert.StartsWith("ControlGearth has encountered a problem!", Boxes.Single())
                Assert.Contains("Error section [ SendTouchAppuie ]", File.ReadAllText(Folder & "errorFile.log"))
                Send(main, phone, "VDGEARTHx_900.", "Value Left/Right: 900")
            End Sub)
    End Sub
End Class
