Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label85 As System.Windows.Forms.Label
    Friend WithEvents lblCloud As System.Windows.Forms.Label
    Friend WithEvents Label89 As System.Windows.Forms.Label
    Friend WithEvents lblAllowRequestDNS As System.Windows.Forms.Label
    Friend WithEvents cmdMikrotik_ReadNow As System.Windows.Forms.Button
    Friend WithEvents cmdMikrotik_Find As System.Windows.Forms.Button
    Friend WithEvents txtMikrotik_Password As System.Windows.Forms.TextBox
    Friend WithEvents Label96 As System.Windows.Forms.Label
    Friend WithEvents txtMikrotik_User As System.Windows.Forms.TextBox
    Friend WithEvents Label98 As System.Windows.Forms.Label
    Friend WithEvents txtMikrotik_IP As System.Windows.Forms.TextBox
    Friend WithEvents Label100 As System.Windows.Forms.Label
    Friend WithEvents cmdMikrotik_Save As System.Windows.Forms.Button
    Friend WithEvents Label82 As System.Windows.Forms.Label
    Friend WithEvents lblMikrotik_LastRead As System.Windows.Forms.Label
    Friend WithEvents cmdNewID As System.Windows.Forms.Button
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents cmdSfcScanNow As System.Windows.Forms.Button
    Friend WithEvents txtSfcResult As System.Windows.Forms.TextBox
    Friend WithEvents Label102 As System.Windows.Forms.Label
    Friend WithEvents lblSfcProcessID As System.Windows.Forms.Label
    Friend WithEvents Label104 As System.Windows.Forms.Label
    Friend WithEvents TimerSfc As System.Windows.Forms.Timer
    Friend WithEvents cmdSfcKill As System.Windows.Forms.Button
    Friend WithEvents Sfc_Wait As System.Windows.Forms.PictureBox
    Friend WithEvents cboSfc_Minute As System.Windows.Forms.ComboBox
    Friend WithEvents Label105 As System.Windows.Forms.Label
    Friend WithEvents cboSfc_Hour As System.Windows.Forms.ComboBox
    Friend WithEvents Label106 As System.Windows.Forms.Label
    Friend WithEvents lblSfcLastRun As System.Windows.Forms.Label
    Friend WithEvents GroupBoxSfc As System.Windows.Forms.GroupBox
    Friend WithEvents chkSfc As System.Windows.Forms.CheckBox
    Friend WithEvents TimerTasks As System.Windows.Forms.Timer
    Friend WithEvents Seconds_To_Run As System.Windows.Forms.ColumnHeader
    Friend WithEvents lblSfcTimer As System.Windows.Forms.Label
    Friend WithEvents PictureBoxSfcWait As System.Windows.Forms.PictureBox
    Friend WithEvents cmdSfcReloadLog As System.Windows.Forms.Button
    Friend WithEvents cmdSfcSave As System.Windows.Forms.Button
    Friend WithEvents cmdSfcLoadSettings As System.Windows.Forms.Button

    Private Enum ListCol_Tasks
        ID = 0
        Date_Time_To_Run_At = 1
        TaskName = 2
        Task_e = 3
        Result_e = 4
        CommantType = 5
        Date_Start = 6
        Date_End = 7
        ReportedToServer = 8
        Task_Ran = 9
        Seconds_To_Run = 10
    End Enum

    Private Enum StuffToUpdate
        ThisComputer = 1
        HardDrives = 2
        Processes = 3
        Services = 4
        AnyDeskAndSessions = 5
        ILO = 6
        WindowsUpdate = 7
        Mikrotik = 8
    End Enum

    Private Enum WhatToDo_e
        CheckNow = 0
        DownloadNow = 1
        InstallNow = 2
        CheckDownloadAndInstall = 3
    End Enum
End Class
