' A settings form for installing and controlling one Windows service. On load it reads the service
' fields from MyService.ini, fills any blanks from Settings.ini, and binds a ServiceController to
' the service name, which a timer then polls for the status label. Install copies a template
' executable under the service's name and then passes the fields to ServiceControl. Uninstall,
' start and stop pass only the name. If command-line words are given, the form runs them in order
' as if the buttons were clicked and then closes, so the INI must load before any word runs.
Imports System.IO
Imports System.ServiceProcess

Public Class frmMain
    ''' <summary>
    ''' Passed to WriteToErrorLog so each logged error names this form.
    ''' </summary>
    Private msModuleName As String = "frmMain"

    ''' <summary>
    ''' This is fixed at startup next to the executable, and both load and save use this one path.
    ''' </summary>
    Private sPathOfMyServiceINI As String = My.Application.Info.DirectoryPath.ToString & "\MyService.ini"
    ''' <summary>
    ''' Install copies this template to the service's executable name, and load checks whether it
    ''' exists to set the status text.
    ''' </summary>
    Private msSourceFile As String = My.Application.Info.DirectoryPath & "\InstallUtil.blank"

#Region "SetStatus Function"
    ''' <summary>
    ''' Sets the label text and colour and forces a repaint. It returns True only if no exception
    ''' occurred.
    ''' </summary>
    Public Function SetStatus(ByVal sText As String, Optional ByVal cBackColor As Drawing.Color = Nothing) As Boolean
        Dim bResults As Boolean = False
        Try
            lblStatus.Text = sText

            ' Omitting the colour, or passing Color.Empty, gives the default Color value, which
            ' compares equal to Nothing here.
            If cBackColor = Nothing Then
                lblStatus.BackColor = Drawing.SystemColors.ButtonFace
            Else
                lblStatus.BackColor = cBackColor
            End If


            ' Painting now, rather than waiting for the message loop, shows the text even if the
            ' caller blocks right afterwards.
            lblStatus.Invalidate()
            Me.Refresh()
            bResults = True
        Catch ex As Exception
            WriteToErrorLog(msModuleName, "SetStatus", ex.Message, Erl())
        End Try
        Return bResults
    End Function
#End Region

    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Loading first means txtName holds the service name before the controller is bound
            ' below.
            cmdLoad_Click(Nothing, Nothing)

            ' Showing the form before the command-line work keeps the window visible while those
            ' actions run.
            Me.Show()

            ' For example, this gives a caption like "Name, v.1.0.0.0".
            Me.Text = My.Application.Info.AssemblyName & ", v." & My.Application.Info.Version.ToString

            ' A name the controller refuses (empty, or no service manager as on Mono) is logged and
            ' the status, timer and command-line words still follow.
            Try
                ' The controller is bound once here. Later edits to txtName change what the
                ' buttons act on, but not what the timer polls.
                scEvbeVioServ.MachineName = My.Computer.Name
                scEvbeVioServ.ServiceName = Me.txtName.Text
            Catch ex As Exception
                WriteToErrorLog(msModuleName, "frmMain_Load", ex.Message, Erl())
            End Try

            If File.Exists(msSourceFile) Then
                ' No colour is given, so SetStatus falls back to ButtonFace.
                Call Me.SetStatus("All good")
            Else
                Call Me.SetStatus("Missing source File.", Drawing.Color.LightPink)
            End If
            ' Polling starts only after the binding above, so each tick queries the named service.
            Me.TimerForServices.Enabled = True
            Me.Refresh()

            ' Any argument switches the form to unattended mode: each word is acted on in order,
            ' and then the form closes.
            If My.Application.CommandLineArgs.Count > 0 Then
                Me.Refresh()

                For Each itm As String In My.Application.CommandLineArgs
                    ' Upper-casing makes the words case-insensitive, so "install" matches INSTALL.
                    ' Unknown words are ignored.
                    Dim sArg As String = itm.ToUpper
                    Select Case sArg
                        Case "INSTALL"
                            Call cmdInstall_Click(Nothing, Nothing)
                        Case "UNINSTALL"
                            Call cmdUnInstall_Click(Nothing, Nothing)
                        Case "START"
                            Call cmdStart_Click(Nothing, Nothing)
                        Case "STOP"
                            Call cmdStop_Click(Nothing, Nothing)
                        Case "INSTALLANDSTART"
                            ' This runs the same steps as passing the two words "install start".
                            Call cmdInstall_Click(Nothing, Nothing)
                            Call cmdStart_Click(Nothing, Nothing)
                    End Select
                    Me.Refresh()
                Next
                ' The form closes after the last word even if an action failed, because each
                ' handler catches and logs its own errors.
                Me.Close()
            End If

        Catch ex As Exception
            WriteToErrorLog(msModuleName, "frmMain_Load", ex.Message, Erl())
        End Try
    End Sub

