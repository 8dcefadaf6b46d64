Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection

Public Class MainFrmTests
    <Fact>
    Public Sub StartShowsTheAddressTheSavedPortAndNoConnection()
        Run(Sub(main)
                ' Only the host's IPv4 addresses count, and the label may show any of them, so a
                ' machine with several interfaces passes whichever one the program picks.
                Dim addresses = Dns.GetHostAddresses(Dns.GetHostName()).Where(Function(ip) ip.AddressFamily = AddressFamily.InterNetwork)
                Assert.Contains(main.IPsorti_Lbl.Text, addresses.Select(Function(ip) ip.ToString()))
                ' The port box must show the saved savServiceUse setting as text, so this holds
                ' whatever port that setting currently holds.
                Assert.Equal(obnoNix.My.Settings.savServiceUse, main.PortTextBox.Text)
                Assert.Equal("0 Connections", main.ConnectionCountLabel.Text)
                ' The update check found version 7: nothing to say
                Assert.Empty(Boxes)
            End Sub)
    End Sub

    <Fact>
    Public Sub PortInRangeIsShownAtTheNextStartAndAnyOtherIsRefused()
        Run(Sub(main)
                main.PortTextBox.Text = "2000"
                main.ValidateChildren()
                ' 70000 lies above 65535, so validating it shows the message; Boxes holding
                ' exactly that one text also proves that validating 2000 raised none.
                main.PortTextBox.Text = "70000"
                main.ValidateChildren()
                Assert.Equal({"Port number must be an integer between 1 and 65535."}, Boxes)
                main.Dispose()
                ' After the first window is disposed, My.Forms hands out a new one, so the 2000 it
                ' shows comes from the port kept across starts, not from the old text box.
                Dim nextStart As obnoNix.Main_Frm = obnoNix.My.Forms.Main_Frm
                nextStart.Show()
                Assert.Equal("2000", nextStart.PortTextBox.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub MinimizeTakesTheWindowOutOfTheTaskbarAndVisibleBringsItBack()
        ' Mono reports the state that X shows, which Xvfb without a window manager never changes;
        ' its field window_state keeps the state that the program set
        Dim state = Function(main As obnoNix.Main_Frm) GetType(Form).GetField("window_state", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(main)
        Run(Sub(main)
                ' Minimizing must both set the state and take the window out of the taskbar, and
                ' Visible_Mnu must undo both.
                main.Min_Mnu.PerformClick()
                Assert.Equal(FormWindowState.Minimized, state(main))
                Assert.False(main.ShowInTaskbar)
                main.Visible_Mnu.PerformClick()
                Assert.Equal(FormWindowState.Normal, state(main))
                Assert.True(main.ShowInTaskbar)
            End Sub)
    End Sub

    <Fact>
    Public Sub VerifyUpdateOffersTheUpdateOnlyForAnotherVersion()
        Run(Sub(main)
                Dim versionFile As String = Path.Combine(UpdateFolder, "updatControlGearth.ini")
                ' The file still says 7 here, so this first click gives "No update", the first of
                ' the three boxes expected in order below.
                main.UPDTverify_Mnu.PerformClick()
                File.WriteAllText(versionFile, "8")
                Try
                    main.VerifyUpdate_Mnu.PerformClick()
                    ' A page that holds no version number, such as a network's sign-in page
                    File.WriteAllText(versionFile, "<html>")
                    main.VerifyUpdate_Mnu.PerformClick()
                Finally
                    ' Restored in Finally, even if a click throws, so that later runs, whose
                    ' start-up check must find version 7 and show no box, are not left with 8 or
                    ' the page text.
                    File.WriteAllText(versionFile, "7")
                End Try
                Assert.Equal({"No update", "Update For ControlGearth available, download now ?",
                              "You are not connected to internet. Verify update is not possible."}, Boxes)
            End Sub)
    End Sub
End Class
