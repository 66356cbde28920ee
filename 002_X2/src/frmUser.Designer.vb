<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUser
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmUser))
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.chkEvent = New System.Windows.Forms.CheckBox()
        Me.chkNetwork = New System.Windows.Forms.CheckBox()
        Me.chkScheduller = New System.Windows.Forms.CheckBox()
        Me.chkImmediate = New System.Windows.Forms.CheckBox()
        Me.chkUser = New System.Windows.Forms.CheckBox()
        Me.chkDocument = New System.Windows.Forms.CheckBox()
        Me.chkPartner = New System.Windows.Forms.CheckBox()
        Me.chkReceived = New System.Windows.Forms.CheckBox()
        Me.chkSent = New System.Windows.Forms.CheckBox()
        Me.chkOutbound = New System.Windows.Forms.CheckBox()
        Me.txtPassword = New System.Windows.Forms.TextBox()
        Me.txtUsername = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lvUser = New System.Windows.Forms.ListView()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'cmdSave
        '
        Me.cmdSave.BackColor = System.Drawing.Color.Silver
        Me.cmdSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSave.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSave.Image = CType(resources.GetObject("cmdSave.Image"), System.Drawing.Image)
        Me.cmdSave.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSave.Location = New System.Drawing.Point(244, 382)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Padding = New System.Windows.Forms.Padding(2, 0, 0, 0)
        Me.cmdSave.Size = New System.Drawing.Size(81, 26)
        Me.cmdSave.TabIndex = 12
        Me.cmdSave.Text = " Save"
        Me.cmdSave.UseVisualStyleBackColor = False
        '
        'cmdClose
        '
        Me.cmdClose.BackColor = System.Drawing.Color.Silver
        Me.cmdClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdClose.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdClose.Image = CType(resources.GetObject("cmdClose.Image"), System.Drawing.Image)
        Me.cmdClose.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdClose.Location = New System.Drawing.Point(333, 381)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Padding = New System.Windows.Forms.Padding(2, 0, 0, 0)
        Me.cmdClose.Size = New System.Drawing.Size(82, 27)
        Me.cmdClose.TabIndex = 13
        Me.cmdClose.Text = "  Close"
        Me.cmdClose.UseVisualStyleBackColor = False
        '
        'chkEvent
        '
        Me.chkEvent.AutoSize = True
        Me.chkEvent.BackColor = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.chkEvent.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkEvent.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkEvent.Location = New System.Drawing.Point(235, 323)
        Me.chkEvent.Name = "chkEvent"
        Me.chkEvent.Size = New System.Drawing.Size(126, 19)
        Me.chkEvent.TabIndex = 11
        Me.chkEvent.Text = "Event Management"
        Me.chkEvent.UseVisualStyleBackColor = False
        '
        'chkNetwork
        '
        Me.chkNetwork.AutoSize = True
        Me.chkNetwork.BackColor = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.chkNetwork.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkNetwork.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkNetwork.Location = New System.Drawing.Point(235, 300)
        Me.chkNetwork.Name = "chkNetwork"
        Me.chkNetwork.Size = New System.Drawing.Size(145, 19)
        Me.chkNetwork.TabIndex = 10
        Me.chkNetwork.Text = "Network Configuration"
        Me.chkNetwork.UseVisualStyleBackColor = False
        '
        'chkScheduller
        '
        Me.chkScheduller.AutoSize = True
        Me.chkScheduller.BackColor = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.chkScheduller.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkScheduller.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkScheduller.Location = New System.Drawing.Point(235, 277)
        Me.chkScheduller.Name = "chkScheduller"
        Me.chkScheduller.Size = New System.Drawing.Size(78, 19)
        Me.chkScheduller.TabIndex = 9
        Me.chkScheduller.Text = "Scheduller"
        Me.chkScheduller.UseVisualStyleBackColor = False
        '
        'chkImmediate
        '
        Me.chkImmediate.AutoSize = True
        Me.chkImmediate.BackColor = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.chkImmediate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkImmediate.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkImmediate.Location = New System.Drawing.Point(235, 254)
        Me.chkImmediate.Name = "chkImmediate"
        Me.chkImmediate.Size = New System.Drawing.Size(145, 19)
        Me.chkImmediate.TabIndex = 8
        Me.chkImmediate.Text = "Immediate Connection"
        Me.chkImmediate.UseVisualStyleBackColor = False
        '
        'chkUser
        '
        Me.chkUser.AutoSize = True
        Me.chkUser.BackColor = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.chkUser.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkUser.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkUser.Location = New System.Drawing.Point(235, 231)
        Me.chkUser.Name = "chkUser"
        Me.chkUser.Size = New System.Drawing.Size(120, 19)
        Me.chkUser.TabIndex = 7
        Me.chkUser.Text = "User Management"
        Me.chkUser.UseVisualStyleBackColor = False
        '
        'chkDocument
        '
        Me.chkDocument.AutoSize = True
        Me.chkDocument.BackColor = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.chkDocument.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkDocument.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDocument.Location = New System.Drawing.Point(235, 208)
        Me.chkDocument.Name = "chkDocument"
        Me.chkDocument.Size = New System.Drawing.Size(84, 19)
        Me.chkDocument.TabIndex = 6
        Me.chkDocument.Text = "Documents"
        Me.chkDocument.UseVisualStyleBackColor = False
        '
        'chkPartner
        '
        Me.chkPartner.AutoSize = True
        Me.chkPartner.BackColor = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.chkPartner.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkPartner.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPartner.Location = New System.Drawing.Point(235, 185)
        Me.chkPartner.Name = "chkPartner"
        Me.chkPartner.Size = New System.Drawing.Size(141, 19)
        Me.chkPartner.TabIndex = 5
        Me.chkPartner.Text = "Business Relationships"
        Me.chkPartner.UseVisualStyleBackColor = False
        '
        'chkReceived
        '
        Me.chkReceived.AutoSize = True
        Me.chkReceived.BackColor = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.chkReceived.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkReceived.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkReceived.Location = New System.Drawing.Point(235, 162)
        Me.chkReceived.Name = "chkReceived"
        Me.chkReceived.Size = New System.Drawing.Size(134, 19)
        Me.chkReceived.TabIndex = 4
        Me.chkReceived.Text = "Received Documents"
        Me.chkReceived.UseVisualStyleBackColor = False
        '
        'chkSent
        '
        Me.chkSent.AutoSize = True
        Me.chkSent.BackColor = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.chkSent.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkSent.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSent.Location = New System.Drawing.Point(235, 139)
        Me.chkSent.Name = "chkSent"
        Me.chkSent.Size = New System.Drawing.Size(110, 19)
        Me.chkSent.TabIndex = 3
        Me.chkSent.Text = "Sent Documents"
        Me.chkSent.UseVisualStyleBackColor = False
        '
        'chkOutbound
        '
        Me.chkOutbound.AutoSize = True
        Me.chkOutbound.BackColor = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.chkOutbound.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkOutbound.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkOutbound.Location = New System.Drawing.Point(235, 116)
        Me.chkOutbound.Name = "chkOutbound"
        Me.chkOutbound.Size = New System.Drawing.Size(142, 19)
        Me.chkOutbound.TabIndex = 2
        Me.chkOutbound.Text = "Outbound Documents"
        Me.chkOutbound.UseVisualStyleBackColor = False
        '
        'txtPassword
        '
        Me.txtPassword.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPassword.Location = New System.Drawing.Point(235, 86)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassword.Size = New System.Drawing.Size(159, 20)
        Me.txtPassword.TabIndex = 1
        '
        'txtUsername
        '
        Me.txtUsername.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUsername.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtUsername.Location = New System.Drawing.Point(235, 60)
        Me.txtUsername.Name = "txtUsername"
        Me.txtUsername.Size = New System.Drawing.Size(159, 20)
        Me.txtUsername.TabIndex = 0
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(169, 113)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(67, 15)
        Me.Label3.TabIndex = 43
        Me.Label3.Text = "User right  :"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(169, 86)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(66, 15)
        Me.Label2.TabIndex = 42
        Me.Label2.Text = "Password  :"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(169, 60)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(66, 15)
        Me.Label1.TabIndex = 41
        Me.Label1.Text = "Username :"
        '
        'lvUser
        '
        Me.lvUser.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lvUser.FullRowSelect = True
        Me.lvUser.GridLines = True
        Me.lvUser.LabelWrap = False
        Me.lvUser.Location = New System.Drawing.Point(16, 63)
        Me.lvUser.Name = "lvUser"
        Me.lvUser.Size = New System.Drawing.Size(132, 298)
        Me.lvUser.TabIndex = 56
        Me.lvUser.UseCompatibleStateImageBehavior = False
        Me.lvUser.View = System.Windows.Forms.View.List
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.FromArgb(CType(CType(53, Byte), Integer), CType(CType(53, Byte), Integer), CType(CType(53, Byte), Integer))
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Location = New System.Drawing.Point(13, 41)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(63, 13)
        Me.Label4.TabIndex = 57
        Me.Label4.Text = "List of users"
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label5.Location = New System.Drawing.Point(162, 3)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(274, 412)
        Me.Label5.TabIndex = 58
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.Label7.Location = New System.Drawing.Point(1, 28)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(157, 2)
        Me.Label7.TabIndex = 60
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.FromArgb(CType(CType(53, Byte), Integer), CType(CType(53, Byte), Integer), CType(CType(53, Byte), Integer))
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.White
        Me.Label6.Location = New System.Drawing.Point(-8, 4)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(146, 20)
        Me.Label6.TabIndex = 59
        Me.Label6.Text = "  User Management"
        '
        'frmUser
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(53, Byte), Integer), CType(CType(53, Byte), Integer), CType(CType(53, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(439, 418)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lvUser)
        Me.Controls.Add(Me.chkEvent)
        Me.Controls.Add(Me.chkNetwork)
        Me.Controls.Add(Me.chkScheduller)
        Me.Controls.Add(Me.chkImmediate)
        Me.Controls.Add(Me.chkUser)
        Me.Controls.Add(Me.chkDocument)
        Me.Controls.Add(Me.chkPartner)
        Me.Controls.Add(Me.chkReceived)
        Me.Controls.Add(Me.chkSent)
        Me.Controls.Add(Me.chkOutbound)
        Me.Controls.Add(Me.txtPassword)
        Me.Controls.Add(Me.txtUsername)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.Label5)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmUser"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "  User Management"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents chkEvent As System.Windows.Forms.CheckBox
    Friend WithEvents chkNetwork As System.Windows.Forms.CheckBox
    Friend WithEvents chkScheduller As System.Windows.Forms.CheckBox
    Friend WithEvents chkImmediate As System.Windows.Forms.CheckBox
    Friend WithEvents chkUser As System.Windows.Forms.CheckBox
    Friend WithEvents chkDocument As System.Windows.Forms.CheckBox
    Friend WithEvents chkPartner As System.Windows.Forms.CheckBox
    Friend WithEvents chkReceived As System.Windows.Forms.CheckBox
    Friend WithEvents chkSent As System.Windows.Forms.CheckBox
    Friend WithEvents chkOutbound As System.Windows.Forms.CheckBox
    Friend WithEvents txtPassword As System.Windows.Forms.TextBox
    Friend WithEvents txtUsername As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Private WithEvents lvUser As System.Windows.Forms.ListView
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
End Class
