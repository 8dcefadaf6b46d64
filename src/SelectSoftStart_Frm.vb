''' <summary>
''' Lets the user choose which desktop edition the rotation handlers target. Each button writes one
''' edition name into the same six files under the rotations folder beside the executable, then
''' confirms and closes the form. Closing restores the main form's opacity, and the link opens the
''' download page and then ends the application.
''' </summary>
Public Class SelectSoftStart_Frm

    ''' <summary>
    ''' The trailing backslash lets relative paths such as "rotations\ccmd_hdl.txt" be appended
    ''' directly.
    ''' </summary>
    Dim RepDir As String = Application.StartupPath + "\"
    Dim FinOP As String = "Ok"

    Private Sub SelectSoftStart_Frm_Closed(sender As Object, e As EventArgs) Handles Me.Closed
        ' Closed runs however the form is shut, so the main form is restored on every path.
        Main_Frm.Opacity = 100
    End Sub

    Private Sub SelectVers_Lamb_Btn_Click(sender As Object, e As EventArgs) Handles SelectVers_Lamb_Btn.Click
        Try
            ' A StreamWriter given only a path creates or truncates the file, so each file ends up
            ' holding just the edition name with no newline. If the rotations folder is missing,
            ' the exception goes to the catch, and any files written before the failure stay
            ' rewritten.
            Dim writer0 As New System.IO.StreamWriter(RepDir + "rotations\ccmd_hdl.txt")
            writer0.Write("Google Earth")
            writer0.Close()
            Dim writer1 As New System.IO.StreamWriter(RepDir + "rotations\control_hdl.txt")
            writer1.Write("Google Earth")
            writer1.Close()
            Dim writer2 As New System.IO.StreamWriter(RepDir + "rotations\shift_hdl.txt")
            writer2.Write("Google Earth")
            writer2.Close()
            Dim writer3 As New System.IO.StreamWriter(RepDir + "rotations\xcmd_hdl.txt")
            writer3.Write("Google Earth")
            writer3.Close()
            Dim writer4 As New System.IO.StreamWriter(RepDir + "rotations\ycmd_hdl.txt")
            writer4.Write("Google Earth")
            writer4.Close()
            Dim writer5 As New System.IO.StreamWriter(RepDir + "rotations\zcmd_hdl.txt")
            writer5.Write("Google Earth")
            writer5.Close()

            ' The confirmation appears only after all six writes succeed, and the form closes once
            ' it is dismissed.
            MessageBox.Show(FinOP, "ControlGearth", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Close()
        Catch ex As Exception
            Main_Frm.AlertERROR("SelectVers_Lamb_Btn_Click -- SelectSoftStart_Frm", ex.Message & " -- " & ex.GetType.ToString)
        End Try
    End Sub

    Private Sub SelectVers_Pro_Btn_Click(sender As Object, e As EventArgs) Handles SelectVers_Pro_Btn.Click
        Try
            ' These are the same six files as in the base-edition handler, so a handler file added
            ' to one list must be added to the other.
            Dim writer0 As New System.IO.StreamWriter(RepDir + "rotations\ccmd_hdl.txt")
            writer0.Write("Google Earth Pro")
            writer0.Close()
            Dim writer1 As New System.IO.StreamWriter(RepDir + "rotations\control_hdl.txt")
            writer1.Write("Google Earth Pro")
            writer1.Close()
            Dim writer2 As New System.IO.StreamWriter(RepDir + "rotations\shift_hdl.txt")
            writer2.Write("Google Earth Pro")
            writer2.Close()
            Dim writer3 As New System.IO.StreamWriter(RepDir + "rotations\xcmd_hdl.txt")
            writer3.Write("Google Earth Pro")
            writer3.Close()
            Dim writer4 As New System.IO.StreamWriter(RepDir + "rotations\ycmd_hdl.txt")
            writer4.Write("Google Earth Pro")
            writer4.Close()
            Dim writer5 As New System.IO.StreamWriter(RepDir + "rotations\zcmd_hdl.txt")
            writer5.Write("Google Earth Pro")
            writer5.Close()

            MessageBox.Show(FinOP, "ControlGearth", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Close()
        Catch ex As Exception
            Main_Frm.AlertERROR("SelectVers_Pro_Btn_Click -- SelectSoftStart_Frm", ex.Message & " -- " & ex.GetType.ToString)
        End Try
    End Sub

    Private Sub GoToDowload_Mnu_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles GoToDowload_Mnu.LinkClicked
        Try
            ' The shell opens the page in the default handler, and the End that follows stops the
            ' whole application at once.
            Process.Start("https://www.google.fr/intl/fr/earth/")
            End
        Catch ex As Exception
            Main_Frm.AlertERROR("GoToDowload_Mnu_LinkClicked -- SelectSoftStart_Frm", ex.Message & " -- " & ex.GetType.ToString)
        End Try
    End Sub
End Class
