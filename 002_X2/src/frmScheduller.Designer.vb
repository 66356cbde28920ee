<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmScheduller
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
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmScheduller))
		Me.lvEvent = New System.Windows.Forms.ListView()
		Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader()
		Me.cmdClose = New System.Windows.Forms.Button()
		Me.cmdRun = New System.Windows.Forms.Button()
		Me.Label3 = New System.Windows.Forms.Label()
		Me.Label1 = New System.Windows.Forms.Label()
		Me.SuspendLayout()
		'
		'lvEvent
		'
		Me.lvEvent.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lvEvent.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1})
		Me.lvEvent.FullRowSelect = True
		Me.lvEvent.GridLines = True
		Me.lvEvent.Location = New System.Drawing.Point(4, 29)
		Me.lvEvent.Name = "lvEvent"
		Me.lvEvent.Size = New System.Drawing.Size(140, 219)
		Me.lvEvent.TabIndex = 0
		Me.lvEvent.UseCompatibleStateImageBehavior = False
		Me.lvEvent.View = System.Windows.Forms.View.Details
		'
		'ColumnHeader1
		'
		Me.ColumnHeader1.Text = "List Of Events"
		Me.ColumnHeader1.Width = 120
		'
		'cmdClose
		'
		Me.cmdClose.BackColor = System.Drawing.Color.Silver
		Me.cmdClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.cmdClose.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdClose.Image = CType(resources.GetObject("cmdClose.Image"), System.Drawing.Image)
		Me.cmdClose.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.cmdClose.Location = New System.Drawing.Point(158, 62)
		Me.cmdClose.Name = "cmdClose"
		Me.cmdClose.Padding = New System.Windows.Forms.Padding(2, 0, 0, 0)
		Me.cmdClose.Size = New System.Drawing.Size(87, 31)
		Me.cmdClose.TabIndex = 1
		Me.cmdClose.Text = "Close"
		Me.cmdClose.UseVisualStyleBackColor = False
		'
		'cmdRun
		'
		Me.cmdRun.BackColor = System.Drawing.Color.Silver
		Me.cmdRun.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.cmdRun.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdRun.Image = CType(resources.GetObject("cmdRun.Image"), System.Drawing.Image)
		Me.cmdRun.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.cmdRun.Location = New System.Drawing.Point(158, 29)
		Me.cmdRun.Name = "cmdRun"
		Me.cmdRun.Padding = New System.Windows.Forms.Padding(2, 0, 0, 0)
		Me.cmdRun.Size = New System.Drawing.Size(87, 31)
		Me.cmdRun.TabIndex = 0
		Me.cmdRun.Text = "Run"
		Me.cmdRun.UseVisualStyleBackColor = False
		'
		'Label3
		'
		Me.Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(130, Byte), Integer))
		Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.Label3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.Label3.Location = New System.Drawing.Point(4, 4)
		Me.Label3.Name = "Label3"
		Me.Label3.Size = New System.Drawing.Size(149, 244)
		Me.Label3.TabIndex = 20
		'
		'Label1
		'
		Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(130, Byte), Integer))
		Me.Label1.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label1.Location = New System.Drawing.Point(6, 6)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(138, 22)
		Me.Label1.TabIndex = 73
		Me.Label1.Text = "List Scheduller"
		'
		'frmScheduller
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(53, Byte), Integer), CType(CType(53, Byte), Integer), CType(CType(53, Byte), Integer))
		Me.ClientSize = New System.Drawing.Size(249, 252)
		Me.Controls.Add(Me.Label1)
		Me.Controls.Add(Me.cmdClose)
		Me.Controls.Add(Me.cmdRun)
		Me.Controls.Add(Me.lvEvent)
		Me.Controls.Add(Me.Label3)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmScheduller"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "List Scheduller"
		Me.ResumeLayout(False)

	End Sub
	Friend WithEvents lvEvent As System.Windows.Forms.ListView
	Friend WithEvents cmdRun As System.Windows.Forms.Button
	Friend WithEvents cmdClose As System.Windows.Forms.Button
	Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
	Friend WithEvents Label3 As System.Windows.Forms.Label
	Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
