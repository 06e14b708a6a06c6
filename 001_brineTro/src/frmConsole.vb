' Declares the controls and form-level state of a Windows Forms console window: menus, a status
' strip, a table tree, a details grid, a tab control of settings pages, timers and a tray icon.
' Option Compare Text makes every string comparison in this file case-insensitive, so code here
' matching "abc" to "ABC" finds them equal; other files of the same partial class keep their own
' setting. The constructor builds the controls and Dispose releases the component container, so
' every control field stays Nothing until construction finishes. The remaining fields hold layout
' measures, order-status bit flags, per-schedule arrays and worker-thread references.
Option Compare Text

Imports System.Threading

#If UseBssERPDB8 Then
Imports OpenWorld.Adapter.Boi
#End If

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmConsole
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
    ''' <summary>
    ''' MyBase.New must run first so the Form base is set up; InitializeComponent then creates the
    ''' controls, and any code touching a control field before that call would see Nothing.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub
    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Disposing is True only on an explicit Dispose call, not during finalization, so managed
        ' components are released only on that path.
        If Disposing Then
            ' components can still be Nothing if no component was ever added to it, so the check
            ' avoids a NullReferenceException.
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        ' Runs whatever the Disposing value, so the base form always releases its own resources
        ' and window handle.
        MyBase.Dispose(Disposing)
    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' Public, unlike the Friend controls, so code outside this assembly can reach it too.
    ''' </summary>
    Public ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' A Windows Forms Timer raises Tick on the UI thread, so handlers for the timers in this class
    ''' can touch controls directly, but a slow handler freezes the window until it returns.
    ''' </summary>
    Friend WithEvents tmrSerialSyncMonitor As System.Windows.Forms.Timer
    Friend WithEvents tmrSyncScheduleMonitor As System.Windows.Forms.Timer
    Friend WithEvents _StatusBarBss_Panel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents _StatusBarBss_Panel2 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents _StatusBarBss_Panel3 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents _StatusBarBss_Panel4 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents _StatusBarBss_Panel5 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents _StatusBarBss_Panel6 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents _StatusBarBss_Panel7 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents StatusBarBss As System.Windows.Forms.StatusStrip
    ''' <summary>
    ''' WithEvents lets handlers be bound with Handles clauses; assigning a new control to one of
    ''' these fields moves those handlers to the new object.
    ''' </summary>
    Friend WithEvents mExit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mApplication As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mSchedules As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mRefresh As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mAlerts As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mView As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mSync As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mSerial As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mLogin As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mSettings As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mReset As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mAudit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mFulldata As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mChangeData As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mSynchronize As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mTools As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mBaaNSS As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
    Friend WithEvents ToolStripContainer1 As System.Windows.Forms.ToolStripContainer
    Friend WithEvents SplitContainerMain As System.Windows.Forms.SplitContainer
    Friend WithEvents TreeTables As System.Windows.Forms.TreeView
    Friend WithEvents SplitContainerDetails As System.Windows.Forms.SplitContainer
    Friend WithEvents FrameMess As System.Windows.Forms.Panel
    Friend WithEvents GridInfo As System.Windows.Forms.DataGridView
    Friend WithEvents FrameDetails As System.Windows.Forms.Panel
    Friend WithEvents FrameLine As System.Windows.Forms.GroupBox
    Friend WithEvents lblDate As System.Windows.Forms.Label
    Friend WithEvents lblLUTM As System.Windows.Forms.Label
    Friend WithEvents lblTable As System.Windows.Forms.Label
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdOnlyChanged As System.Windows.Forms.Button
    Friend WithEvents cmdFullTable As System.Windows.Forms.Button
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' Shows an icon in the notification area; it appears and disappears with its Visible property,
    ''' independent of whether the form is shown.
    ''' </summary>
    Friend WithEvents NotifyAlert As System.Windows.Forms.NotifyIcon
    Friend WithEvents mnuNotifyPopup As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ShowAlertsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmrFullSyncTimeout As System.Windows.Forms.Timer
    Friend WithEvents pnlTableName As System.Windows.Forms.Panel
    Friend WithEvents lblTDesc As System.Windows.Forms.Label
    Friend WithEvents lblSeprator As System.Windows.Forms.Label
    Friend WithEvents lblTCode As System.Windows.Forms.Label
    Friend WithEvents TSConfig As System.Windows.Forms.TabControl
    Friend WithEvents tabSettings As System.Windows.Forms.TabPage
    Friend WithEvents FrameSettings As System.Windows.Forms.GroupBox
    Friend WithEvents ComboSchedule As System.Windows.Forms.ComboBox
    Friend WithEvents lblSchedule As System.Windows.Forms.Label
    Friend WithEvents lblAutoSync As System.Windows.Forms.Label
    Friend WithEvents CheckAutoSync As System.Windows.Forms.CheckBox
    Friend WithEvents lblInfo4 As System.Windows.Forms.Label
    Friend WithEvents lblSchedDesc As System.Windows.Forms.Label
    Friend WithEvents lblInfo31 As System.Windows.Forms.Label
    Friend WithEvents lblInfo32 As System.Windows.Forms.Label
    Friend WithEvents lblInfo33 As System.Windows.Forms.Label
    Friend WithEvents lblInfo22 As System.Windows.Forms.Label
    Friend WithEvents lblInfo23 As System.Windows.Forms.Label
    Friend WithEvents lblInfo21 As System.Windows.Forms.Label
    Friend WithEvents lblInfo12 As System.Windows.Forms.Label
    Friend WithEvents lblInfo11 As System.Windows.Forms.Label
    Friend WithEvents lblInfo13 As System.Windows.Forms.Label
    Friend WithEvents tabSOFilter As System.Windows.Forms.TabPage
    Friend WithEvents optionClosedOrders As System.Windows.Forms.RadioButton
    Friend WithEvents optionCostedOrders As System.Windows.Forms.RadioButton
    Friend WithEvents optionAllOrders As System.Windows.Forms.RadioButton
    Friend WithEvents tabObjectsFilter As System.Windows.Forms.TabPage
    Friend WithEvents optionOnlyTopobjects As System.Windows.Forms.RadioButton
    Friend WithEvents optionAllobjects As System.Windows.Forms.RadioButton
    Friend WithEvents cmbObjectType As System.Windows.Forms.ComboBox
    Friend WithEvents lblObjectType As System.Windows.Forms.Label
    Friend WithEvents tabCalendar As System.Windows.Forms.TabPage
    Friend WithEvents txtBsscal As System.Windows.Forms.TextBox
    Friend WithEvents lblBssCal As System.Windows.Forms.Label
    Friend WithEvents tabPriceBooks As System.Windows.Forms.TabPage
    Friend WithEvents cmbFilterESRPriceBook As System.Windows.Forms.ComboBox
    Friend WithEvents tabLNGeneral As System.Windows.Forms.TabPage
    Friend WithEvents txtBatchSize As System.Windows.Forms.TextBox
    Friend WithEvents lblBatch As System.Windows.Forms.Label
    Friend WithEvents txt_pubBC As System.Windows.Forms.ComboBox
    Friend WithEvents txt_ClientBC As System.Windows.Forms.ComboBox
    Friend WithEvents lblSyncObj As System.Windows.Forms.Label
    Friend WithEvents lblSyncObjStatus As System.Windows.Forms.Label
    Friend WithEvents lblLastPL As System.Windows.Forms.Label
    Friend WithEvents lbl_LastPL As System.Windows.Forms.Label
    Friend WithEvents lbl_pubBC As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lbl_bid As System.Windows.Forms.Label
    Friend WithEvents lbl_BidName As System.Windows.Forms.Label
    Friend WithEvents tabMultyApplyClientBC As System.Windows.Forms.TabPage
    Friend WithEvents ComboBCApplyToAll As System.Windows.Forms.ComboBox
    Friend WithEvents lblClientBCAll As System.Windows.Forms.Label
    Friend WithEvents lblRecords As System.Windows.Forms.Label
    Friend WithEvents tabCalendarforLN As System.Windows.Forms.TabPage
    Friend WithEvents lblDateTo As System.Windows.Forms.Label
    Friend WithEvents lblDateFrom As System.Windows.Forms.Label
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents RadioButton4 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton5 As System.Windows.Forms.RadioButton
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents ComboBox3 As System.Windows.Forms.ComboBox
    Friend WithEvents TabPage6 As System.Windows.Forms.TabPage
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents ComboBox4 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox5 As System.Windows.Forms.ComboBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents TabPage7 As System.Windows.Forms.TabPage
    Friend WithEvents ComboBox6 As System.Windows.Forms.ComboBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    ''' <summary>
    ''' Despite the DatePicker names, these two are NumericUpDown controls, so their Value is a
    ''' Decimal number, not a DateTime.
    ''' </summary>
    Friend WithEvents DatePickerTo As System.Windows.Forms.NumericUpDown
    Friend WithEvents DatePickerFrom As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblClientBCMessage As System.Windows.Forms.Label
    Friend WithEvents mnuLogs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuApplicationLog As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRequestLog As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDatabaseLog As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents chkSyncFlag As System.Windows.Forms.CheckBox
    Friend WithEvents txtDestinationTimeout As System.Windows.Forms.TextBox
    Friend WithEvents lblTimeout As System.Windows.Forms.Label
    Friend WithEvents lblMessages As System.Windows.Forms.Label
    Friend WithEvents JavaServerLogToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MnuJavaServer As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuStartJavaServer As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuStopJavaServer As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MnuRestartJavaServer As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents txtMessageBox As System.Windows.Forms.TextBox
    ''' <summary>
    ''' A RichTextBox alongside the plain txtMessageBox, so formatted text can be shown in this one
    ''' while the other holds plain text.
    ''' </summary>
    Friend WithEvents txtMessageBoxRTF As System.Windows.Forms.RichTextBox
    Friend WithEvents MnuDataXML As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuRetainDataXML As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuClearDataXML As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents optionCompletedOrders As System.Windows.Forms.RadioButton
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuRetainDataSQL As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuClearDataSQL As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents txtSyncTimeout As System.Windows.Forms.TextBox
    Friend WithEvents lblSyncTimeout As System.Windows.Forms.Label
