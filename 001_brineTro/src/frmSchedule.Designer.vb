<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmSchedule
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
   Public ToolTip1 As System.Windows.Forms.ToolTip
   Public WithEvents Checkdays_6 As System.Windows.Forms.CheckBox
   Public WithEvents Checkdays_5 As System.Windows.Forms.CheckBox
   Public WithEvents Checkdays_4 As System.Windows.Forms.CheckBox
   Public WithEvents Checkdays_3 As System.Windows.Forms.CheckBox
   Public WithEvents Checkdays_2 As System.Windows.Forms.CheckBox
   Public WithEvents Checkdays_1 As System.Windows.Forms.CheckBox
   Public WithEvents Checkdays_0 As System.Windows.Forms.CheckBox
   Public WithEvents frDays As System.Windows.Forms.Panel
   Public WithEvents OptionCustom As System.Windows.Forms.RadioButton
   Public WithEvents OptionWeekday As System.Windows.Forms.RadioButton
   Public WithEvents OptionEveryDay As System.Windows.Forms.RadioButton
   Public WithEvents frOptions As System.Windows.Forms.Panel
   Public WithEvents txtInterval As System.Windows.Forms.TextBox
   Public WithEvents ComboIntType As System.Windows.Forms.ComboBox
   Public WithEvents ComboSMethod As System.Windows.Forms.ComboBox
   Public WithEvents ComboRMethod As System.Windows.Forms.ComboBox
   Public WithEvents ComboEMethod As System.Windows.Forms.ComboBox
   Public WithEvents lblTimes As System.Windows.Forms.Label
   Public WithEvents lblMethod2 As System.Windows.Forms.Label
   Public WithEvents lblMethod1 As System.Windows.Forms.Label
   Public WithEvents lblMethod As System.Windows.Forms.Label
   Public WithEvents lblEnd As System.Windows.Forms.Label
   Public WithEvents lblRepeat As System.Windows.Forms.Label
   Public WithEvents lblStart As System.Windows.Forms.Label
   Public WithEvents frTimes As System.Windows.Forms.GroupBox
   Public WithEvents cmdCancel As System.Windows.Forms.Button
   Public WithEvents cmdDelete As System.Windows.Forms.Button
   Public WithEvents cmdSave As System.Windows.Forms.Button
   Public WithEvents ComboSchedule As System.Windows.Forms.ComboBox
   Public WithEvents txtDesc As System.Windows.Forms.TextBox
   Public WithEvents cmdNew As System.Windows.Forms.Button
   Public WithEvents lblSchedule As System.Windows.Forms.Label
   Public WithEvents lblDesc As System.Windows.Forms.Label
   'NOTE: The following procedure is required by the Windows Form Designer
   'It can be modified using the Windows Form Designer.
   'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
      Me.components = New System.ComponentModel.Container
      Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSchedule))
      Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
      Me.frDays = New System.Windows.Forms.Panel
      Me.Checkdays_6 = New System.Windows.Forms.CheckBox
      Me.Checkdays_5 = New System.Windows.Forms.CheckBox
      Me.Checkdays_4 = New System.Windows.Forms.CheckBox
      Me.Checkdays_3 = New System.Windows.Forms.CheckBox
      Me.Checkdays_2 = New System.Windows.Forms.CheckBox
      Me.Checkdays_1 = New System.Windows.Forms.CheckBox
      Me.Checkdays_0 = New System.Windows.Forms.CheckBox
      Me.frOptions = New System.Windows.Forms.Panel
      Me.OptionCustom = New System.Windows.Forms.RadioButton
      Me.OptionWeekday = New System.Windows.Forms.RadioButton
      Me.OptionEveryDay = New System.Windows.Forms.RadioButton
      Me.frTimes = New System.Windows.Forms.GroupBox
      Me.DTPickerEnd = New System.Windows.Forms.DateTimePicker
      Me.DTPickerStart = New System.Windows.Forms.DateTimePicker
      Me.txtInterval = New System.Windows.Forms.TextBox
      Me.ComboIntType = New System.Windows.Forms.ComboBox
      Me.ComboSMethod = New System.Windows.Forms.ComboBox
      Me.ComboRMethod = New System.Windows.Forms.ComboBox
      Me.ComboEMethod = New System.Windows.Forms.ComboBox
      Me.lblTimes = New System.Windows.Forms.Label
      Me.lblMethod2 = New System.Windows.Forms.Label
      Me.lblMethod1 = New System.Windows.Forms.Label
      Me.lblMethod = New System.Windows.Forms.Label
      Me.lblEnd = New System.Windows.Forms.Label
      Me.lblRepeat = New System.Windows.Forms.Label
      Me.lblStart = New System.Windows.Forms.Label
      Me.cmdCancel = New System.Windows.Forms.Button
      Me.cmdDelete = New System.Windows.Forms.Button
      Me.cmdSave = New System.Windows.Forms.Button
      Me.ComboSchedule = New System.Windows.Forms.ComboBox
      Me.txtDesc = New System.Windows.Forms.TextBox
      Me.cmdNew = New System.Windows.Forms.Button
      Me.lblSchedule = New System.Windows.Forms.Label
      Me.lblDesc = New System.Windows.Forms.Label
      Me.frDays.SuspendLayout()
      Me.frOptions.SuspendLayout()
      Me.frTimes.SuspendLayout()
      Me.SuspendLayout()
      'frDays
      Me.frDays.BackColor = System.Drawing.SystemColors.Control
      Me.frDays.Controls.Add(Me.Checkdays_6)
      Me.frDays.Controls.Add(Me.Checkdays_5)
      Me.frDays.Controls.Add(Me.Checkdays_4)
      Me.frDays.Controls.Add(Me.Checkdays_3)
      Me.frDays.Controls.Add(Me.Checkdays_2)
      Me.frDays.Controls.Add(Me.Checkdays_1)
      Me.frDays.Controls.Add(Me.Checkdays_0)
      Me.frDays.Cursor = System.Windows.Forms.Cursors.Default
      Me.frDays.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.frDays.ForeColor = System.Drawing.SystemColors.ControlText
      Me.frDays.Location = New System.Drawing.Point(144, 180)
      Me.frDays.Name = "frDays"
      Me.frDays.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me.frDays.Size = New System.Drawing.Size(301, 89)
      Me.frDays.TabIndex = 5
      'Checkdays_6
      Me.Checkdays_6.BackColor = System.Drawing.SystemColors.Control
      Me.Checkdays_6.Cursor = System.Windows.Forms.Cursors.Default
      Me.Checkdays_6.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.Checkdays_6.ForeColor = System.Drawing.SystemColors.ControlText
      Me.Checkdays_6.Location = New System.Drawing.Point(0, 64)
      Me.Checkdays_6.Name = "Checkdays_6"
      Me.Checkdays_6.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me.Checkdays_6.Size = New System.Drawing.Size(100, 23)
      Me.Checkdays_6.TabIndex = 15
      Me.Checkdays_6.Tag = "SLBL0296"
      Me.Checkdays_6.Text = "Sunday"
      Me.Checkdays_6.UseVisualStyleBackColor = False
      'Checkdays_5
      Me.Checkdays_5.BackColor = System.Drawing.SystemColors.Control
      Me.Checkdays_5.Cursor = System.Windows.Forms.Cursors.Default
      Me.Checkdays_5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.Checkdays_5.ForeColor = System.Drawing.SystemColors.ControlText
      Me.Checkdays_5.Location = New System.Drawing.Point(208, 32)
      Me.Checkdays_5.Name = "Checkdays_5"
      Me.Checkdays_5.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me.Checkdays_5.Size = New System.Drawing.Size(100, 23)
      Me.Checkdays_5.TabIndex = 14
      Me.Checkdays_5.Tag = "SLBL0281"
      Me.Checkdays_5.Text = "Saturday"
      Me.Checkdays_5.UseVisualStyleBackColor = False
      'Checkdays_4
      Me.Checkdays_4.BackColor = System.Drawing.SystemColors.Control
      Me.Checkdays_4.Cursor = System.Windows.Forms.Cursors.Default
      Me.Checkdays_4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.Checkdays_4.ForeColor = System.Drawing.SystemColors.ControlText
      Me.Checkdays_4.Location = New System.Drawing.Point(104, 32)
      Me.Checkdays_4.Name = "Checkdays_4"
      Me.Checkdays_4.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me.Checkdays_4.Size = New System.Drawing.Size(100, 23)
      Me.Checkdays_4.TabIndex = 13
      Me.Checkdays_4.Tag = "SLBL0229"
      Me.Checkdays_4.Text = "Friday"
      Me.Checkdays_4.UseVisualStyleBackColor = False
      'Checkdays_3
      Me.Checkdays_3.BackColor = System.Drawing.SystemColors.Control
      Me.Checkdays_3.Cursor = System.Windows.Forms.Cursors.Default
      Me.Checkdays_3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.Checkdays_3.ForeColor = System.Drawing.SystemColors.ControlText
      Me.Checkdays_3.Location = New System.Drawing.Point(0, 32)
      Me.Checkdays_3.Name = "Checkdays_3"
      Me.Checkdays_3.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me.Checkdays_3.Size = New System.Drawing.Size(100, 23)
      Me.Checkdays_3.TabIndex = 12
      Me.Checkdays_3.Tag = "SLBL0317"
      Me.Checkdays_3.Text = "Thursday"
      Me.Checkdays_3.UseVisualStyleBackColor = False
      'Checkdays_2
      Me.Checkdays_2.BackColor = System.Drawing.SystemColors.Control
      Me.Checkdays_2.Cursor = System.Windows.Forms.Cursors.Default
      Me.Checkdays_2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.Checkdays_2.ForeColor = System.Drawing.SystemColors.ControlText
      Me.Checkdays_2.Location = New System.Drawing.Point(208, 0)
      Me.Checkdays_2.Name = "Checkdays_2"
      Me.Checkdays_2.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me.Checkdays_2.Size = New System.Drawing.Size(100, 23)
      Me.Checkdays_2.TabIndex = 11
      Me.Checkdays_2.Tag = "SLBL0330"
      Me.Checkdays_2.Text = "Wednesday"
      Me.Checkdays_2.UseVisualStyleBackColor = False
      'Checkdays_1
      Me.Checkdays_1.BackColor = System.Drawing.SystemColors.Control
      Me.Checkdays_1.Cursor = System.Windows.Forms.Cursors.Default
      Me.Checkdays_1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.Checkdays_1.ForeColor = System.Drawing.SystemColors.ControlText
      Me.Checkdays_1.Location = New System.Drawing.Point(104, 0)
      Me.Checkdays_1.Name = "Checkdays_1"
      Me.Checkdays_1.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me.Checkdays_1.Size = New System.Drawing.Size(100, 23)
      Me.Checkdays_1.TabIndex = 10
      Me.Checkdays_1.Tag = "SLBL0322"
      Me.Checkdays_1.Text = "Tuesday"
      Me.Checkdays_1.UseVisualStyleBackColor = False
      'Checkdays_0
      Me.Checkdays_0.BackColor = System.Drawing.SystemColors.Control
      Me.Checkdays_0.Cursor = System.Windows.Forms.Cursors.Default
      Me.Checkdays_0.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.Checkdays_0.ForeColor = System.Drawing.SystemColors.ControlText
      Me.Checkdays_0.Location = New System.Drawing.Point(0, 0)
      Me.Checkdays_0.Name = "Checkdays_0"
      Me.Checkdays_0.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me.Checkdays_0.Size = New System.Drawing.Size(100, 23)
      Me.Checkdays_0.TabIndex = 9
      Me.Checkdays_0.Tag = "SLBL0251"
      Me.Checkdays_0.Text = "Monday"
      Me.Checkdays_0.UseVisualStyleBackColor = False
      'frOptions
      Me.frOptions.BackColor = System.Drawing.SystemColors.Control
      Me.frOptions.Controls.Add(Me.OptionCustom)
      Me.frOptions.Controls.Add(Me.OptionWeekday)
      Me.frOptions.Controls.Add(Me.OptionEveryDay)
      Me.frOptions.Cursor = System.Windows.Forms.Cursors.Default
      Me.frOptions.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.frOptions.ForeColor = System.Drawing.SystemColors.ControlText
      Me.frOptions.Location = New System.Drawing.Point(16, 180)
      Me.frOptions.Name = "frOptions"
      Me.frOptions.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me.frOptions.Size = New System.Drawing.Size(113, 85)
      Me.frOptions.TabIndex = 4
      'OptionCustom
      Me.OptionCustom.BackColor = System.Drawing.SystemColors.Control
      Me.OptionCustom.Cursor = System.Windows.Forms.Cursors.Default
      Me.OptionCustom.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.OptionCustom.ForeColor = System.Drawing.SystemColors.ControlText
      Me.OptionCustom.Location = New System.Drawing.Point(0, 64)
      Me.OptionCustom.Name = "OptionCustom"
      Me.OptionCustom.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me.OptionCustom.Size = New System.Drawing.Size(100, 23)
      Me.OptionCustom.TabIndex = 8
      Me.OptionCustom.TabStop = True
      Me.OptionCustom.Tag = "SLBL0434"
      Me.OptionCustom.Text = "Custom"
      Me.OptionCustom.UseVisualStyleBackColor = False
      'OptionWeekday
      Me.OptionWeekday.BackColor = System.Drawing.SystemColors.Control
      Me.OptionWeekday.Cursor = System.Windows.Forms.Cursors.Default
      Me.OptionWeekday.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.OptionWeekday.ForeColor = System.Drawing.SystemColors.ControlText
      Me.OptionWeekday.Location = New System.Drawing.Point(0, 32)
      Me.OptionWeekday.Name = "OptionWeekday"
      Me.OptionWeekday.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me.OptionWeekday.Size = New System.Drawing.Size(100, 23)
      Me.OptionWeekday.TabIndex = 7
      Me.OptionWeekday.TabStop = True
      Me.OptionWeekday.Tag = "SLBL0433"
      Me.OptionWeekday.Text = "Weekdays"
      Me.OptionWeekday.UseVisualStyleBackColor = False
      'OptionEveryDay
      Me.OptionEveryDay.BackColor = System.Drawing.SystemColors.Control
      Me.OptionEveryDay.Cursor = System.Windows.Forms.Cursors.Default
      Me.OptionEveryDay.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.OptionEveryDay.ForeColor = System.Drawing.SystemColors.ControlText
      Me.OptionEveryDay.Location = New System.Drawing.Point(0, 0)
      Me.OptionEveryDay.Name = "OptionEveryDay"
      Me.OptionEveryDay.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me.OptionEveryDay.Size = New System.Drawing.Size(100, 23)
      Me.OptionEveryDay.TabIndex = 6
      Me.OptionEveryDay.TabStop = True
      Me.OptionEveryDay.Tag = "SLBL0432"
      Me.OptionEveryDay.Text = "Everyday"
      Me.OptionEveryDay.UseVisualStyleBackColor = False
      'frTimes
      Me.frTimes.BackColor = System.Drawing.SystemColors.Control
      Me.frTimes.Controls.Add(Me.DTPickerEnd)
      Me.frTimes.Controls.Add(Me.DTPickerStart)
      Me.frTimes.Controls.Add(Me.txtInterval)
      Me.frTimes.Controls.Add(Me.ComboIntType)
      Me.frTimes.Controls.Add(Me.ComboSMethod)
      Me.frTimes.Controls.Add(Me.ComboRMethod)
      Me.frTimes.Controls.Add(Me.ComboEMethod)
      Me.frTimes.Controls.Add(Me.lblTimes)
      Me.frTimes.Controls.Add(Me.lblMethod2)
      Me.frTimes.Controls.Add(Me.lblMethod1)
      Me.frTimes.Controls.Add(Me.lblMethod)
      Me.frTimes.Controls.Add(Me.lblEnd)
      Me.frTimes.Controls.Add(Me.lblRepeat)
      Me.frTimes.Controls.Add(Me.lblStart)
      Me.frTimes.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.frTimes.ForeColor = System.Drawing.SystemColors.ControlText
      Me.frTimes.Location = New System.Drawing.Point(16, 68)
      Me.frTimes.Name = "frTimes"
      Me.frTimes.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me.frTimes.Size = New System.Drawing.Size(429, 105)
      Me.frTimes.TabIndex = 3
      Me.frTimes.TabStop = False
      Me.frTimes.Tag = "SLBL0319"
      Me.frTimes.Text = "Times"
      'DTPickerEnd
      Me.DTPickerEnd.CustomFormat = "HH:mm"
      Me.DTPickerEnd.Format = System.Windows.Forms.DateTimePickerFormat.Custom
      Me.DTPickerEnd.Location = New System.Drawing.Point(104, 72)
      Me.DTPickerEnd.Name = "DTPickerEnd"
      Me.DTPickerEnd.ShowUpDown = True
      Me.DTPickerEnd.Size = New System.Drawing.Size(76, 20)
      Me.DTPickerEnd.TabIndex = 37
      'DTPickerStart
      Me.DTPickerStart.CustomFormat = "HH:mm"
      Me.DTPickerStart.Format = System.Windows.Forms.DateTimePickerFormat.Custom
      Me.DTPickerStart.Location = New System.Drawing.Point(104, 16)
      Me.DTPickerStart.Name = "DTPickerStart"
      Me.DTPickerStart.ShowUpDown = True
      Me.DTPickerStart.Size = New System.Drawing.Size(76, 20)
      Me.DTPickerStart.TabIndex = 36
      'txtInterval
      Me.txtInterval.AcceptsReturn = True
      Me.txtInterval.BackColor = System.Drawing.SystemColors.Window
      Me.txtInterval.Cursor = System.Windows.Forms.Cursors.IBeam
      Me.txtInterval.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.txtInterval.ForeColor = System.Drawing.SystemColors.WindowText
      Me.txtInterval.Location = New System.Drawing.Point(104, 44)
      Me.txtInterval.MaxLength = 4
      Me.txtInterval.Name = "txtInterval"
      Me.txtInterval.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me.txtInterval.Size = New System.Drawing.Size(37, 20)
      Me.txtInterval.TabIndex = 1
      Me.txtInterval.Text = "0"
      'ComboIntType
      Me.ComboIntType.BackColor = System.Drawing.SystemColors.Window
      Me.ComboIntType.Cursor = System.Windows.Forms.Cursors.Default
      Me.ComboIntType.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.ComboIntType.ForeColor = System.Drawing.SystemColors.WindowText
      Me.ComboIntType.Location = New System.Drawing.Point(144, 44)
      Me.ComboIntType.Name = "ComboIntType"
      Me.ComboIntType.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me.ComboIntType.Size = New System.Drawing.Size(73, 22)
      Me.ComboIntType.TabIndex = 31
      'ComboSMethod
      Me.ComboSMethod.BackColor = System.Drawing.SystemColors.Window
      Me.ComboSMethod.Cursor = System.Windows.Forms.Cursors.Default
      Me.ComboSMethod.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.ComboSMethod.ForeColor = System.Drawing.SystemColors.WindowText
      Me.ComboSMethod.Location = New System.Drawing.Point(296, 16)
      Me.ComboSMethod.Name = "ComboSMethod"
      Me.ComboSMethod.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me.ComboSMethod.Size = New System.Drawing.Size(129, 22)
      Me.ComboSMethod.TabIndex = 29
      'ComboRMethod
      Me.ComboRMethod.BackColor = System.Drawing.SystemColors.Window
      Me.ComboRMethod.Cursor = System.Windows.Forms.Cursors.Default
      Me.ComboRMethod.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.ComboRMethod.ForeColor = System.Drawing.SystemColors.WindowText
      Me.ComboRMethod.Location = New System.Drawing.Point(296, 40)
      Me.ComboRMethod.Name = "ComboRMethod"
      Me.ComboRMethod.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me.ComboRMethod.Size = New System.Drawing.Size(129, 22)
      Me.ComboRMethod.TabIndex = 28
      'ComboEMethod
      Me.ComboEMethod.BackColor = System.Drawing.SystemColors.Window
      Me.ComboEMethod.Cursor = System.Windows.Forms.Cursors.Default
      Me.ComboEMethod.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.ComboEMethod.ForeColor = System.Drawing.SystemColors.WindowText
      Me.ComboEMethod.Location = New System.Drawing.Point(296, 64)
      Me.ComboEMethod.Name = "ComboEMethod"
      Me.ComboEMethod.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me.ComboEMethod.Size = New System.Drawing.Size(129, 22)
      Me.ComboEMethod.TabIndex = 27
      'lblTimes
      Me.lblTimes.BackColor = System.Drawing.SystemColors.Control
      Me.lblTimes.Cursor = System.Windows.Forms.Cursors.Default
      Me.lblTimes.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.lblTimes.ForeColor = System.Drawing.SystemColors.ControlText
      Me.lblTimes.Location = New System.Drawing.Point(8, 0)
      Me.lblTimes.Name = "lblTimes"
      Me.lblTimes.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me.lblTimes.Size = New System.Drawing.Size(41, 17)
      Me.lblTimes.TabIndex = 23
      Me.lblTimes.Tag = "SLBL0319"
      Me.lblTimes.Text = "Times"
      'lblMethod2
      Me.lblMethod2.BackColor = System.Drawing.SystemColors.Control
      Me.lblMethod2.Cursor = System.Windows.Forms.Cursors.Default
      Me.lblMethod2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.lblMethod2.ForeColor = System.Drawing.SystemColors.ControlText
      Me.lblMethod2.Location = New System.Drawing.Point(232, 72)
      Me.lblMethod2.Name = "lblMethod2"
      Me.lblMethod2.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me.lblMethod2.Size = New System.Drawing.Size(57, 17)
      Me.lblMethod2.TabIndex = 22
      Me.lblMethod2.Tag = "SLBL0437"
      Me.lblMethod2.Text = "Method"
      'lblMethod1
      Me.lblMethod1.BackColor = System.Drawing.SystemColors.Control
      Me.lblMethod1.Cursor = System.Windows.Forms.Cursors.Default
      Me.lblMethod1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.lblMethod1.ForeColor = System.Drawing.SystemColors.ControlText
      Me.lblMethod1.Location = New System.Drawing.Point(232, 48)
      Me.lblMethod1.Name = "lblMethod1"
      Me.lblMethod1.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me.lblMethod1.Size = New System.Drawing.Size(57, 17)
      Me.lblMethod1.TabIndex = 21
      Me.lblMethod1.Tag = "SLBL0437"
      Me.lblMethod1.Text = "Method"
      'lblMethod
      Me.lblMethod.BackColor = System.Drawing.SystemColors.Control
      Me.lblMethod.Cursor = System.Windows.Forms.Cursors.Default
      Me.lblMethod.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.lblMethod.ForeColor = System.Drawing.SystemColors.ControlText
      Me.lblMethod.Location = New System.Drawing.Point(232, 24)
      Me.lblMethod.Name = "lblMethod"
      Me.lblMethod.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me.lblMethod.Size = New System.Drawing.Size(57, 17)
      Me.lblMethod.TabIndex = 20
      Me.lblMethod.Tag = "SLBL0437"
      Me.lblMethod.Text = "Method"
      'lblEnd
      Me.lblEnd.BackColor = System.Drawing.SystemColors.Control
      Me.lblEnd.Cursor = System.Windows.Forms.Cursors.Default
      Me.lblEnd.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.lblEnd.ForeColor = System.Drawing.SystemColors.ControlText
      Me.lblEnd.Location = New System.Drawing.Point(8, 76)
      Me.lblEnd.Name = "lblEnd"
      Me.lblEnd.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me.lblEnd.Size = New System.Drawing.Size(88, 13)
      Me.lblEnd.TabIndex = 19
      Me.lblEnd.Tag = "SLBL0467"
      Me.lblEnd.Text = "Last Sync at"
      'lblRepeat
      Me.lblRepeat.BackColor = System.Drawing.SystemColors.Control
      Me.lblRepeat.Cursor = System.Windows.Forms.Cursors.Default
      Me.lblRepeat.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.lblRepeat.ForeColor = System.Drawing.SystemColors.ControlText
      Me.lblRepeat.Location = New System.Drawing.Point(8, 48)
      Me.lblRepeat.Name = "lblRepeat"
      Me.lblRepeat.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me.lblRepeat.Size = New System.Drawing.Size(88, 13)
      Me.lblRepeat.TabIndex = 18
      Me.lblRepeat.Tag = "SLBL0276"
      Me.lblRepeat.Text = "Repeat Every"
      'lblStart
      Me.lblStart.BackColor = System.Drawing.SystemColors.Control
      Me.lblStart.Cursor = System.Windows.Forms.Cursors.Default
      Me.lblStart.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.lblStart.ForeColor = System.Drawing.SystemColors.ControlText
      Me.lblStart.Location = New System.Drawing.Point(8, 24)
      Me.lblStart.Name = "lblStart"
      Me.lblStart.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me.lblStart.Size = New System.Drawing.Size(88, 13)
      Me.lblStart.TabIndex = 17
      Me.lblStart.Tag = "SLBL0435"
      Me.lblStart.Text = "First Sync at"
      'cmdCancel
      Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
      Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
      Me.cmdCancel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
      Me.cmdCancel.Location = New System.Drawing.Point(344, 280)
      Me.cmdCancel.Name = "cmdCancel"
      Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me.cmdCancel.Size = New System.Drawing.Size(97, 33)
      Me.cmdCancel.TabIndex = 26
      Me.cmdCancel.Tag = "SLBL0418"
      Me.cmdCancel.Text = "Close"
      Me.cmdCancel.UseVisualStyleBackColor = False
      'cmdDelete
      Me.cmdDelete.BackColor = System.Drawing.SystemColors.Control
      Me.cmdDelete.Cursor = System.Windows.Forms.Cursors.Default
      Me.cmdDelete.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.cmdDelete.ForeColor = System.Drawing.SystemColors.ControlText
      Me.cmdDelete.Location = New System.Drawing.Point(176, 280)
      Me.cmdDelete.Name = "cmdDelete"
      Me.cmdDelete.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me.cmdDelete.Size = New System.Drawing.Size(97, 33)
      Me.cmdDelete.TabIndex = 33
      Me.cmdDelete.Tag = "SLBL0401"
      Me.cmdDelete.Text = "Delete"
      Me.cmdDelete.UseVisualStyleBackColor = False
      'cmdSave
      Me.cmdSave.BackColor = System.Drawing.SystemColors.Control
      Me.cmdSave.Cursor = System.Windows.Forms.Cursors.Default
      Me.cmdSave.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.cmdSave.ForeColor = System.Drawing.SystemColors.ControlText
      Me.cmdSave.Location = New System.Drawing.Point(16, 280)
      Me.cmdSave.Name = "cmdSave"
      Me.cmdSave.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me.cmdSave.Size = New System.Drawing.Size(97, 33)
      Me.cmdSave.TabIndex = 32
      Me.cmdSave.Tag = "SLBL0423"
      Me.cmdSave.Text = "Save"
      Me.cmdSave.UseVisualStyleBackColor = False
      'ComboSchedule
      Me.ComboSchedule.BackColor = System.Drawing.SystemColors.Window
      Me.ComboSchedule.Cursor = System.Windows.Forms.Cursors.Default
      Me.ComboSchedule.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.ComboSchedule.ForeColor = System.Drawing.SystemColors.WindowText
      Me.ComboSchedule.Location = New System.Drawing.Point(88, 8)
      Me.ComboSchedule.Name = "ComboSchedule"
      Me.ComboSchedule.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me.ComboSchedule.Size = New System.Drawing.Size(121, 22)
      Me.ComboSchedule.TabIndex = 30
      'txtDesc
      Me.txtDesc.AcceptsReturn = True
      Me.txtDesc.BackColor = System.Drawing.SystemColors.Window
      Me.txtDesc.Cursor = System.Windows.Forms.Cursors.IBeam
      Me.txtDesc.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.txtDesc.ForeColor = System.Drawing.SystemColors.WindowText
      Me.txtDesc.Location = New System.Drawing.Point(88, 40)
      Me.txtDesc.MaxLength = 45
      Me.txtDesc.Name = "txtDesc"
      Me.txtDesc.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me.txtDesc.Size = New System.Drawing.Size(361, 20)
      Me.txtDesc.TabIndex = 25
      'cmdNew
      Me.cmdNew.BackColor = System.Drawing.SystemColors.Control
      Me.cmdNew.Cursor = System.Windows.Forms.Cursors.Default
      Me.cmdNew.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.cmdNew.ForeColor = System.Drawing.SystemColors.ControlText
      Me.cmdNew.Location = New System.Drawing.Point(216, 8)
      Me.cmdNew.Name = "cmdNew"
      Me.cmdNew.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me.cmdNew.Size = New System.Drawing.Size(57, 25)
      Me.cmdNew.TabIndex = 24
      Me.cmdNew.Tag = "SLBL0399"
      Me.cmdNew.Text = "New"
      Me.cmdNew.UseVisualStyleBackColor = False
      'lblSchedule
      Me.lblSchedule.BackColor = System.Drawing.SystemColors.Control
      Me.lblSchedule.Cursor = System.Windows.Forms.Cursors.Default
      Me.lblSchedule.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.lblSchedule.ForeColor = System.Drawing.SystemColors.ControlText
      Me.lblSchedule.Location = New System.Drawing.Point(16, 16)
      Me.lblSchedule.Name = "lblSchedule"
      Me.lblSchedule.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me.lblSchedule.Size = New System.Drawing.Size(105, 17)
      Me.lblSchedule.TabIndex = 16
      Me.lblSchedule.Tag = "SLBL0283"
      Me.lblSchedule.Text = "Schedule"
      'lblDesc
      Me.lblDesc.BackColor = System.Drawing.SystemColors.ActiveBorder
      Me.lblDesc.Cursor = System.Windows.Forms.Cursors.Default
      Me.lblDesc.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.lblDesc.ForeColor = System.Drawing.SystemColors.ControlText
      Me.lblDesc.Location = New System.Drawing.Point(16, 48)
      Me.lblDesc.Name = "lblDesc"
      Me.lblDesc.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me.lblDesc.Size = New System.Drawing.Size(97, 17)
      Me.lblDesc.TabIndex = 34
      Me.lblDesc.Tag = "SLBL0431"
      Me.lblDesc.Text = "Description"
      'frmSchedule
      Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
      Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
      Me.BackColor = System.Drawing.SystemColors.Control
      Me.ClientSize = New System.Drawing.Size(452, 317)
      Me.Controls.Add(Me.frDays)
      Me.Controls.Add(Me.frOptions)
      Me.Controls.Add(Me.frTimes)
      Me.Controls.Add(Me.cmdCancel)
      Me.Controls.Add(Me.cmdDelete)
      Me.Controls.Add(Me.cmdSave)
      Me.Controls.Add(Me.ComboSchedule)
      Me.Controls.Add(Me.txtDesc)
      Me.Controls.Add(Me.cmdNew)
      Me.Controls.Add(Me.lblSchedule)
      Me.Controls.Add(Me.lblDesc)
      Me.Cursor = System.Windows.Forms.Cursors.Default
      Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
      Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
      Me.Location = New System.Drawing.Point(120, 61)
      Me.MaximizeBox = False
      Me.MinimizeBox = False
      Me.Name = "frmSchedule"
      Me.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me.ShowInTaskbar = False
      Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
      Me.Tag = "SLBL0436"
      Me.Text = "iGaldera Service Synchronizer - Synchronization Schedule"
      Me.frDays.ResumeLayout(False)
      Me.frOptions.ResumeLayout(False)
      Me.frTimes.ResumeLayout(False)
      Me.frTimes.PerformLayout()
      Me.ResumeLayout(False)
      Me.PerformLayout()

   End Sub
   Friend WithEvents DTPickerEnd As System.Windows.Forms.DateTimePicker
   Friend WithEvents DTPickerStart As System.Windows.Forms.DateTimePicker
#End Region
End Class
