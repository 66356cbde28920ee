<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPartner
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPartner))
        Me.cmdClose = New System.Windows.Forms.Button
        Me.cmdDeleteP = New System.Windows.Forms.Button
        Me.cmdEditP = New System.Windows.Forms.Button
        Me.cmdAddP = New System.Windows.Forms.Button
        Me.lvPartner = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader8 = New System.Windows.Forms.ColumnHeader
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmdDeleteR = New System.Windows.Forms.Button
        Me.cmdEditR = New System.Windows.Forms.Button
        Me.cmdAddR = New System.Windows.Forms.Button
        Me.lvRelationship = New System.Windows.Forms.ListView
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader5 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader6 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader7 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'cmdClose
        '
        Me.cmdClose.BackColor = System.Drawing.Color.Silver
        Me.cmdClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdClose.Image = CType(resources.GetObject("cmdClose.Image"), System.Drawing.Image)
        Me.cmdClose.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdClose.Location = New System.Drawing.Point(438, 386)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Padding = New System.Windows.Forms.Padding(2, 0, 0, 0)
        Me.cmdClose.Size = New System.Drawing.Size(108, 29)
        Me.cmdClose.TabIndex = 6
        Me.cmdClose.Text = "Close"
        Me.cmdClose.UseVisualStyleBackColor = False
        '
        'cmdDeleteP
        '
        Me.cmdDeleteP.BackColor = System.Drawing.Color.Silver
        Me.cmdDeleteP.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdDeleteP.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDeleteP.Image = CType(resources.GetObject("cmdDeleteP.Image"), System.Drawing.Image)
        Me.cmdDeleteP.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdDeleteP.Location = New System.Drawing.Point(438, 125)
        Me.cmdDeleteP.Name = "cmdDeleteP"
        Me.cmdDeleteP.Padding = New System.Windows.Forms.Padding(2, 0, 0, 0)
        Me.cmdDeleteP.Size = New System.Drawing.Size(108, 29)
        Me.cmdDeleteP.TabIndex = 2
        Me.cmdDeleteP.Text = "Delete"
        Me.cmdDeleteP.UseVisualStyleBackColor = False
        '
        'cmdEditP
        '
        Me.cmdEditP.BackColor = System.Drawing.Color.Silver
        Me.cmdEditP.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdEditP.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdEditP.Image = CType(resources.GetObject("cmdEditP.Image"), System.Drawing.Image)
        Me.cmdEditP.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdEditP.Location = New System.Drawing.Point(438, 92)
        Me.cmdEditP.Name = "cmdEditP"
        Me.cmdEditP.Padding = New System.Windows.Forms.Padding(2, 0, 0, 0)
        Me.cmdEditP.Size = New System.Drawing.Size(108, 29)
        Me.cmdEditP.TabIndex = 1
        Me.cmdEditP.Text = "Edit"
        Me.cmdEditP.UseVisualStyleBackColor = False
        '
        'cmdAddP
        '
        Me.cmdAddP.BackColor = System.Drawing.Color.Silver
        Me.cmdAddP.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdAddP.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAddP.Image = CType(resources.GetObject("cmdAddP.Image"), System.Drawing.Image)
        Me.cmdAddP.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdAddP.Location = New System.Drawing.Point(438, 59)
        Me.cmdAddP.Name = "cmdAddP"
        Me.cmdAddP.Padding = New System.Windows.Forms.Padding(2, 0, 0, 0)
        Me.cmdAddP.Size = New System.Drawing.Size(108, 29)
        Me.cmdAddP.TabIndex = 0
        Me.cmdAddP.Text = "Add"
        Me.cmdAddP.UseVisualStyleBackColor = False
        '
        'lvPartner
        '
        Me.lvPartner.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lvPartner.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader8})
        Me.lvPartner.FullRowSelect = True
        Me.lvPartner.GridLines = True
        Me.lvPartner.HideSelection = False
        Me.lvPartner.Location = New System.Drawing.Point(3, 59)
        Me.lvPartner.Name = "lvPartner"
        Me.lvPartner.Size = New System.Drawing.Size(414, 176)
        Me.lvPartner.TabIndex = 8
        Me.lvPartner.UseCompatibleStateImageBehavior = False
        Me.lvPartner.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Local Name"
        Me.ColumnHeader1.Width = 70
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "EDI Number"
        Me.ColumnHeader2.Width = 122
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Network"
        Me.ColumnHeader3.Width = 110
        '
        'ColumnHeader8
        '
        Me.ColumnHeader8.Text = "Certificate"
        Me.ColumnHeader8.Width = 120
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label1.Location = New System.Drawing.Point(5, 42)
        Me.Label1.Margin = New System.Windows.Forms.Padding(0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(149, 13)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = "Business Partner Details "
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdDeleteR
        '
        Me.cmdDeleteR.BackColor = System.Drawing.Color.Silver
        Me.cmdDeleteR.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdDeleteR.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDeleteR.Image = CType(resources.GetObject("cmdDeleteR.Image"), System.Drawing.Image)
        Me.cmdDeleteR.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdDeleteR.Location = New System.Drawing.Point(438, 324)
        Me.cmdDeleteR.Name = "cmdDeleteR"
        Me.cmdDeleteR.Padding = New System.Windows.Forms.Padding(2, 0, 0, 0)
        Me.cmdDeleteR.Size = New System.Drawing.Size(108, 29)
        Me.cmdDeleteR.TabIndex = 5
        Me.cmdDeleteR.Text = "   Delete"
        Me.cmdDeleteR.UseVisualStyleBackColor = False
        '
        'cmdEditR
        '
        Me.cmdEditR.BackColor = System.Drawing.Color.Silver
        Me.cmdEditR.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdEditR.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdEditR.Image = CType(resources.GetObject("cmdEditR.Image"), System.Drawing.Image)
        Me.cmdEditR.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdEditR.Location = New System.Drawing.Point(438, 291)
        Me.cmdEditR.Name = "cmdEditR"
        Me.cmdEditR.Padding = New System.Windows.Forms.Padding(2, 0, 0, 0)
        Me.cmdEditR.Size = New System.Drawing.Size(108, 29)
        Me.cmdEditR.TabIndex = 4
        Me.cmdEditR.Text = "Edit"
        Me.cmdEditR.UseVisualStyleBackColor = False
        '
        'cmdAddR
        '
        Me.cmdAddR.BackColor = System.Drawing.Color.Silver
        Me.cmdAddR.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdAddR.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAddR.Image = CType(resources.GetObject("cmdAddR.Image"), System.Drawing.Image)
        Me.cmdAddR.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdAddR.Location = New System.Drawing.Point(438, 258)
        Me.cmdAddR.Name = "cmdAddR"
        Me.cmdAddR.Padding = New System.Windows.Forms.Padding(2, 0, 0, 0)
        Me.cmdAddR.Size = New System.Drawing.Size(108, 29)
        Me.cmdAddR.TabIndex = 3
        Me.cmdAddR.Text = "Add"
        Me.cmdAddR.UseVisualStyleBackColor = False
        '
        'lvRelationship
        '
        Me.lvRelationship.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lvRelationship.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader4, Me.ColumnHeader5, Me.ColumnHeader6, Me.ColumnHeader7})
        Me.lvRelationship.FullRowSelect = True
        Me.lvRelationship.GridLines = True
        Me.lvRelationship.HideSelection = False
        Me.lvRelationship.Location = New System.Drawing.Point(3, 257)
        Me.lvRelationship.Name = "lvRelationship"
        Me.lvRelationship.Size = New System.Drawing.Size(414, 158)
        Me.lvRelationship.TabIndex = 13
        Me.lvRelationship.UseCompatibleStateImageBehavior = False
        Me.lvRelationship.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Document Name"
        Me.ColumnHeader4.Width = 113
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "APRF"
        Me.ColumnHeader5.Width = 97
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "Direction"
        Me.ColumnHeader6.Width = 110
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Text = "Status"
        Me.ColumnHeader7.Width = 86
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(3, 240)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(178, 13)
        Me.Label2.TabIndex = 17
        Me.Label2.Text = "Business Relationship Details "
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label3.Location = New System.Drawing.Point(3, 3)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(427, 421)
        Me.Label3.TabIndex = 18
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label4.Location = New System.Drawing.Point(5, 9)
        Me.Label4.Margin = New System.Windows.Forms.Padding(0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(233, 22)
        Me.Label4.TabIndex = 19
        Me.Label4.Text = "Business Relationships"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmPartner
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(53, Byte), Integer), CType(CType(53, Byte), Integer), CType(CType(53, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(562, 427)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cmdDeleteR)
        Me.Controls.Add(Me.cmdEditR)
        Me.Controls.Add(Me.cmdAddR)
        Me.Controls.Add(Me.lvRelationship)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmdDeleteP)
        Me.Controls.Add(Me.cmdEditP)
        Me.Controls.Add(Me.cmdAddP)
        Me.Controls.Add(Me.lvPartner)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.Label3)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPartner"
        Me.Opacity = 0.1
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Business Relationships"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents cmdDeleteP As System.Windows.Forms.Button
    Friend WithEvents cmdEditP As System.Windows.Forms.Button
    Friend WithEvents cmdAddP As System.Windows.Forms.Button
    Friend WithEvents lvPartner As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdDeleteR As System.Windows.Forms.Button
    Friend WithEvents cmdEditR As System.Windows.Forms.Button
    Friend WithEvents cmdAddR As System.Windows.Forms.Button
    Friend WithEvents lvRelationship As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ColumnHeader8 As System.Windows.Forms.ColumnHeader
End Class
