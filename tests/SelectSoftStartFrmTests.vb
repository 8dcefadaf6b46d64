''' <summary>
''' On a first start, with the start file deleted by Run, the version dialog appears while the main
''' window stays fully transparent and the start file is written again; choosing Pro writes that
''' window title for all six helpers, shows one Ok box, closes the dialog and restores full opacity.
''' </summary>
Public Class SelectSoftStartFrmTests
    <Fact>
    Public Sub FirstStartAsksTheVersionAndProWritesItForEveryHelper()
        Run(Sub(main)
                Dim dialog As obnoNix.SelectSoftStart_Frm = obnoNix.My.Forms.SelectSoftStart_Frm
                Assert.True(dialog.Visible)
                Assert.Equal(0.0, main.Opacity)
                Assert.True(File.Exists(Folder & "start"))
                dialog.SelectVers_Pro_Btn.PerformClick()
                For Each helper As String In {"ccmd", "control", "shift", "xcmd", "ycmd", "zcmd"}
                    Assert.Equal("Google Earth Pro", File.ReadAllText(Folder & "rotations/" & helper & "_hdl.txt"))
                Next
                Assert.Equal({"Ok"}, Boxes)
                Assert.True(dialog.IsDisposed)
                Assert.Equal(1.0, main.Opacity)
            End Sub, firstStart:=True)
    End Sub
End Class