#End Region

#Region "Designer Controls"

    ''' <summary>
    ''' Fixed integer layout measures; being Const, each is replaced by its value at compile time
    ''' and cannot change at run time.
    ''' </summary>
    Private Const BORDER_WIDTH As Integer = 15
    Private Const BORDER_HEIGHT As Integer = 40
    Private Const SEPARATOR_WIDTH As Integer = 25
    Private Const TITLEBAR_HEIGHT As Integer = 450
    Private Const MENUBAR_HEIGHT As Integer = 200
    Private Const FRAMES_GAP As Integer = 200
    Private Const FRAME_TO_BOTTOM_GAP As Integer = 100
    Private Const MESSAGEBOX_MINHEIGHT As Integer = 500
    Private Const MESSAGEBOX_TOP As Integer = 355
    Private Const MAXGRIDHEIGHT As Integer = 7000
    ''' <summary>
    ''' In Visual Basic .NET one As clause covers every name in the list, so all four are String;
    ''' unlike the constants they start as Nothing and can be assigned at run time.
    ''' </summary>
    Private INFO_BA, INFO_FT, INFO_CD, INFO_RE As String
    Private INFO_EA As String
    ''' <summary>
    ''' 128 is the next power of two after Cancelled (64), so this bit never overlaps any
    ''' order-status flag if both are kept in one Integer.
    ''' </summary>
    Private Const SYNCHRONIZE_ALL_ESR_TABLES As Integer = 128


    ''' <summary>
    ''' The order-status values are distinct powers of two, so several can be combined in one
    ''' Integer and tested one by one; for example Completed Or Costed gives 8 Or 16 = 24, and 24
    ''' And Costed is non-zero while 24 And Closed_Renamed is 0.
    ''' </summary>
    Private Const Free As Integer = 1
    Private Const Planned As Integer = 2
    Private Const Released As Integer = 4
    Private Const Completed As Integer = 8
    Private Const Costed As Integer = 16
    Private Const Closed_Renamed As Integer = 32
    Private Const Cancelled As Integer = 64

    ''' <summary>
    ''' A fixed string of five space characters.
    ''' </summary>
    Private Const EXTRA_SPACE As String = "     "

    ''' <summary>
    ''' Typed by the BSS_Record structure of modCommon.
    ''' </summary>
    Private Hold_Table As modCommon.BSS_Record
    ''' <summary>
    ''' The hold* fields match settings controls by name and by type: Boolean beside a check box,
    ''' String beside combo and text boxes, Integer for the filter flag.
    ''' </summary>
    Private holdCheckAutoSync As Boolean
    Private holdComboScheduleText As String
    ''' <summary>
    ''' Boolean fields start False, so no data counts as changed until code sets this flag.
    ''' </summary>
    Private DataIsChanged As Boolean
    Private LastNodeWasTableNode As Boolean
    Private holdFilterFlag As Integer
    Private holdSyncFlag As Boolean
    Private holdClientBuscomponent As String
    Private holdBatchsize As String
    Private holdpublisher As String
    Private holdDestTimeout As String
    Private holdSyncTimeout As String
    ''' <summary>
    ''' Thread reference kept at form level so other members can reach the same thread object after
    ''' it has been started.
    ''' </summary>
    Private oThreadXMLProcessor As System.Threading.Thread
    ''' <summary>
    ''' Public, so code outside the form can read or replace the handler.
    ''' </summary>
    Public MessHandler As clsMessHandler

    ''' <summary>
    ''' Declared WithEvents so this form can handle events of the schedule form through Handles
    ''' clauses; it is Nothing until an instance is assigned.
    ''' </summary>
    Friend WithEvents DefineSchedules As frmSchedule
#End Region

    Private retval As Object '** Variable to hold the value used to check the value returned by message box function
    ''' <summary>
    ''' A Visual Basic bound of 328 gives 329 elements, indexes 0 to 328; all three arrays share
    ''' that bound, so any index valid in one is valid in the others.
    ''' </summary>
    Private Start_Due(328) As Boolean '** Array to hold the status indicating if a schedule is due
    Private End_Due(328) As Boolean '** Array to hold the status indicating if an expired schedule is still being executed
    ''' <summary>
    ''' Integer elements start at 0, so each counter begins from zero before any schedule is
    ''' checked.
    ''' </summary>
    Private Sync_Is_Past(328) As Integer '** Array to hold the counter for how many times a synchronization is delayed or not executed

    ''' <summary>
    ''' Declared with Dim at class level, which in a class means Private, the same access as the
    ''' Private fields around it.
    ''' </summary>
    Dim EffWidth As Integer

    ''' <summary>
    ''' Integer field starting at 0 until code assigns it.
    ''' </summary>
    Private RealHeight As Integer

    ''' <summary>
    ''' Left and right positions are kept as a pair; both start at 0.
    ''' </summary>
    Dim Separator_Left As Integer
    Dim Separator_Right As Integer
    ''' <summary>
    ''' Double, not Integer, so a ratio such as 1.5 keeps its fraction.
    ''' </summary>
    Dim XFactor As Double

    '** Used for disabling resize handling for Form Resize event
    Dim bResizeForm As Boolean

    '** Variable for preventing event from firing repeatedly
    Public txtRefCount As Integer

    '** Variable to hold the latest value of selected node in BSS Tree
    Private SelectedNode As TreeNode

    '** Object variable for mapping SrvSynInstance passed to constructor
    Private oSrvSynInstanceHandler As Object

    ''' <summary>
    ''' Public flags readable from outside the form; both start False.
    ''' </summary>
    Public frmConsoleLoaded As Boolean
    Public BypassQueryUnload As Boolean

    ''' <summary>
    ''' The watcher type comes from the SynchronizerDataCopyLN namespace; the field is Nothing until
    ''' an instance is created.
    ''' </summary>
    Private oXMLProcessor As SynchronizerDataCopyLN.XMLFileWatcher

    ' Holds Fatal error in case of datamigration.
    ''' <summary>
    ''' This is the field shown to the user by the error handlers. The handlers build a local of the
    ''' same name, which hides it, and write only the local to the log.
    ''' </summary>
    Private FatalError As String

    ' Determines the level (in connected tables) we are currently into.
    Public TreeLevel As Integer
    ''' <summary>
    ''' The explicit False matches the default a Boolean field would get anyway.
    ''' </summary>
    Public ApplyToAll_LN As Boolean = False

    ' added for getting the Sync Object Status Information
    Private tRecords As Thread
    ''' <summary>
    ''' A second worker-thread reference; any work these threads do on the form's controls has to go
    ''' through Invoke or BeginInvoke, because Windows Forms controls belong to the thread that
    ''' created them.
    ''' </summary>
    Private tSyncObjStatus As Thread

End Class
