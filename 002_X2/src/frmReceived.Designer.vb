<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmReceived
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmReceived))
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.cmdDelete = New System.Windows.Forms.Button()
        Me.cmdTranslate = New System.Windows.Forms.Button()
        Me.cmdInformation = New System.Windows.Forms.Button()
        Me.cmdReextract = New System.Windows.Forms.Button()
        Me.cmdView = New System.Windows.Forms.Button()
        Me.lvReceived = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader5 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader6 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader7 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'cmdClose
        '
        Me.cmdClose.BackColor = System.Drawing.Color.Silver
        Me.cmdClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdClose.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdClose.Image = CType(resources.GetObject("cmdClose.Image"), System.Drawing.Image)
        Me.cmdClose.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdClose.Location = New System.Drawing.Point(669, 302)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Padding = New System.Windows.Forms.Padding(2, 0, 0, 0)
        Me.cmdClose.Size = New System.Drawing.Size(126, 29)
        Me.cmdClose.TabIndex = 5
        Me.cmdClose.Text = "Close"
        Me.cmdClose.UseVisualStyleBackColor = False
        '
        'cmdDelete
        '
        Me.cmdDelete.BackColor = System.Drawing.Color.Silver
        Me.cmdDelete.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdDelete.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDelete.Image = CType(resources.GetObject("cmdDelete.Image"), System.Drawing.Image)
        Me.cmdDelete.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdDelete.Location = New System.Drawing.Point(669, 146)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.Padding = New System.Windows.Forms.Padding(2, 0, 0, 0)
        Me.cmdDelete.Size = New System.Drawing.Size(126, 29)
        Me.cmdDelete.TabIndex = 4
        Me.cmdDelete.Text = "Delete"
        Me.cmdDelete.UseVisualStyleBackColor = False
        '
        'cmdTranslate
        '
        Me.cmdTranslate.BackColor = System.Drawing.Color.Silver
        Me.cmdTranslate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdTranslate.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdTranslate.Image = CType(resources.GetObject("cmdTranslate.Image"), System.Drawing.Image)
        Me.cmdTranslate.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdTranslate.Location = New System.Drawing.Point(669, 117)
        Me.cmdTranslate.Name = "cmdTranslate"
        Me.cmdTranslate.Padding = New System.Windows.Forms.Padding(2, 0, 0, 0)
        Me.cmdTranslate.Size = New System.Drawing.Size(126, 29)
        Me.cmdTranslate.TabIndex = 3
        Me.cmdTranslate.Text = "  Translate"
        Me.cmdTranslate.UseVisualStyleBackColor = False
        '
        'cmdInformation
        '
        Me.cmdInformation.BackColor = System.Drawing.Color.Silver
        Me.cmdInformation.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdInformation.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdInformation.Image = CType(resources.GetObject("cmdInformation.Image"), System.Drawing.Image)
        Me.cmdInformation.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdInformation.Location = New System.Drawing.Point(669, 59)
        Me.cmdInformation.Name = "cmdInformation"
        Me.cmdInformation.Padding = New System.Windows.Forms.Padding(2, 0, 0, 0)
        Me.cmdInformation.Size = New System.Drawing.Size(126, 29)
        Me.cmdInformation.TabIndex = 1
        Me.cmdInformation.Text = "        Information"
        Me.cmdInformation.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdInformation.UseVisualStyleBackColor = False
        '
        'cmdReextract
        '
        Me.cmdReextract.BackColor = System.Drawing.Color.Silver
        Me.cmdReextract.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdReextract.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdReextract.Image = CType(resources.GetObject("cmdReextract.Image"), System.Drawing.Image)
        Me.cmdReextract.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdReextract.Location = New System.Drawing.Point(669, 88)
        Me.cmdReextract.Name = "cmdReextract"
        Me.cmdReextract.Padding = New System.Windows.Forms.Padding(2, 0, 0, 0)
        Me.cmdReextract.Size = New System.Drawing.Size(126, 29)
        Me.cmdReextract.TabIndex = 2
        Me.cmdReextract.Text = "  Reextract"
        Me.cmdReextract.UseVisualStyleBackColor = False
        '
        'cmdView
        '
        Me.cmdView.BackColor = System.Drawing.Color.Silver
        Me.cmdView.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdView.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdView.Image = CType(resources.GetObject("cmdView.Image"), System.Drawing.Image)
        Me.cmdView.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdView.Location = New System.Drawing.Point(669, 30)
        Me.cmdView.Name = "cmdView"
        Me.cmdView.Padding = New System.Windows.Forms.Padding(2, 0, 0, 0)
        Me.cmdView.Size = New System.Drawing.Size(126, 29)
        Me.cmdView.TabIndex = 0
        Me.cmdView.Text = "View"
        Me.cmdView.UseVisualStyleBackColor = False
        '
        'lvReceived
        '
        Me.lvReceived.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lvReceived.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4, Me.ColumnHeader5, Me.ColumnHeader6, Me.ColumnHeader7})
        Me.lvReceived.FullRowSelect = True
        Me.lvReceived.GridLines = True
        Me.lvReceived.LabelWrap = False
        Me.lvReceived.Location = New System.Drawing.Point(5, 30)
        Me.lvReceived.Name = "lvReceived"
        Me.lvReceived.Size = New System.Drawing.Size(651, 300)
        Me.lvReceived.TabIndex = 66
        Me.lvReceived.UseCompatibleStateImageBehavior = False
        Me.lvReceived.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Partner Name"
        Me.ColumnHeader1.Width = 100
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Document Name"
        Me.ColumnHeader2.Width = 135
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "APRF"
        Me.ColumnHeader3.Width = 70
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "SNRF"
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "Date"
        Me.ColumnHeader5.Width = 100
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "Time"
        Me.ColumnHeader6.Width = 100
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Text = "Status"
        Me.ColumnHeader7.Width = 85
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.Label12.Location = New System.Drawing.Point(6, 5)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(656, 326)
        Me.Label12.TabIndex = 67
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(7, 7)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(191, 22)
        Me.Label1.TabIndex = 68
        Me.Label1.Text = "Received Documents"
        '
        'frmReceived
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(53, Byte), Integer), CType(CType(53, Byte), Integer), CType(CType(53, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(802, 335)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lvReceived)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdDelete)
        Me.Controls.Add(Me.cmdTranslate)
        Me.Controls.Add(Me.cmdInformation)
        Me.Controls.Add(Me.cmdReextract)
        Me.Controls.Add(Me.cmdView)
        Me.Controls.Add(Me.Label12)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmReceived"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Received Documents"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents cmdDelete As System.Windows.Forms.Button
    Friend WithEvents cmdTranslate As System.Windows.Forms.Button
    Friend WithEvents cmdInformation As System.Windows.Forms.Button
    Friend WithEvents cmdReextract As System.Windows.Forms.Button
    Friend WithEvents cmdView As System.Windows.Forms.Button
    Private WithEvents lvReceived As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
