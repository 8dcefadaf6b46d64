<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SelectSoftStart_Frm
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SelectVers_Lamb_Btn = New System.Windows.Forms.Button()
        Me.SelectVers_Pro_Btn = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GoToDowload_Mnu = New System.Windows.Forms.LinkLabel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'SelectVers_Lamb_Btn
        '
        Me.SelectVers_Lamb_Btn.BackColor = System.Drawing.Color.DeepSkyBlue
        Me.SelectVers_Lamb_Btn.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SelectVers_Lamb_Btn.FlatAppearance.BorderSize = 0
        Me.SelectVers_Lamb_Btn.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.SelectVers_Lamb_Btn.Font = New System.Drawing.Font("Arial Rounded MT Bold", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SelectVers_Lamb_Btn.ForeColor = System.Drawing.Color.White
        Me.SelectVers_Lamb_Btn.Location = New System.Drawing.Point(3, 54)
        Me.SelectVers_Lamb_Btn.Name = "SelectVers_Lamb_Btn"
        Me.SelectVers_Lamb_Btn.Size = New System.Drawing.Size(258, 71)
        Me.SelectVers_Lamb_Btn.TabIndex = 3
        Me.SelectVers_Lamb_Btn.Text = "STANDARD VERSION"
        Me.SelectVers_Lamb_Btn.UseVisualStyleBackColor = False
        '
        'SelectVers_Pro_Btn
        '
        Me.SelectVers_Pro_Btn.BackColor = System.Drawing.Color.DeepSkyBlue
        Me.SelectVers_Pro_Btn.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SelectVers_Pro_Btn.FlatAppearance.BorderSize = 0
        Me.SelectVers_Pro_Btn.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.SelectVers_Pro_Btn.Font = New System.Drawing.Font("Arial Rounded MT Bold", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SelectVers_Pro_Btn.ForeColor = System.Drawing.Color.White
        Me.SelectVers_Pro_Btn.Location = New System.Drawing.Point(3, 131)
        Me.SelectVers_Pro_Btn.Name = "SelectVers_Pro_Btn"
        Me.SelectVers_Pro_Btn.Size = New System.Drawing.Size(258, 71)
        Me.SelectVers_Pro_Btn.TabIndex = 4
        Me.SelectVers_Pro_Btn.Text = "PRO  VERSION"
        Me.SelectVers_Pro_Btn.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial Unicode MS", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.DodgerBlue
        Me.Label1.Location = New System.Drawing.Point(7, 7)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(249, 21)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Select the version of Google Earth"
        '
        'GoToDowload_Mnu
        '
        Me.GoToDowload_Mnu.AutoSize = True
        Me.GoToDowload_Mnu.Font = New System.Drawing.Font("Arial Unicode MS", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GoToDowload_Mnu.LinkColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.GoToDowload_Mnu.Location = New System.Drawing.Point(216, 27)
        Me.GoToDowload_Mnu.Name = "GoToDowload_Mnu"
        Me.GoToDowload_Mnu.Size = New System.Drawing.Size(45, 21)
        Me.GoToDowload_Mnu.TabIndex = 6
        Me.GoToDowload_Mnu.TabStop = True
        Me.GoToDowload_Mnu.Text = "Here"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Arial Unicode MS", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.DodgerBlue
        Me.Label2.Location = New System.Drawing.Point(7, 27)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(218, 21)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "that is installed or download it "
        '
        'SelectSoftStart_Frm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(265, 206)
        Me.Controls.Add(Me.GoToDowload_Mnu)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.SelectVers_Pro_Btn)
        Me.Controls.Add(Me.SelectVers_Lamb_Btn)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "SelectSoftStart_Frm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents SelectVers_Lamb_Btn As Button
    Friend WithEvents SelectVers_Pro_Btn As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents GoToDowload_Mnu As LinkLabel
    Friend WithEvents Label2 As Label
End Class
