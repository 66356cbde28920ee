<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEvent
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEvent))
        Me.lvEvents = New System.Windows.Forms.ListView
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtName = New System.Windows.Forms.TextBox
        Me.txtDescription = New System.Windows.Forms.TextBox
        Me.optRunOn_0 = New System.Windows.Forms.RadioButton
        Me.optRunOn_1 = New System.Windows.Forms.RadioButton
        Me.txtDate = New System.Windows.Forms.MaskedTextBox
        Me.chkDay_0 = New System.Windows.Forms.CheckBox
        Me.chkDay_1 = New System.Windows.Forms.CheckBox
        Me.chkDay_2 = New System.Windows.Forms.CheckBox
        Me.chkDay_3 = New System.Windows.Forms.CheckBox
        Me.chkDay_4 = New System.Windows.Forms.CheckBox
        Me.chkDay_5 = New System.Windows.Forms.CheckBox
        Me.chkDay_6 = New System.Windows.Forms.CheckBox
        Me.txtStart = New System.Windows.Forms.MaskedTextBox
        Me.txtStop = New System.Windows.Forms.MaskedTextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtInterval = New System.Windows.Forms.TextBox
        Me.txtStarts = New System.Windows.Forms.TextBox
        Me.txtStops = New System.Windows.Forms.TextBox
        Me.txtDates = New System.Windows.Forms.TextBox
        Me.cmdSave = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'lvEvents
        '
        Me.lvEvents.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lvEvents.Location = New System.Drawing.Point(12, 45)
        Me.lvEvents.Name = "lvEvents"
        Me.lvEvents.Size = New System.Drawing.Size(154, 271)
        Me.lvEvents.TabIndex = 0
        Me.lvEvents.UseCompatibleStateImageBehavior = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(178, 47)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(45, 15)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Name :"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(178, 71)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(73, 15)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Description :"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(178, 129)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(77, 15)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Running On :"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(399, 227)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(50, 15)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "Stop at :"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.Desktop
        Me.Label5.Location = New System.Drawing.Point(427, 128)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(61, 15)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "dd:mm:yy"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(178, 227)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(50, 15)
        Me.Label6.TabIndex = 6
        Me.Label6.Text = "Start at :"
        '
        'txtName
        '
        Me.txtName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtName.Location = New System.Drawing.Point(265, 45)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(307, 20)
        Me.txtName.TabIndex = 1
        '
        'txtDescription
        '
        Me.txtDescription.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDescription.Location = New System.Drawing.Point(265, 71)
        Me.txtDescription.Multiline = True
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.Size = New System.Drawing.Size(307, 51)
        Me.txtDescription.TabIndex = 2
        '
        'optRunOn_0
        '
        Me.optRunOn_0.AutoSize = True
        Me.optRunOn_0.BackColor = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.optRunOn_0.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.optRunOn_0.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optRunOn_0.Location = New System.Drawing.Point(265, 126)
        Me.optRunOn_0.Name = "optRunOn_0"
        Me.optRunOn_0.Size = New System.Drawing.Size(92, 19)
        Me.optRunOn_0.TabIndex = 3
        Me.optRunOn_0.TabStop = True
        Me.optRunOn_0.Text = "Specific Date"
        Me.optRunOn_0.UseVisualStyleBackColor = False
        '
        'optRunOn_1
        '
        Me.optRunOn_1.AutoSize = True
        Me.optRunOn_1.BackColor = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.optRunOn_1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.optRunOn_1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optRunOn_1.Location = New System.Drawing.Point(265, 151)
        Me.optRunOn_1.Name = "optRunOn_1"
        Me.optRunOn_1.Size = New System.Drawing.Size(88, 19)
        Me.optRunOn_1.TabIndex = 10
        Me.optRunOn_1.TabStop = True
        Me.optRunOn_1.Text = "Specific Day"
        Me.optRunOn_1.UseVisualStyleBackColor = False
        '
        'txtDate
        '
        Me.txtDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDate.Location = New System.Drawing.Point(361, 126)
        Me.txtDate.Mask = "##:##:##"
        Me.txtDate.Name = "txtDate"
        Me.txtDate.Size = New System.Drawing.Size(60, 20)
        Me.txtDate.TabIndex = 4
        '
        'chkDay_0
        '
        Me.chkDay_0.AutoSize = True
        Me.chkDay_0.BackColor = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.chkDay_0.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkDay_0.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDay_0.Location = New System.Drawing.Point(285, 174)
        Me.chkDay_0.Name = "chkDay_0"
        Me.chkDay_0.Size = New System.Drawing.Size(62, 19)
        Me.chkDay_0.TabIndex = 11
        Me.chkDay_0.Text = "Sunday"
        Me.chkDay_0.UseVisualStyleBackColor = False
        '
        'chkDay_1
        '
        Me.chkDay_1.AutoSize = True
        Me.chkDay_1.BackColor = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.chkDay_1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkDay_1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDay_1.Location = New System.Drawing.Point(285, 197)
        Me.chkDay_1.Name = "chkDay_1"
        Me.chkDay_1.Size = New System.Drawing.Size(67, 19)
        Me.chkDay_1.TabIndex = 15
        Me.chkDay_1.Text = "Monday"
        Me.chkDay_1.UseVisualStyleBackColor = False
        '
        'chkDay_2
        '
        Me.chkDay_2.AutoSize = True
        Me.chkDay_2.BackColor = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.chkDay_2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkDay_2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDay_2.Location = New System.Drawing.Point(353, 174)
        Me.chkDay_2.Name = "chkDay_2"
        Me.chkDay_2.Size = New System.Drawing.Size(67, 19)
        Me.chkDay_2.TabIndex = 12
        Me.chkDay_2.Text = "Tuesday"
        Me.chkDay_2.UseVisualStyleBackColor = False
        '
        'chkDay_3
        '
        Me.chkDay_3.AutoSize = True
        Me.chkDay_3.BackColor = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.chkDay_3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkDay_3.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDay_3.Location = New System.Drawing.Point(353, 197)
        Me.chkDay_3.Name = "chkDay_3"
        Me.chkDay_3.Size = New System.Drawing.Size(84, 19)
        Me.chkDay_3.TabIndex = 16
        Me.chkDay_3.Text = "Wednesday"
        Me.chkDay_3.UseVisualStyleBackColor = False
        '
        'chkDay_4
        '
        Me.chkDay_4.AutoSize = True
        Me.chkDay_4.BackColor = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.chkDay_4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkDay_4.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDay_4.Location = New System.Drawing.Point(433, 174)
        Me.chkDay_4.Name = "chkDay_4"
        Me.chkDay_4.Size = New System.Drawing.Size(72, 19)
        Me.chkDay_4.TabIndex = 13
        Me.chkDay_4.Text = "Thursday"
        Me.chkDay_4.UseVisualStyleBackColor = False
        '
        'chkDay_5
        '
        Me.chkDay_5.AutoSize = True
        Me.chkDay_5.BackColor = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.chkDay_5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkDay_5.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDay_5.Location = New System.Drawing.Point(433, 197)
        Me.chkDay_5.Name = "chkDay_5"
        Me.chkDay_5.Size = New System.Drawing.Size(55, 19)
        Me.chkDay_5.TabIndex = 17
        Me.chkDay_5.Text = "Friday"
        Me.chkDay_5.UseVisualStyleBackColor = False
        '
        'chkDay_6
        '
        Me.chkDay_6.AutoSize = True
        Me.chkDay_6.BackColor = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.chkDay_6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkDay_6.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDay_6.Location = New System.Drawing.Point(506, 174)
        Me.chkDay_6.Name = "chkDay_6"
        Me.chkDay_6.Size = New System.Drawing.Size(69, 19)
        Me.chkDay_6.TabIndex = 14
        Me.chkDay_6.Text = "Saturday"
        Me.chkDay_6.UseVisualStyleBackColor = False
        '
        'txtStart
        '
        Me.txtStart.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtStart.Location = New System.Drawing.Point(265, 225)
        Me.txtStart.Mask = "##:##"
        Me.txtStart.Name = "txtStart"
        Me.txtStart.Size = New System.Drawing.Size(54, 20)
        Me.txtStart.TabIndex = 17
        '
        'txtStop
        '
        Me.txtStop.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtStop.Location = New System.Drawing.Point(452, 225)
        Me.txtStop.Mask = "##:##"
        Me.txtStop.Name = "txtStop"
        Me.txtStop.Size = New System.Drawing.Size(54, 20)
        Me.txtStop.TabIndex = 18
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.Label7.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.SystemColors.Desktop
        Me.Label7.Location = New System.Drawing.Point(325, 227)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(46, 15)
        Me.Label7.TabIndex = 21
        Me.Label7.Text = "hh:mm"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.Label8.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.SystemColors.Desktop
        Me.Label8.Location = New System.Drawing.Point(512, 227)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(46, 15)
        Me.Label8.TabIndex = 22
        Me.Label8.Text = "hh:mm"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.Label9.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(178, 253)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(84, 15)
        Me.Label9.TabIndex = 23
        Me.Label9.Text = "Interval (min) :"
        '
        'txtInterval
        '
        Me.txtInterval.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtInterval.Location = New System.Drawing.Point(265, 251)
        Me.txtInterval.Name = "txtInterval"
        Me.txtInterval.Size = New System.Drawing.Size(54, 20)
        Me.txtInterval.TabIndex = 24
        Me.txtInterval.Text = "19"
        '
        'txtStarts
        '
        Me.txtStarts.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtStarts.Location = New System.Drawing.Point(181, 290)
        Me.txtStarts.MaxLength = 2
        Me.txtStarts.Name = "txtStarts"
        Me.txtStarts.Size = New System.Drawing.Size(54, 20)
        Me.txtStarts.TabIndex = 26
        Me.txtStarts.Visible = False
        '
        'txtStops
        '
        Me.txtStops.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtStops.Location = New System.Drawing.Point(241, 290)
        Me.txtStops.Name = "txtStops"
        Me.txtStops.Size = New System.Drawing.Size(54, 20)
        Me.txtStops.TabIndex = 27
        Me.txtStops.Visible = False
        '
        'txtDates
        '
        Me.txtDates.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDates.Location = New System.Drawing.Point(301, 290)
        Me.txtDates.Name = "txtDates"
        Me.txtDates.Size = New System.Drawing.Size(89, 20)
        Me.txtDates.TabIndex = 28
        Me.txtDates.Visible = False
        '
        'cmdSave
        '
        Me.cmdSave.BackColor = System.Drawing.Color.Silver
        Me.cmdSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSave.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSave.Image = CType(resources.GetObject("cmdSave.Image"), System.Drawing.Image)
        Me.cmdSave.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSave.Location = New System.Drawing.Point(396, 289)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Padding = New System.Windows.Forms.Padding(2, 0, 0, 0)
        Me.cmdSave.Size = New System.Drawing.Size(84, 28)
        Me.cmdSave.TabIndex = 20
        Me.cmdSave.Text = " Save"
        Me.cmdSave.UseVisualStyleBackColor = False
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.Color.Silver
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCancel.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.Image = CType(resources.GetObject("cmdCancel.Image"), System.Drawing.Image)
        Me.cmdCancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdCancel.Location = New System.Drawing.Point(484, 289)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Padding = New System.Windows.Forms.Padding(2, 0, 0, 0)
        Me.cmdCancel.Size = New System.Drawing.Size(88, 28)
        Me.cmdCancel.TabIndex = 21
        Me.cmdCancel.Text = "   Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.Color.FromArgb(CType(CType(116, Byte), Integer), CType(CType(174, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.Label13.Location = New System.Drawing.Point(184, 281)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(384, 1)
        Me.Label13.TabIndex = 48
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.Label12.Location = New System.Drawing.Point(4, 31)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(579, 302)
        Me.Label12.TabIndex = 49
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.BackColor = System.Drawing.Color.FromArgb(CType(CType(53, Byte), Integer), CType(CType(53, Byte), Integer), CType(CType(53, Byte), Integer))
        Me.Label15.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.White
        Me.Label15.Location = New System.Drawing.Point(1, 7)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(152, 20)
        Me.Label15.TabIndex = 59
        Me.Label15.Text = "Events Management"
        '
        'frmEvent
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(53, Byte), Integer), CType(CType(53, Byte), Integer), CType(CType(53, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(587, 337)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.txtDates)
        Me.Controls.Add(Me.txtStops)
        Me.Controls.Add(Me.txtStarts)
        Me.Controls.Add(Me.txtInterval)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txtStop)
        Me.Controls.Add(Me.txtStart)
        Me.Controls.Add(Me.chkDay_6)
        Me.Controls.Add(Me.chkDay_5)
        Me.Controls.Add(Me.chkDay_4)
        Me.Controls.Add(Me.chkDay_3)
        Me.Controls.Add(Me.chkDay_2)
        Me.Controls.Add(Me.chkDay_1)
        Me.Controls.Add(Me.chkDay_0)
        Me.Controls.Add(Me.txtDate)
        Me.Controls.Add(Me.optRunOn_1)
        Me.Controls.Add(Me.optRunOn_0)
        Me.Controls.Add(Me.txtDescription)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lvEvents)
        Me.Controls.Add(Me.Label12)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEvent"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Events Management"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lvEvents As System.Windows.Forms.ListView
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents txtDescription As System.Windows.Forms.TextBox
    Friend WithEvents optRunOn_0 As System.Windows.Forms.RadioButton
    Friend WithEvents optRunOn_1 As System.Windows.Forms.RadioButton
    Friend WithEvents txtDate As System.Windows.Forms.MaskedTextBox
    Friend WithEvents chkDay_0 As System.Windows.Forms.CheckBox
    Friend WithEvents chkDay_1 As System.Windows.Forms.CheckBox
    Friend WithEvents chkDay_2 As System.Windows.Forms.CheckBox
    Friend WithEvents chkDay_3 As System.Windows.Forms.CheckBox
    Friend WithEvents chkDay_4 As System.Windows.Forms.CheckBox
    Friend WithEvents chkDay_5 As System.Windows.Forms.CheckBox
    Friend WithEvents chkDay_6 As System.Windows.Forms.CheckBox
    Friend WithEvents txtStart As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtStop As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtInterval As System.Windows.Forms.TextBox
    Friend WithEvents txtStarts As System.Windows.Forms.TextBox
    Friend WithEvents txtStops As System.Windows.Forms.TextBox
    Friend WithEvents txtDates As System.Windows.Forms.TextBox
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
End Class
