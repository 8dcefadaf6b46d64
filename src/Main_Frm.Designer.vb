<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Main_Frm
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Main_Frm))
        Me.SortieCMD_Lbl = New System.Windows.Forms.Label()
        Me.NotifIco = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.MenuICO = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.Visible_Mnu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.Hide_Mnu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.Menu_Main = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.Minimize_Mnu = New System.Windows.Forms.ToolStripMenuItem()
        Me.VerifyUpdate_Mnu = New System.Windows.Forms.ToolStripMenuItem()
        Me.Exit_Mnu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConnectionCountLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.StatS_Str = New System.Windows.Forms.StatusStrip()
        Me.TTpBox = New System.Windows.Forms.ToolTip(Me.components)
        Me.AnimPic = New System.Windows.Forms.PictureBox()
        Me.Main_Mnu = New System.Windows.Forms.MenuStrip()
        Me.MenuToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UPDTverify_Mnu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.Quit_Mnu = New System.Windows.Forms.ToolStripMenuItem()
        Me.Min_Mnu = New System.Windows.Forms.ToolStripMenuItem()
        Me.SelectSoftVers_Mnu = New System.Windows.Forms.ToolStripMenuItem()
        Me.PortTextBox = New System.Windows.Forms.TextBox()
        Me.Txt_1_Lbl = New System.Windows.Forms.Label()
        Me.START_STOP_Serv = New System.Windows.Forms.Button()
        Me.IPsorti_Lbl = New System.Windows.Forms.Label()
        Me.Txt_2_Lbl = New System.Windows.Forms.Label()
        Me.MenuICO.SuspendLayout()
        Me.Menu_Main.SuspendLayout()
        Me.StatS_Str.SuspendLayout()
        CType(Me.AnimPic, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Main_Mnu.SuspendLayout()
        Me.SuspendLayout()
        '
        'SortieCMD_Lbl
        '
        Me.SortieCMD_Lbl.BackColor = System.Drawing.Color.White
        Me.SortieCMD_Lbl.Font = New System.Drawing.Font("Lucida Console", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SortieCMD_Lbl.ForeColor = System.Drawing.Color.DarkOliveGreen
        Me.SortieCMD_Lbl.Location = New System.Drawing.Point(14, 283)
        Me.SortieCMD_Lbl.Name = "SortieCMD_Lbl"
        Me.SortieCMD_Lbl.Size = New System.Drawing.Size(232, 22)
        Me.SortieCMD_Lbl.TabIndex = 19
        Me.SortieCMD_Lbl.Text = "command"
        Me.SortieCMD_Lbl.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NotifIco
        '
        Me.NotifIco.ContextMenuStrip = Me.MenuICO
        Me.NotifIco.Icon = CType(resources.GetObject("NotifIco.Icon"), System.Drawing.Icon)
        Me.NotifIco.Text = "obnoNix"
        Me.NotifIco.Visible = True
        '
        'MenuICO
        '
        Me.MenuICO.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Visible_Mnu, Me.ToolStripSeparator1, Me.Hide_Mnu})
        Me.MenuICO.Name = "MenuICO"
        Me.MenuICO.Size = New System.Drawing.Size(109, 54)
        '
        'Visible_Mnu
        '
        Me.Visible_Mnu.Name = "Visible_Mnu"
        Me.Visible_Mnu.Size = New System.Drawing.Size(108, 22)
        Me.Visible_Mnu.Text = "Visible"
        Me.Visible_Mnu.ToolTipText = "Visible"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(105, 6)
        '
        'Hide_Mnu
        '
        Me.Hide_Mnu.Name = "Hide_Mnu"
        Me.Hide_Mnu.Size = New System.Drawing.Size(108, 22)
        Me.Hide_Mnu.Text = "Hide"
        Me.Hide_Mnu.ToolTipText = "Cacher"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(157, 6)
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(157, 6)
        '
        'Menu_Main
        '
        Me.Menu_Main.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.Menu_Main.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Minimize_Mnu, Me.ToolStripSeparator4, Me.VerifyUpdate_Mnu, Me.ToolStripSeparator2, Me.Exit_Mnu})
        Me.Menu_Main.Name = "Menu_Main"
        Me.Menu_Main.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.Menu_Main.Size = New System.Drawing.Size(161, 130)
        '
        'Minimize_Mnu
        '
        Me.Minimize_Mnu.Image = My.Resources.Resources.MinimizeSoft_a
        Me.Minimize_Mnu.Name = "Minimize_Mnu"
        Me.Minimize_Mnu.Size = New System.Drawing.Size(160, 38)
        Me.Minimize_Mnu.Text = "Minimize"
        Me.Minimize_Mnu.ToolTipText = "Minimiser"
        '
        'VerifyUpdate_Mnu
        '
        Me.VerifyUpdate_Mnu.Image = My.Resources.Resources.UpdateSoft_a
        Me.VerifyUpdate_Mnu.Name = "VerifyUpdate_Mnu"
        Me.VerifyUpdate_Mnu.Size = New System.Drawing.Size(160, 38)
        Me.VerifyUpdate_Mnu.Text = "Verify Update"
        Me.VerifyUpdate_Mnu.ToolTipText = "Vérifier les mises à jour"
        '
        'Exit_Mnu
        '
        Me.Exit_Mnu.Image = My.Resources.Resources.ExitSoft_a
        Me.Exit_Mnu.Name = "Exit_Mnu"
        Me.Exit_Mnu.Size = New System.Drawing.Size(160, 38)
        Me.Exit_Mnu.Text = "Exit"
        Me.Exit_Mnu.ToolTipText = "Quitter"
        '
        'ConnectionCountLabel
        '
        Me.ConnectionCountLabel.ForeColor = System.Drawing.Color.White
        Me.ConnectionCountLabel.Name = "ConnectionCountLabel"
        Me.ConnectionCountLabel.Size = New System.Drawing.Size(83, 17)
        Me.ConnectionCountLabel.Text = "0 Connections"
        '
        'StatS_Str
        '
        Me.StatS_Str.BackColor = System.Drawing.Color.DodgerBlue
        Me.StatS_Str.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConnectionCountLabel})
        Me.StatS_Str.Location = New System.Drawing.Point(0, 313)
        Me.StatS_Str.Name = "StatS_Str"
        Me.StatS_Str.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.StatS_Str.Size = New System.Drawing.Size(260, 22)
        Me.StatS_Str.SizingGrip = False
        Me.StatS_Str.TabIndex = 17
        Me.StatS_Str.Text = "StatusStrip1"
        '
        'AnimPic
        '
        Me.AnimPic.BackColor = System.Drawing.Color.Black
        Me.AnimPic.Image = My.Resources.Resources.im2
        Me.AnimPic.Location = New System.Drawing.Point(174, 200)
        Me.AnimPic.Name = "AnimPic"
        Me.AnimPic.Size = New System.Drawing.Size(76, 71)
        Me.AnimPic.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.AnimPic.TabIndex = 15
        Me.AnimPic.TabStop = False
        Me.TTpBox.SetToolTip(Me.AnimPic, "Right click -- Clique droit")
        Me.AnimPic.Visible = False
        '
        'Main_Mnu
        '
        Me.Main_Mnu.BackColor = System.Drawing.Color.DodgerBlue
        Me.Main_Mnu.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.Main_Mnu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuToolStripMenuItem, Me.Min_Mnu, Me.SelectSoftVers_Mnu})
        Me.Main_Mnu.Location = New System.Drawing.Point(0, 0)
        Me.Main_Mnu.Name = "Main_Mnu"
        Me.Main_Mnu.Size = New System.Drawing.Size(260, 26)
        Me.Main_Mnu.TabIndex = 23
        Me.Main_Mnu.Text = "MenuStrip1"
        '
        'MenuToolStripMenuItem
        '
        Me.MenuToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.UPDTverify_Mnu, Me.ToolStripSeparator6, Me.Quit_Mnu})
        Me.MenuToolStripMenuItem.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MenuToolStripMenuItem.ForeColor = System.Drawing.Color.White
        Me.MenuToolStripMenuItem.Name = "MenuToolStripMenuItem"
        Me.MenuToolStripMenuItem.Size = New System.Drawing.Size(63, 22)
        Me.MenuToolStripMenuItem.Text = "Menu"
        '
        'UPDTverify_Mnu
        '
        Me.UPDTverify_Mnu.Font = New System.Drawing.Font("Arial Rounded MT Bold", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UPDTverify_Mnu.Image = My.Resources.Resources.UpdateSoft_b
        Me.UPDTverify_Mnu.Name = "UPDTverify_Mnu"
        Me.UPDTverify_Mnu.Size = New System.Drawing.Size(200, 38)
        Me.UPDTverify_Mnu.Text = "Verify Update"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(197, 6)
        '
        'Quit_Mnu
        '
        Me.Quit_Mnu.Font = New System.Drawing.Font("Arial Rounded MT Bold", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Quit_Mnu.Image = My.Resources.Resources.ExitSoft_b
        Me.Quit_Mnu.Name = "Quit_Mnu"
        Me.Quit_Mnu.Size = New System.Drawing.Size(200, 38)
        Me.Quit_Mnu.Text = "Exit"
        '
        'Min_Mnu
        '
        Me.Min_Mnu.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Min_Mnu.ForeColor = System.Drawing.Color.White
        Me.Min_Mnu.Name = "Min_Mnu"
        Me.Min_Mnu.Size = New System.Drawing.Size(92, 22)
        Me.Min_Mnu.Text = "Minimize"
        '
        'SelectSoftVers_Mnu
        '
        Me.SelectSoftVers_Mnu.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SelectSoftVers_Mnu.ForeColor = System.Drawing.Color.White
        Me.SelectSoftVers_Mnu.Name = "SelectSoftVers_Mnu"
        Me.SelectSoftVers_Mnu.Size = New System.Drawing.Size(70, 22)
        Me.SelectSoftVers_Mnu.Text = "Select"
        '
        'PortTextBox
        '
        Me.PortTextBox.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.PortTextBox.Font = New System.Drawing.Font("Arial Rounded MT Bold", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PortTextBox.ForeColor = System.Drawing.Color.DodgerBlue
        Me.PortTextBox.Location = New System.Drawing.Point(11, 151)
        Me.PortTextBox.Name = "PortTextBox"
        Me.PortTextBox.Size = New System.Drawing.Size(239, 32)
        Me.PortTextBox.TabIndex = 1
        Me.PortTextBox.Text = "1314"
        Me.PortTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Txt_1_Lbl
        '
        Me.Txt_1_Lbl.Font = New System.Drawing.Font("Arial Rounded MT Bold", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_1_Lbl.ForeColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(11, Byte), Integer))
        Me.Txt_1_Lbl.Location = New System.Drawing.Point(0, 126)
        Me.Txt_1_Lbl.Name = "Txt_1_Lbl"
        Me.Txt_1_Lbl.Size = New System.Drawing.Size(260, 22)
        Me.Txt_1_Lbl.TabIndex = 25
        Me.Txt_1_Lbl.Text = "SERVICE NUMBER"
        Me.Txt_1_Lbl.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'START_STOP_Serv
        '
        Me.START_STOP_Serv.BackColor = System.Drawing.Color.DeepSkyBlue
        Me.START_STOP_Serv.Cursor = System.Windows.Forms.Cursors.Hand
        Me.START_STOP_Serv.FlatAppearance.BorderSize = 0
        Me.START_STOP_Serv.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.START_STOP_Serv.Font = New System.Drawing.Font("Arial Rounded MT Bold", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.START_STOP_Serv.ForeColor = System.Drawing.Color.White
        Me.START_STOP_Serv.Location = New System.Drawing.Point(11, 200)
        Me.START_STOP_Serv.Name = "START_STOP_Serv"
        Me.START_STOP_Serv.Size = New System.Drawing.Size(239, 71)
        Me.START_STOP_Serv.TabIndex = 2
        Me.START_STOP_Serv.Text = "START"
        Me.START_STOP_Serv.UseVisualStyleBackColor = False
        '
        'IPsorti_Lbl
        '
        Me.IPsorti_Lbl.AutoSize = True
        Me.IPsorti_Lbl.Font = New System.Drawing.Font("Arial Rounded MT Bold", 26.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IPsorti_Lbl.ForeColor = System.Drawing.Color.DodgerBlue
        Me.IPsorti_Lbl.Location = New System.Drawing.Point(11, 67)
        Me.IPsorti_Lbl.Name = "IPsorti_Lbl"
        Me.IPsorti_Lbl.Size = New System.Drawing.Size(239, 40)
        Me.IPsorti_Lbl.TabIndex = 0
        Me.IPsorti_Lbl.Text = "192.168.1.37"
        Me.IPsorti_Lbl.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Txt_2_Lbl
        '
        Me.Txt_2_Lbl.Font = New System.Drawing.Font("Arial Rounded MT Bold", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_2_Lbl.ForeColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(11, Byte), Integer))
        Me.Txt_2_Lbl.Location = New System.Drawing.Point(0, 37)
        Me.Txt_2_Lbl.Name = "Txt_2_Lbl"
        Me.Txt_2_Lbl.Size = New System.Drawing.Size(260, 22)
        Me.Txt_2_Lbl.TabIndex = 28
        Me.Txt_2_Lbl.Text = "ADRESS IP LOCALHOST"
        Me.Txt_2_Lbl.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Main_Frm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(260, 335)
        Me.Controls.Add(Me.Txt_2_Lbl)
        Me.Controls.Add(Me.IPsorti_Lbl)
        Me.Controls.Add(Me.START_STOP_Serv)
        Me.Controls.Add(Me.Txt_1_Lbl)
        Me.Controls.Add(Me.PortTextBox)
        Me.Controls.Add(Me.SortieCMD_Lbl)
        Me.Controls.Add(Me.AnimPic)
        Me.Controls.Add(Me.StatS_Str)
        Me.Controls.Add(Me.Main_Mnu)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.Main_Mnu
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(276, 374)
        Me.MinimumSize = New System.Drawing.Size(276, 374)
        Me.Name = "Main_Frm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ControlGearth"
        Me.MenuICO.ResumeLayout(False)
        Me.Menu_Main.ResumeLayout(False)
        Me.StatS_Str.ResumeLayout(False)
        Me.StatS_Str.PerformLayout()
        CType(Me.AnimPic, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Main_Mnu.ResumeLayout(False)
        Me.Main_Mnu.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents SortieCMD_Lbl As Label
    Friend WithEvents AnimPic As PictureBox
    Friend WithEvents TTpBox As ToolTip
    Friend WithEvents NotifIco As NotifyIcon
    Friend WithEvents MenuICO As ContextMenuStrip
    Friend WithEvents Visible_Mnu As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents Hide_Mnu As ToolStripMenuItem
    Friend WithEvents Exit_Mnu As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents VerifyUpdate_Mnu As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As ToolStripSeparator
    Friend WithEvents Minimize_Mnu As ToolStripMenuItem
    Friend WithEvents Menu_Main As ContextMenuStrip
    Friend WithEvents ConnectionCountLabel As ToolStripStatusLabel
    Friend WithEvents StatS_Str As StatusStrip
    Friend WithEvents Main_Mnu As MenuStrip
    Friend WithEvents MenuToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents UPDTverify_Mnu As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As ToolStripSeparator
    Friend WithEvents Quit_Mnu As ToolStripMenuItem
    Friend WithEvents Min_Mnu As ToolStripMenuItem
    Friend WithEvents PortTextBox As TextBox
    Friend WithEvents Txt_1_Lbl As Label
    Friend WithEvents START_STOP_Serv As Button
    Friend WithEvents IPsorti_Lbl As Label
    Friend WithEvents Txt_2_Lbl As Label
    Friend WithEvents SelectSoftVers_Mnu As ToolStripMenuItem
End Class
