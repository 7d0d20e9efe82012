<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAsi
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAsi))
        Me.lstActiveSessions = New System.Windows.Forms.ListView()
        Me.Session_e = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.UserName_e = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.State_e = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.IdleTime_ed = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ClientBuildNumber_e = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ClientDisplay_e = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ClientIP_e = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.RemotePC_e = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ConnectTime_e = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.CurrentTime_e = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.DisconnectTime_e = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.DomainName_e = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.LastInputTime_e = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.LoginTime_e = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Server_e = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.UserAccount_e = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.WindowStationName_e = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.MemoryUsed_e = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.GroupBox13 = New System.Windows.Forms.GroupBox()
        Me.lblAnyDeskVersion = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblAnydeskName = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.lblAnyDeskID = New System.Windows.Forms.Label()
        Me.Label101 = New System.Windows.Forms.Label()
        Me.chkAnyDeskKeepUpToDate = New System.Windows.Forms.CheckBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.lblExternalIpFetching = New System.Windows.Forms.Label()
        Me.lblISP = New System.Windows.Forms.TextBox()
        Me.lblIspCity = New System.Windows.Forms.TextBox()
        Me.lblExternalIP = New System.Windows.Forms.TextBox()
        Me.lblExternalIPSeconds = New System.Windows.Forms.Label()
        Me.Label112 = New System.Windows.Forms.Label()
        Me.Label111 = New System.Windows.Forms.Label()
        Me.lblGetExternalIP = New System.Windows.Forms.Label()
        Me.cboExternalIpSearcher = New System.Windows.Forms.ComboBox()
        Me.cmdFetchExternalIP = New System.Windows.Forms.Button()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.lblStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.GroupBox13.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lstActiveSessions
        '
        Me.lstActiveSessions.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.Session_e, Me.UserName_e, Me.State_e, Me.IdleTime_ed, Me.ClientBuildNumber_e, Me.ClientDisplay_e, Me.ClientIP_e, Me.RemotePC_e, Me.ConnectTime_e, Me.CurrentTime_e, Me.DisconnectTime_e, Me.DomainName_e, Me.LastInputTime_e, Me.LoginTime_e, Me.Server_e, Me.UserAccount_e, Me.WindowStationName_e, Me.MemoryUsed_e})
        Me.lstActiveSessions.Location = New System.Drawing.Point(12, 12)
        Me.lstActiveSessions.Name = "lstActiveSessions"
        Me.lstActiveSessions.Size = New System.Drawing.Size(513, 116)
        Me.lstActiveSessions.TabIndex = 132
        Me.lstActiveSessions.UseCompatibleStateImageBehavior = False
        Me.lstActiveSessions.View = System.Windows.Forms.View.Details
        '
        'Session_e
        '
        Me.Session_e.Text = "Session_e"
        '
        'UserName_e
        '
        Me.UserName_e.Text = "UserName_e"
        '
        'State_e
        '
        Me.State_e.Text = "State_e"
        '
        'IdleTime_ed
        '
        Me.IdleTime_ed.Text = "IdleTime_e"
        '
        'ClientBuildNumber_e
        '
        Me.ClientBuildNumber_e.Text = "ClientBuildNumber_e"
        '
        'ClientDisplay_e
        '
        Me.ClientDisplay_e.Text = "ClientDisplay_e"
        '
        'ClientIP_e
        '
        Me.ClientIP_e.Text = "ClientIP_e"
        '
        'RemotePC_e
        '
        Me.RemotePC_e.Text = "RemotePC_e"
        '
        'ConnectTime_e
        '
        Me.ConnectTime_e.Text = "ConnectTime_e"
        '
        'CurrentTime_e
        '
        Me.CurrentTime_e.Text = "CurrentTime_e"
        '
        'DisconnectTime_e
        '
        Me.DisconnectTime_e.Text = "DisconnectTime_e"
        '
        'DomainName_e
        '
        Me.DomainName_e.Text = "DomainName_e"
        '
        'LastInputTime_e
        '
        Me.LastInputTime_e.Text = "LastInputTime_e"
        '
        'LoginTime_e
        '
        Me.LoginTime_e.Text = "LoginTime_e"
        '
        'Server_e
        '
        Me.Server_e.Text = "Server_e"
        '
        'UserAccount_e
        '
        Me.UserAccount_e.Text = "UserAccount_e"
        '
        'WindowStationName_e
        '
        Me.WindowStationName_e.Text = "WindowStationName_e"
        '
        'MemoryUsed_e
        '
        Me.MemoryUsed_e.Text = "MemoryUsed_e"
        Me.MemoryUsed_e.Width = 0
        '
        'GroupBox13
        '
        Me.GroupBox13.Controls.Add(Me.lblAnyDeskVersion)
        Me.GroupBox13.Controls.Add(Me.Label2)
        Me.GroupBox13.Controls.Add(Me.lblAnydeskName)
        Me.GroupBox13.Controls.Add(Me.Label9)
        Me.GroupBox13.Controls.Add(Me.lblAnyDeskID)
        Me.GroupBox13.Controls.Add(Me.Label101)
        Me.GroupBox13.Controls.Add(Me.chkAnyDeskKeepUpToDate)
        Me.GroupBox13.Location = New System.Drawing.Point(531, 4)
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.Size = New System.Drawing.Size(378, 124)
        Me.GroupBox13.TabIndex = 133
        Me.GroupBox13.TabStop = False
        Me.GroupBox13.Text = "AnyDesk"
        '
        'lblAnyDeskVersion
        '
        Me.lblAnyDeskVersion.AutoSize = True
        Me.lblAnyDeskVersion.Location = New System.Drawing.Point(148, 66)
        Me.lblAnyDeskVersion.Name = "lblAnyDeskVersion"
        Me.lblAnyDeskVersion.Size = New System.Drawing.Size(40, 13)
        Me.lblAnyDeskVersion.TabIndex = 8
        Me.lblAnyDeskVersion.Text = "0.0.0.0"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(39, 66)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(88, 13)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "AnyDesk Version"
        '
        'lblAnydeskName
        '
        Me.lblAnydeskName.AutoSize = True
        Me.lblAnydeskName.Location = New System.Drawing.Point(148, 46)
        Me.lblAnydeskName.Name = "lblAnydeskName"
        Me.lblAnydeskName.Size = New System.Drawing.Size(55, 13)
        Me.lblAnydeskName.TabIndex = 6
        Me.lblAnydeskName.Text = "00000000"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(39, 46)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(75, 13)
        Me.Label9.TabIndex = 5
        Me.Label9.Text = "AnyDesk Alias"
        '
        'lblAnyDeskID
        '
        Me.lblAnyDeskID.AutoSize = True
        Me.lblAnyDeskID.Location = New System.Drawing.Point(148, 26)
        Me.lblAnyDeskID.Name = "lblAnyDeskID"
        Me.lblAnyDeskID.Size = New System.Drawing.Size(55, 13)
        Me.lblAnyDeskID.TabIndex = 3
        Me.lblAnyDeskID.Text = "00000000"
        '
        'Label101
        '
        Me.Label101.AutoSize = True
        Me.Label101.Location = New System.Drawing.Point(56, 26)
        Me.Label101.Name = "Label101"
        Me.Label101.Size = New System.Drawing.Size(64, 13)
        Me.Label101.TabIndex = 2
        Me.Label101.Text = "AnyDesk ID"
        '
        'chkAnyDeskKeepUpToDate
        '
        Me.chkAnyDeskKeepUpToDate.Checked = True
        Me.chkAnyDeskKeepUpToDate.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAnyDeskKeepUpToDate.Location = New System.Drawing.Point(70, 92)
        Me.chkAnyDeskKeepUpToDate.Name = "chkAnyDeskKeepUpToDate"
        Me.chkAnyDeskKeepUpToDate.Size = New System.Drawing.Size(244, 26)
        Me.chkAnyDeskKeepUpToDate.TabIndex = 1
        Me.chkAnyDeskKeepUpToDate.Text = "If AnyDesk is installed, Keep it up to date."
        Me.chkAnyDeskKeepUpToDate.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.cmdFetchExternalIP)
        Me.GroupBox3.Controls.Add(Me.cboExternalIpSearcher)
        Me.GroupBox3.Controls.Add(Me.lblExternalIpFetching)
        Me.GroupBox3.Controls.Add(Me.lblISP)
        Me.GroupBox3.Controls.Add(Me.lblIspCity)
        Me.GroupBox3.Controls.Add(Me.lblExternalIP)
        Me.GroupBox3.Controls.Add(Me.lblExternalIPSeconds)
        Me.GroupBox3.Controls.Add(Me.Label112)
        Me.GroupBox3.Controls.Add(Me.Label111)
        Me.GroupBox3.Controls.Add(Me.lblGetExternalIP)
        Me.GroupBox3.Location = New System.Drawing.Point(12, 150)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(450, 105)
        Me.GroupBox3.TabIndex = 134
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Networking"
        '
        'lblExternalIpFetching
        '
        Me.lblExternalIpFetching.AutoSize = True
        Me.lblExternalIpFetching.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblExternalIpFetching.Location = New System.Drawing.Point(51, 23)
        Me.lblExternalIpFetching.Name = "lblExternalIpFetching"
        Me.lblExternalIpFetching.Size = New System.Drawing.Size(57, 13)
        Me.lblExternalIpFetching.TabIndex = 11
        Me.lblExternalIpFetching.Text = "Fetching..."
        Me.lblExternalIpFetching.Visible = False
        '
        'lblISP
        '
        Me.lblISP.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblISP.Location = New System.Drawing.Point(136, 21)
        Me.lblISP.Name = "lblISP"
        Me.lblISP.Size = New System.Drawing.Size(301, 13)
        Me.lblISP.TabIndex = 1
        '
        'lblIspCity
        '
        Me.lblIspCity.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblIspCity.Location = New System.Drawing.Point(136, 37)
        Me.lblIspCity.Name = "lblIspCity"
        Me.lblIspCity.Size = New System.Drawing.Size(301, 13)
        Me.lblIspCity.TabIndex = 4
        '
        'lblExternalIP
        '
        Me.lblExternalIP.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblExternalIP.Location = New System.Drawing.Point(136, 53)
        Me.lblExternalIP.Name = "lblExternalIP"
        Me.lblExternalIP.Size = New System.Drawing.Size(301, 13)
        Me.lblExternalIP.TabIndex = 6
        '
        'lblExternalIPSeconds
        '
        Me.lblExternalIPSeconds.AutoSize = True
        Me.lblExternalIPSeconds.Location = New System.Drawing.Point(76, 37)
        Me.lblExternalIPSeconds.Name = "lblExternalIPSeconds"
        Me.lblExternalIPSeconds.Size = New System.Drawing.Size(31, 13)
        Me.lblExternalIPSeconds.TabIndex = 3
        Me.lblExternalIPSeconds.Text = "3600"
        '
        'Label112
        '
        Me.Label112.AutoSize = True
        Me.Label112.Location = New System.Drawing.Point(13, 37)
        Me.Label112.Name = "Label112"
        Me.Label112.Size = New System.Drawing.Size(47, 13)
        Me.Label112.TabIndex = 2
        Me.Label112.Text = "ISP City:"
        '
        'Label111
        '
        Me.Label111.AutoSize = True
        Me.Label111.Location = New System.Drawing.Point(13, 21)
        Me.Label111.Name = "Label111"
        Me.Label111.Size = New System.Drawing.Size(27, 13)
        Me.Label111.TabIndex = 0
        Me.Label111.Text = "ISP:"
        '
        'lblGetExternalIP
        '
        Me.lblGetExternalIP.AutoSize = True
        Me.lblGetExternalIP.Location = New System.Drawing.Point(13, 53)
        Me.lblGetExternalIP.Name = "lblGetExternalIP"
        Me.lblGetExternalIP.Size = New System.Drawing.Size(58, 13)
        Me.lblGetExternalIP.TabIndex = 5
        Me.lblGetExternalIP.Text = "External IP"
        '
        'cboExternalIpSearcher
        '
        Me.cboExternalIpSearcher.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboExternalIpSearcher.FormattingEnabled = True
        Me.cboExternalIpSearcher.Items.AddRange(New Object() {"Opt.1", "Opt.2"})
        Me.cboExternalIpSearcher.Location = New System.Drawing.Point(136, 72)
        Me.cboExternalIpSearcher.Name = "cboExternalIpSearcher"
        Me.cboExternalIpSearcher.Size = New System.Drawing.Size(61, 21)
        Me.cboExternalIpSearcher.TabIndex = 105
        '
        'cmdFetchExternalIP
        '
        Me.cmdFetchExternalIP.Location = New System.Drawing.Point(329, 72)
        Me.cmdFetchExternalIP.Name = "cmdFetchExternalIP"
        Me.cmdFetchExternalIP.Size = New System.Drawing.Size(108, 23)
        Me.cmdFetchExternalIP.TabIndex = 135
        Me.cmdFetchExternalIP.Text = "Fetch"
        Me.cmdFetchExternalIP.UseVisualStyleBackColor = True
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblStatus})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 273)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(917, 22)
        Me.StatusStrip1.TabIndex = 135
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'lblStatus
        '
        Me.lblStatus.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(39, 17)
        Me.lblStatus.Text = "Status"
        '
        'frmAsi
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(917, 295)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox13)
        Me.Controls.Add(Me.lstActiveSessions)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmAsi"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Form1"
        Me.GroupBox13.ResumeLayout(False)
        Me.GroupBox13.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lstActiveSessions As ListView
    Friend WithEvents Session_e As ColumnHeader
    Friend WithEvents UserName_e As ColumnHeader
    Friend WithEvents State_e As ColumnHeader
    Friend WithEvents IdleTime_ed As ColumnHeader
    Friend WithEvents ClientBuildNumber_e As ColumnHeader
    Friend WithEvents ClientDisplay_e As ColumnHeader
    Friend WithEvents ClientIP_e As ColumnHeader
    Friend WithEvents RemotePC_e As ColumnHeader
    Friend WithEvents ConnectTime_e As ColumnHeader
    Friend WithEvents CurrentTime_e As ColumnHeader
    Friend WithEvents DisconnectTime_e As ColumnHeader
    Friend WithEvents DomainName_e As ColumnHeader
    Friend WithEvents LastInputTime_e As ColumnHeader
    Friend WithEvents LoginTime_e As ColumnHeader
    Friend WithEvents Server_e As ColumnHeader
    Friend WithEvents UserAccount_e As ColumnHeader
    Friend WithEvents WindowStationName_e As ColumnHeader
    Friend WithEvents MemoryUsed_e As ColumnHeader
    Friend WithEvents GroupBox13 As GroupBox
    Friend WithEvents lblAnydeskName As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents lblAnyDeskID As Label
    Friend WithEvents Label101 As Label
    Friend WithEvents chkAnyDeskKeepUpToDate As CheckBox
    Friend WithEvents lblAnyDeskVersion As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents cboExternalIpSearcher As ComboBox
    Friend WithEvents lblExternalIpFetching As Label
    Friend WithEvents lblISP As TextBox
    Friend WithEvents lblIspCity As TextBox
    Friend WithEvents lblExternalIP As TextBox
    Friend WithEvents lblExternalIPSeconds As Label
    Friend WithEvents Label112 As Label
    Friend WithEvents Label111 As Label
    Friend WithEvents lblGetExternalIP As Label
    Friend WithEvents cmdFetchExternalIP As Button
    Friend WithEvents StatusStrip1 As StatusStrip
    Friend WithEvents lblStatus As ToolStripStatusLabel
End Class
