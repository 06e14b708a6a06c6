<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSched
	Inherits System.Windows.Forms.Form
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

	Public WithEvents cmdCancel As System.Windows.Forms.Button
	Public WithEvents cmdOk As System.Windows.Forms.Button
	Public WithEvents txtDesc As System.Windows.Forms.TextBox
	Public WithEvents txtSchedule As System.Windows.Forms.TextBox
	Public WithEvents lblDesc As System.Windows.Forms.Label
	Public WithEvents lblSchedule As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSched))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.cmdCancel = New System.Windows.Forms.Button
		Me.cmdOk = New System.Windows.Forms.Button
		Me.txtDesc = New System.Windows.Forms.TextBox
		Me.txtSchedule = New System.Windows.Forms.TextBox
		Me.lblDesc = New System.Windows.Forms.Label
		Me.lblSchedule = New System.Windows.Forms.Label
		Me.SuspendLayout()
		Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
		Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdCancel.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdCancel.Location = New System.Drawing.Point(248, 88)
		Me.cmdCancel.Name = "cmdCancel"
		Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdCancel.Size = New System.Drawing.Size(73, 25)
		Me.cmdCancel.TabIndex = 5
		Me.cmdCancel.Tag = "SLBL0428"
		Me.cmdCancel.Text = "Cancel"
		Me.cmdCancel.UseVisualStyleBackColor = False
		Me.cmdOk.BackColor = System.Drawing.SystemColors.Control
		Me.cmdOk.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdOk.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdOk.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdOk.Location = New System.Drawing.Point(168, 88)
		Me.cmdOk.Name = "cmdOk"
		Me.cmdOk.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdOk.Size = New System.Drawing.Size(73, 25)
		Me.cmdOk.TabIndex = 4
		Me.cmdOk.Tag = "SLBL0254"
		Me.cmdOk.Text = "OK"
		Me.cmdOk.UseVisualStyleBackColor = False
		Me.txtDesc.AcceptsReturn = True
		Me.txtDesc.BackColor = System.Drawing.SystemColors.Window
		Me.txtDesc.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtDesc.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtDesc.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtDesc.Location = New System.Drawing.Point(88, 48)
		Me.txtDesc.MaxLength = 45
		Me.txtDesc.Name = "txtDesc"
		Me.txtDesc.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtDesc.Size = New System.Drawing.Size(233, 20)
		Me.txtDesc.TabIndex = 3
		Me.txtSchedule.AcceptsReturn = True
		Me.txtSchedule.BackColor = System.Drawing.SystemColors.Window
		Me.txtSchedule.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtSchedule.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtSchedule.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtSchedule.Location = New System.Drawing.Point(88, 16)
		Me.txtSchedule.MaxLength = 6
		Me.txtSchedule.Name = "txtSchedule"
		Me.txtSchedule.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtSchedule.Size = New System.Drawing.Size(89, 20)
		Me.txtSchedule.TabIndex = 2
		Me.lblDesc.BackColor = System.Drawing.SystemColors.ActiveBorder
		Me.lblDesc.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblDesc.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblDesc.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblDesc.Location = New System.Drawing.Point(16, 56)
		Me.lblDesc.Name = "lblDesc"
		Me.lblDesc.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblDesc.Size = New System.Drawing.Size(97, 17)
		Me.lblDesc.TabIndex = 1
		Me.lblDesc.Tag = "SLBL0431"
		Me.lblDesc.Text = "Description"
		Me.lblSchedule.BackColor = System.Drawing.SystemColors.ActiveBorder
		Me.lblSchedule.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblSchedule.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblSchedule.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblSchedule.Location = New System.Drawing.Point(16, 16)
		Me.lblSchedule.Name = "lblSchedule"
		Me.lblSchedule.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblSchedule.Size = New System.Drawing.Size(97, 17)
		Me.lblSchedule.TabIndex = 0
		Me.lblSchedule.Tag = "SLBL0283"
		Me.lblSchedule.Text = "Schedule"
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.ActiveBorder
		Me.ClientSize = New System.Drawing.Size(328, 117)
		Me.Controls.Add(Me.cmdCancel)
		Me.Controls.Add(Me.cmdOk)
		Me.Controls.Add(Me.txtDesc)
		Me.Controls.Add(Me.txtSchedule)
		Me.Controls.Add(Me.lblDesc)
		Me.Controls.Add(Me.lblSchedule)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Location = New System.Drawing.Point(4, 23)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmSched"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Tag = "SLBL0459"
		Me.Text = "New Schedule"
		Me.ResumeLayout(False)
		Me.PerformLayout()
	End Sub
#End Region 
End Class
