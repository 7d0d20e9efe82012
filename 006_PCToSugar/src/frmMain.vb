' Declares the shared state of the main window's partial class: a reboot time plus the controls,
' timers, context menus and a Windows service controller, each held as WithEvents so any method of
' frmMain can handle its events with a Handles clause. Because these are class-level fields, every
' partial part of frmMain reads and writes the same instances. Timer is aliased to
' System.Windows.Forms.Timer, so every Timer field raises Tick on the UI thread. The controls fall
' into groups: hard drives, processes, services, ILO, configuration, server registration, internet
' speed and scheduled tasks.
Imports System.Math
Imports System.Data.SqlClient
Imports System.ServiceProcess
Imports Microsoft.Win32
Imports System.Threading
Imports Timer = System.Windows.Forms.Timer
Imports System.ComponentModel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    'Configuration

    'Windows Update 
    'reboot
    ''' <summary>
    ''' A Date field starts at Date.MinValue. Until a reboot time is assigned, any check such as
    ''' mdRebootDateTime &lt;= Now is already true.
    ''' </summary>
    Private mdRebootDateTime As Date 'if weekly or monthly      

    ''' <summary>
    ''' Typed as IContainer so non-visual components can be held. Nothing here creates it, so it
    ''' stays Nothing until it is assigned.
    ''' </summary>
    Private components As IContainer

    Friend WithEvents lblBackColor As ToolStripStatusLabel
    Friend WithEvents lblStatus As ToolStripStatusLabel
    ''' <summary>
    ''' System.Threading is also imported, so an unqualified Timer would be ambiguous between two
    ''' classes; the alias makes this and the other Timer fields the Windows Forms kind.
    ''' </summary>
    Friend WithEvents TimerTime As Timer
    Friend WithEvents cmdSaveHardDrives As Button
    Friend WithEvents cmdSaveProcesses As Button
    Friend WithEvents cmdSaveServices As Button
    Friend WithEvents lblAnyDeskVersion As Label
    Friend WithEvents Label23 As Label
    Friend WithEvents cmdSaveILO As Button
    Friend WithEvents cmdRefreshILO As Button
    Friend WithEvents TimerService As Timer
    ''' <summary>
    ''' A ServiceController only reaches a service once its ServiceName is set, and Status stays a
    ''' snapshot until Refresh is called.
    ''' </summary>
    Friend WithEvents scPcToSugarService As ServiceProcess.ServiceController
    Friend WithEvents rcPrintersList As ContextMenuStrip
    Friend WithEvents RefreshToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents cmdKeepOnTop As ToolStripButton
    Friend WithEvents cmdSaveConfiguration As Button
    Friend WithEvents Timer100 As Timer
    Friend WithEvents cmdRegisterOnServer As Button
    Friend WithEvents LabelRelationID As Label
    Friend WithEvents rcInternetSpeed As ContextMenuStrip
    Friend WithEvents TestInternetSpeedNowToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents LabelAccountID As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents cboExternalIpSearcher As ComboBox
    Friend WithEvents TimerReport As Timer
    Friend WithEvents cmdRefreshThisComputer As Button
    Friend WithEvents Label12 As Label
    Friend WithEvents cboHardDriveInterval As ComboBox
    Friend WithEvents Label13 As Label
    Friend WithEvents cboProcessesInterval As ComboBox
    Friend WithEvents Label22 As Label
    Friend WithEvents cboIloInterval As ComboBox
    Friend WithEvents Label33 As Label
    Friend WithEvents cboConfiguration As ComboBox
    Friend WithEvents chkFullLogMode As CheckBox
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents cmdSaveAll As ToolStripButton
    Friend WithEvents cmdRefreshEverything As ToolStripButton
    Friend WithEvents ToolStripStatusLabel1 As ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel2 As ToolStripStatusLabel
    Friend WithEvents lblRunningElevated As ToolStripStatusLabel
    Friend WithEvents lblAssociatedAccountSpliter As ToolStripStatusLabel
    Friend WithEvents lblAssociatedAccountWarning As ToolStripStatusLabel
    ''' <summary>
    ''' Declared as a TextBox despite its lbl prefix, so it has a TextBox's selection and editing
    ''' members rather than a Label's.
    ''' </summary>
    Friend WithEvents lblRelationIdOnServer As TextBox
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator5 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator4 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents cmdOpenTaskScheduler As Button
    Friend WithEvents cmdSaveServiceControl As Button
    Friend WithEvents lblIloWarning As Label
    Friend WithEvents lblLastReadingHardDrives As Label
    Friend WithEvents Label34 As Label
    Friend WithEvents lblLastReadingProcesses As Label
    Friend WithEvents Label36 As Label
    Friend WithEvents lblLastReadingServices As Label
    Friend WithEvents Label39 As Label
    Friend WithEvents Task_tab As TabPage
    Friend WithEvents lstTasks As ListView
    ''' <summary>
    ''' These headers only appear once they are added to a ListView's Columns collection and that
    ''' ListView's View is Details.
    ''' </summary>
    Friend WithEvents ID_c As ColumnHeader
    Friend WithEvents DateToRun_c As ColumnHeader
    Friend WithEvents TaskName_c As ColumnHeader
End Class