#Region "Load"
    ''' <summary>
    ''' Each field is read from the Settings section, and a missing key gives "" (or "No" for the
    ''' log-on flag). ValidateInputs then fills the blanks.
    ''' </summary>
    Private Sub cmdLoad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLoad.Click
        Try
            If sPathOfMyServiceINI.Trim = "" Then
                sPathOfMyServiceINI = My.Application.Info.DirectoryPath & "MyService.ini"
            End If

            Me.txtName.Text = ReadIni("Settings", "sServiceName", "", sPathOfMyServiceINI)
            Me.txtTitle.Text = ReadIni("Settings", "sDisplayName", "", sPathOfMyServiceINI)
            Me.txtDescription.Text = ReadIni("Settings", "sDescription", "", sPathOfMyServiceINI)

            Me.txtEXEToLoad.Text = ReadIni("Settings", "ExeToLoad", "", sPathOfMyServiceINI)

            Dim sLogOnAsUser As String = ReadIni("Settings", "LogOnAsUser", "No", sPathOfMyServiceINI)
            ' cmdSave writes "Yes" or "No". The "No" default for a missing key leaves the box
            ' unchecked.
            Me.chkLogOnAsUser.Checked = (sLogOnAsUser = "Yes")
            Me.txtUserName.Text = ReadIni("Settings", "User", "", sPathOfMyServiceINI)
            ' The stored value is the EncryptString output written by cmdSave, so DecryptString
            ' turns it back into the typed password.
            Me.txtPassword.Text = DecryptString(ReadIni("Settings", "Password", "", sPathOfMyServiceINI))
            ValidateInputs()
        Catch ex As Exception
            WriteToErrorLog(msModuleName, "cmdLoad_Click", ex.Message, Erl())
        End Try
    End Sub

    ''' <summary>
    ''' Only fields still empty are filled, from the gsServiceControl keys in Settings.ini.
    ''' ExeToLoad and the log-on box get no fallback.
    ''' </summary>
    Private Sub ValidateInputs()
        Try
            Dim sAppINI As String = My.Application.Info.DirectoryPath & "\Settings.ini"

            If Me.txtName.Text = "" Then
                Me.txtName.Text = ReadIni("Settings", "gsServiceControlServiceName", "", sAppINI)
            End If

            If Me.txtTitle.Text = "" Then
                Me.txtTitle.Text = ReadIni("Settings", "gsServiceControlDisplayName", "", sAppINI)
            End If

            If Me.txtDescription.Text = "" Then
                Me.txtDescription.Text = ReadIni("Settings", "gsServiceControlDescription", "", sAppINI)
            End If

            If Me.txtUserName.Text = "" Then
                Me.txtUserName.Text = ReadIni("Settings", "gsServiceControlUsername", "", sAppINI)
            End If

            If Me.txtPassword.Text = "" Then
                Me.txtPassword.Text = DecryptString(ReadIni("Settings", "gsServiceControlUserPassword", "", sAppINI))
            End If

        Catch ex As Exception
            WriteToErrorLog(msModuleName, "ValidateInputs", ex.Message, Erl())
        End Try
    End Sub

#End Region

#Region "Status of EvbeVioServices"
    Private Sub CheckStatusOfEvbeVioServices()
        Try
            ' Refresh is needed because the controller keeps the status it last read, so without
            ' it the label would never change.
            scEvbeVioServ.Refresh()

            ' The state name is set first, then replaced for Stopped and Running. Other states,
            ' such as StartPending, keep their name with a pink background.
            Me.lblServiceStatus.Text = ReturnServiceStatusName(scEvbeVioServ.Status)

            Select Case scEvbeVioServ.Status
                Case ServiceControllerStatus.Stopped
                    Me.lblServiceStatus.Text = "Stopped"
                    Me.lblServiceStatus.BackColor = Drawing.Color.LightPink
                Case ServiceControllerStatus.Running
                    Me.lblServiceStatus.Text = "Running"
                    ' A running service takes lblService's colour, so only problem states stand
                    ' out.
                    Me.lblServiceStatus.BackColor = Me.lblService.BackColor
                Case Else
                    Me.lblServiceStatus.BackColor = Drawing.Color.LightPink
            End Select

        Catch ex As Exception
            ' Any failure to query, such as a service that is not installed, shows "Error" here
            ' instead of being logged.
            Me.lblServiceStatus.Text = "Error"
            Me.lblServiceStatus.BackColor = Drawing.Color.LightPink
        End Try
    End Sub

    Private Sub TimerForServices_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerForServices.Tick
        ' Each tick re-reads the status, so the label follows changes made here or elsewhere.
        Call CheckStatusOfEvbeVioServices()
    End Sub

    Private Sub cmdStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdStop.Click
        Try
            ' The wait cursor covers the possibly blocking ServiceControl call. Finally restores
            ' the cursor even on an exception.
            Me.Cursor = Cursors.WaitCursor

            ' Stop needs only the name. The text arguments that install fills with account, title
            ' and description are passed empty here.
            Call ServiceControl(Me.txtName.Text, ServiceFunction_enum.Stop_e, Me, "", "", "", "", "")

        Catch ex As Exception
            WriteToErrorLog(msModuleName, "cmdStop_Click", ex.Message, Erl())
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub cmdStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdStart.Click
        Try
            Me.Cursor = Cursors.WaitCursor

            Call ServiceControl(Me.txtName.Text, ServiceFunction_enum.Start_e, Me, "", "", "", "", "")

        Catch ex As Exception
            WriteToErrorLog(msModuleName, "cmdStart_Click", ex.Message, Erl())
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub
#End Region

#Region "Install and UnInstall"
    Private Sub cmdInstall_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdInstall.Click
        Try
            Dim sUserName As String = ""
            Dim sPassword As String = ""

            ' With the box unchecked, empty account strings are passed whatever the boxes hold.
            If Me.chkLogOnAsUser.Checked Then
                sUserName = Me.txtUserName.Text.Trim
                sPassword = Me.txtPassword.Text.Trim
            End If


            ' The executable is named after the service beside this program: for example, service
            ' "MySvc" gives "<app folder>\MySvc.exe".
            Dim sTarget As String = My.Application.Info.DirectoryPath & "\" & Me.txtName.Text & ".exe"
            ' An existing file is kept as it is. If the template is missing, File.Copy throws, the
            ' error is logged below, and ServiceControl is not reached.
            If File.Exists(sTarget) Then
            Else
                File.Copy(msSourceFile, sTarget)
            End If

            Call ServiceControl(Me.txtName.Text _
                                , ServiceFunction_enum.Install_e _
                                , Me _
                                , "" _
                                , sUserName _
                                , sPassword _
                                , Me.txtTitle.Text _
                                , Me.txtDescription.Text)

        Catch ex As Exception
            WriteToErrorLog(msModuleName, "cmdInstall_Click", ex.Message, Erl())
        End Try
    End Sub

    Private Sub cmdUnInstall_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUnInstall.Click
        Try
            ' Uninstall passes only the name and leaves the copied executable in place.
            Call ServiceControl(Me.txtName.Text, ServiceFunction_enum.UnInstall_e, Me, "", "", "", "", "")
        Catch ex As Exception
            WriteToErrorLog(msModuleName, "cmdUnInstall_Click", ex.Message, Erl())
        End Try
    End Sub
#End Region

    Private Sub lblPasswordLabel_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblPasswordLabel.DoubleClick
        ' Double-clicking the label toggles whether the password characters are visible.
        Call ShowHidePassword(Me.txtPassword)
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Try
            ' Whatever the boxes hold is written, including values that load filled in from
            ' Settings.ini, so saving moves them into MyService.ini.
            WriteIni("Settings", "sServiceName", Me.txtName.Text, sPathOfMyServiceINI)
            WriteIni("Settings", "sDisplayName", Me.txtTitle.Text, sPathOfMyServiceINI)
            WriteIni("Settings", "sDescription", Me.txtDescription.Text, sPathOfMyServiceINI)

            WriteIni("Settings", "ExeToLoad", Me.txtEXEToLoad.Text, sPathOfMyServiceINI)

            Dim sLogOnAsUser As String = "No"
            If Me.chkLogOnAsUser.Checked Then sLogOnAsUser = "Yes"
            WriteIni("Settings", "LogOnAsUser", sLogOnAsUser, sPathOfMyServiceINI)
            WriteIni("Settings", "User", Me.txtUserName.Text, sPathOfMyServiceINI)
            ' The password is stored encrypted, and cmdLoad_Click's DecryptString reverses it.
            WriteIni("Settings", "Password", EncryptString(Me.txtPassword.Text), sPathOfMyServiceINI)

        Catch ex As Exception
            WriteToErrorLog(msModuleName, "cmdSave_Click", ex.Message, Erl())
        End Try
    End Sub

    Private Sub cmdExeToLoad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExeToLoad.Click
        Try
            ' "*.exe" serves as both the description and the pattern. The empty folder leaves the
            ' dialog at its default.
            BrowseMeAFile(Me.OpenFileDialog1, Me.txtEXEToLoad, "*.exe", "")
        Catch ex As Exception
            WriteToErrorLog(msModuleName, "cmdExeToLoad_Click", ex.Message, Erl())
        End Try
    End Sub

    ''' <summary>
    ''' Lets the user pick a file of the given pattern (e.g. "*.exe") into the box; Cancel keeps
    ''' the box as it was. An empty folder leaves the dialog at its default folder.
    ''' </summary>
    Private Sub BrowseMeAFile(ByVal dlgOpen As OpenFileDialog, ByVal txtTarget As TextBox, ByVal sFilter As String, ByVal sInitialFolder As String)
        ' The dialog expects "description|pattern", so "*.exe" becomes "*.exe|*.exe".
        dlgOpen.Filter = sFilter & "|" & sFilter
        dlgOpen.InitialDirectory = sInitialFolder
        If dlgOpen.ShowDialog(Me) = DialogResult.OK Then txtTarget.Text = dlgOpen.FileName
    End Sub

    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        ' This opens the Services console in mmc.exe from the system folder, for checking the
        ' service outside this form.
        RunMyProcess(Environment.GetFolderPath(Environment.SpecialFolder.System) & "\mmc.exe", "services.msc", False, False, "", 0)
    End Sub

    Private Sub cmdUser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUser.Click
        ' My.User.Name fills in the account this program runs under.
        Me.txtUserName.Text = My.User.Name
    End Sub
End Class
