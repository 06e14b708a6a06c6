Imports System.Windows.Forms
Imports System.Threading

Partial Public Class frmConsole
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Windows Forms timers raise Tick on the UI thread, so their handlers may update the status
    ''' bar and menus directly, but a slow handler freezes the whole window.
    ''' </summary>
    Public WithEvents tmrSerialSyncMonitor As System.Windows.Forms.Timer
    Public WithEvents tmrSyncScheduleMonitor As System.Windows.Forms.Timer
    ''' <summary>
    ''' Fields are declared WithEvents so that handlers can bind to them with Handles clauses.
    ''' Renaming or removing a field breaks any Handles clause that names it. Reassigning a field
    ''' moves its handlers to the new object.
    ''' </summary>
    Public WithEvents _StatusBarBss_Panel1 As ToolStripStatusLabel
    Public WithEvents _StatusBarBss_Panel2 As ToolStripStatusLabel
    Public WithEvents _StatusBarBss_Panel3 As ToolStripStatusLabel
    Public WithEvents _StatusBarBss_Panel4 As ToolStripStatusLabel
    Public WithEvents _StatusBarBss_Panel5 As ToolStripStatusLabel
    Public WithEvents _StatusBarBss_Panel6 As ToolStripStatusLabel
    Public WithEvents _StatusBarBss_Panel7 As ToolStripStatusLabel
    Public WithEvents StatusBarBss As System.Windows.Forms.StatusStrip
    Public WithEvents mExit As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mApplication As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mSchedules As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mSeparator As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mRefresh As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mAlerts As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mView As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mSync As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mSerial As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mLogin As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mSettings As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mReset As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mAudit As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mFulldata As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mChangeData As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mSynchronize As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mTools As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mBaaNSS As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mHelp As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
End Class
