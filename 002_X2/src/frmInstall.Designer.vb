<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInstall
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmInstall))
        Me.cmdInstall = New System.Windows.Forms.Button
        Me.cmdInstallAll = New System.Windows.Forms.Button
        Me.cmdClose = New System.Windows.Forms.Button
        Me.lvDocument0 = New System.Windows.Forms.ListView
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.lvDocument1 = New System.Windows.Forms.ListBox
        Me.lvDocumentriyan = New System.Windows.Forms.ListView
        Me.Label15 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'cmdInstall
        '
        Me.cmdInstall.BackColor = System.Drawing.Color.Silver
        Me.cmdInstall.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdInstall.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdInstall.Image = CType(resources.GetObject("cmdInstall.Image"), System.Drawing.Image)
        Me.cmdInstall.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdInstall.Location = New System.Drawing.Point(210, 54)
        Me.cmdInstall.Name = "cmdInstall"
        Me.cmdInstall.Padding = New System.Windows.Forms.Padding(2, 0, 0, 0)
        Me.cmdInstall.Size = New System.Drawing.Size(99, 32)
        Me.cmdInstall.TabIndex = 2
        Me.cmdInstall.Text = "Install"
        Me.cmdInstall.UseVisualStyleBackColor = False
        '
        'cmdInstallAll
        '
        Me.cmdInstallAll.BackColor = System.Drawing.Color.Silver
        Me.cmdInstallAll.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdInstallAll.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdInstallAll.Image = CType(resources.GetObject("cmdInstallAll.Image"), System.Drawing.Image)
        Me.cmdInstallAll.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdInstallAll.Location = New System.Drawing.Point(210, 114)
        Me.cmdInstallAll.Name = "cmdInstallAll"
        Me.cmdInstallAll.Padding = New System.Windows.Forms.Padding(2, 0, 0, 0)
        Me.cmdInstallAll.Size = New System.Drawing.Size(99, 31)
        Me.cmdInstallAll.TabIndex = 3
        Me.cmdInstallAll.Text = "  Install All"
        Me.cmdInstallAll.UseVisualStyleBackColor = False
        '
        'cmdClose
        '
        Me.cmdClose.BackColor = System.Drawing.Color.Silver
        Me.cmdClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdClose.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdClose.Image = CType(resources.GetObject("cmdClose.Image"), System.Drawing.Image)
        Me.cmdClose.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdClose.Location = New System.Drawing.Point(428, 231)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Padding = New System.Windows.Forms.Padding(2, 0, 0, 0)
        Me.cmdClose.Size = New System.Drawing.Size(79, 31)
        Me.cmdClose.TabIndex = 5
        Me.cmdClose.Text = "  Close"
        Me.cmdClose.UseVisualStyleBackColor = False
        '
        'lvDocument0
        '
        Me.lvDocument0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lvDocument0.GridLines = True
        Me.lvDocument0.Location = New System.Drawing.Point(12, 54)
        Me.lvDocument0.Name = "lvDocument0"
        Me.lvDocument0.Size = New System.Drawing.Size(192, 167)
        Me.lvDocument0.TabIndex = 0
        Me.lvDocument0.UseCompatibleStateImageBehavior = False
        Me.lvDocument0.View = System.Windows.Forms.View.List
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(12, 38)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(41, 13)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Source"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(312, 38)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(59, 13)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "Information"
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.Label5.Location = New System.Drawing.Point(3, 30)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(514, 236)
        Me.Label5.TabIndex = 60
        '
        'lvDocument1
        '
        Me.lvDocument1.FormattingEnabled = True
        Me.lvDocument1.Location = New System.Drawing.Point(315, 53)
        Me.lvDocument1.Name = "lvDocument1"
        Me.lvDocument1.Size = New System.Drawing.Size(192, 173)
        Me.lvDocument1.TabIndex = 61
        '
        'lvDocumentriyan
        '
        Me.lvDocumentriyan.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lvDocumentriyan.GridLines = True
        Me.lvDocumentriyan.Location = New System.Drawing.Point(315, 54)
        Me.lvDocumentriyan.Name = "lvDocumentriyan"
        Me.lvDocumentriyan.Size = New System.Drawing.Size(192, 167)
        Me.lvDocumentriyan.TabIndex = 0
        Me.lvDocumentriyan.UseCompatibleStateImageBehavior = False
        Me.lvDocumentriyan.View = System.Windows.Forms.View.List
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.BackColor = System.Drawing.Color.FromArgb(CType(CType(53, Byte), Integer), CType(CType(53, Byte), Integer), CType(CType(53, Byte), Integer))
        Me.Label15.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.White
        Me.Label15.Location = New System.Drawing.Point(1, 4)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(164, 20)
        Me.Label15.TabIndex = 62
        Me.Label15.Text = "Install EDI Documents"
        '
        'frmInstall
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(53, Byte), Integer), CType(CType(53, Byte), Integer), CType(CType(53, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(520, 269)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.lvDocument1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lvDocument0)
        Me.Controls.Add(Me.lvDocumentriyan)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdInstallAll)
        Me.Controls.Add(Me.cmdInstall)
        Me.Controls.Add(Me.Label5)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmInstall"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Install Documents"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdInstall As System.Windows.Forms.Button
    Friend WithEvents cmdInstallAll As System.Windows.Forms.Button
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents lvDocument0 As System.Windows.Forms.ListView
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lvDocument1 As System.Windows.Forms.ListBox
    Friend WithEvents lvDocumentriyan As System.Windows.Forms.ListView
    Friend WithEvents Label15 As System.Windows.Forms.Label
End Class
