<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConnection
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmConnection))
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cboNetwork = New System.Windows.Forms.ComboBox()
        Me.cmdConnect = New System.Windows.Forms.Button()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.pct_idle = New System.Windows.Forms.PictureBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.pct_cekrel = New System.Windows.Forms.PictureBox()
        Me.pct_connect = New System.Windows.Forms.PictureBox()
        Me.pct_close_connect = New System.Windows.Forms.PictureBox()
        Me.pct_send_document = New System.Windows.Forms.PictureBox()
        Me.pct_receive_document = New System.Windows.Forms.PictureBox()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pct_idle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pct_cekrel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pct_connect, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pct_close_connect, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pct_send_document, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pct_receive_document, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(0, 25)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(322, 94)
        Me.PictureBox1.TabIndex = 1
        Me.PictureBox1.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(14, 138)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(58, 15)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Network :"
        '
        'cboNetwork
        '
        Me.cboNetwork.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboNetwork.FormattingEnabled = True
        Me.cboNetwork.Location = New System.Drawing.Point(75, 135)
        Me.cboNetwork.Name = "cboNetwork"
        Me.cboNetwork.Size = New System.Drawing.Size(162, 21)
        Me.cboNetwork.TabIndex = 0
        '
        'cmdConnect
        '
        Me.cmdConnect.BackColor = System.Drawing.Color.Silver
        Me.cmdConnect.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdConnect.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdConnect.Image = CType(resources.GetObject("cmdConnect.Image"), System.Drawing.Image)
        Me.cmdConnect.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdConnect.Location = New System.Drawing.Point(243, 133)
        Me.cmdConnect.Name = "cmdConnect"
        Me.cmdConnect.Padding = New System.Windows.Forms.Padding(2, 0, 0, 0)
        Me.cmdConnect.Size = New System.Drawing.Size(88, 27)
        Me.cmdConnect.TabIndex = 1
        Me.cmdConnect.Text = "    Connect"
        Me.cmdConnect.UseVisualStyleBackColor = False
        '
        'lblStatus
        '
        Me.lblStatus.BackColor = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.lblStatus.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblStatus.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatus.Location = New System.Drawing.Point(72, 184)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(255, 21)
        Me.lblStatus.TabIndex = 5
        Me.lblStatus.Text = "Idle..."
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(3, 122)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(348, 115)
        Me.Label2.TabIndex = 6
        '
        'pct_idle
        '
        Me.pct_idle.BackColor = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.pct_idle.Image = CType(resources.GetObject("pct_idle.Image"), System.Drawing.Image)
        Me.pct_idle.Location = New System.Drawing.Point(9, 160)
        Me.pct_idle.Name = "pct_idle"
        Me.pct_idle.Size = New System.Drawing.Size(58, 61)
        Me.pct_idle.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pct_idle.TabIndex = 7
        Me.pct_idle.TabStop = False
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.Color.FromArgb(CType(CType(53, Byte), Integer), CType(CType(53, Byte), Integer), CType(CType(53, Byte), Integer))
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.White
        Me.Label13.Location = New System.Drawing.Point(3, 6)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(85, 16)
        Me.Label13.TabIndex = 35
        Me.Label13.Text = "Connection"
        '
        'cmdClose
        '
        Me.cmdClose.BackColor = System.Drawing.Color.FromArgb(CType(CType(53, Byte), Integer), CType(CType(53, Byte), Integer), CType(CType(53, Byte), Integer))
        Me.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdClose.FlatAppearance.BorderSize = 0
        Me.cmdClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdClose.Image = CType(resources.GetObject("cmdClose.Image"), System.Drawing.Image)
        Me.cmdClose.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdClose.Location = New System.Drawing.Point(329, 3)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(21, 19)
        Me.cmdClose.TabIndex = 36
        Me.cmdClose.UseVisualStyleBackColor = False
        '
        'pct_cekrel
        '
        Me.pct_cekrel.BackColor = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.pct_cekrel.Image = CType(resources.GetObject("pct_cekrel.Image"), System.Drawing.Image)
        Me.pct_cekrel.Location = New System.Drawing.Point(9, 160)
        Me.pct_cekrel.Name = "pct_cekrel"
        Me.pct_cekrel.Size = New System.Drawing.Size(58, 61)
        Me.pct_cekrel.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pct_cekrel.TabIndex = 37
        Me.pct_cekrel.TabStop = False
        Me.pct_cekrel.Visible = False
        '
        'pct_connect
        '
        Me.pct_connect.BackColor = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.pct_connect.Image = CType(resources.GetObject("pct_connect.Image"), System.Drawing.Image)
        Me.pct_connect.Location = New System.Drawing.Point(9, 160)
        Me.pct_connect.Name = "pct_connect"
        Me.pct_connect.Size = New System.Drawing.Size(58, 61)
        Me.pct_connect.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pct_connect.TabIndex = 38
        Me.pct_connect.TabStop = False
        Me.pct_connect.Visible = False
        '
        'pct_close_connect
        '
        Me.pct_close_connect.BackColor = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.pct_close_connect.Image = CType(resources.GetObject("pct_close_connect.Image"), System.Drawing.Image)
        Me.pct_close_connect.Location = New System.Drawing.Point(9, 160)
        Me.pct_close_connect.Name = "pct_close_connect"
        Me.pct_close_connect.Size = New System.Drawing.Size(58, 61)
        Me.pct_close_connect.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pct_close_connect.TabIndex = 39
        Me.pct_close_connect.TabStop = False
        Me.pct_close_connect.Visible = False
        '
        'pct_send_document
        '
        Me.pct_send_document.BackColor = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.pct_send_document.Image = CType(resources.GetObject("pct_send_document.Image"), System.Drawing.Image)
        Me.pct_send_document.Location = New System.Drawing.Point(9, 160)
        Me.pct_send_document.Name = "pct_send_document"
        Me.pct_send_document.Size = New System.Drawing.Size(58, 61)
        Me.pct_send_document.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pct_send_document.TabIndex = 40
        Me.pct_send_document.TabStop = False
        Me.pct_send_document.Visible = False
        '
        'pct_receive_document
        '
        Me.pct_receive_document.BackColor = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.pct_receive_document.Image = CType(resources.GetObject("pct_receive_document.Image"), System.Drawing.Image)
        Me.pct_receive_document.Location = New System.Drawing.Point(9, 160)
        Me.pct_receive_document.Name = "pct_receive_document"
        Me.pct_receive_document.Size = New System.Drawing.Size(58, 61)
        Me.pct_receive_document.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pct_receive_document.TabIndex = 41
        Me.pct_receive_document.TabStop = False
        Me.pct_receive_document.Visible = False
        '
        'frmConnection
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(53, Byte), Integer), CType(CType(53, Byte), Integer), CType(CType(53, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(354, 240)
        Me.Controls.Add(Me.pct_idle)
        Me.Controls.Add(Me.pct_receive_document)
        Me.Controls.Add(Me.pct_send_document)
        Me.Controls.Add(Me.pct_close_connect)
        Me.Controls.Add(Me.pct_connect)
        Me.Controls.Add(Me.pct_cekrel)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.cmdConnect)
        Me.Controls.Add(Me.cboNetwork)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Label2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmConnection"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Immediate Connection"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pct_idle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pct_cekrel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pct_connect, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pct_close_connect, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pct_send_document, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pct_receive_document, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboNetwork As System.Windows.Forms.ComboBox
    Friend WithEvents cmdConnect As System.Windows.Forms.Button
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents pct_idle As System.Windows.Forms.PictureBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents pct_cekrel As System.Windows.Forms.PictureBox
    Friend WithEvents pct_connect As System.Windows.Forms.PictureBox
    Friend WithEvents pct_close_connect As System.Windows.Forms.PictureBox
    Friend WithEvents pct_send_document As System.Windows.Forms.PictureBox
    Friend WithEvents pct_receive_document As System.Windows.Forms.PictureBox
End Class
