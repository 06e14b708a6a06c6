<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmAlert
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Friend WithEvents txtAlerts As System.Windows.Forms.TextBox

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.txtAlerts = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'txtAlerts
        '
        Me.txtAlerts.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtAlerts.Location = New System.Drawing.Point(0, 0)
        Me.txtAlerts.Multiline = True
        Me.txtAlerts.Name = "txtAlerts"
        Me.txtAlerts.ReadOnly = True
        Me.txtAlerts.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtAlerts.Size = New System.Drawing.Size(480, 260)
        Me.txtAlerts.TabIndex = 0
        '
        'frmAlert
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(480, 260)
        Me.Controls.Add(Me.txtAlerts)
        Me.Name = "frmAlert"
        Me.ShowInTaskbar = False
        Me.Text = "Alerts"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
