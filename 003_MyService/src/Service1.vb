Option Explicit On
Option Strict On


Imports System.Timers
Imports System.ServiceProcess

<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Public Class Service1
    Inherits System.ServiceProcess.ServiceBase

    Private msModuleName As String = "Service1"
    ''' <summary>
    ''' WithEvents moves the Exited handler to each new Process assigned in StartMyProcess.
    ''' </summary>
    Private WithEvents moMyProcess As Process
    Private mbOkToClose As Boolean = False
    Private mbProcessClosed As Boolean = False
    Private oTimer As System.Threading.Timer

#Region " Mine "
    ' The main entry point for the process
    <MTAThread()> _
    <System.Diagnostics.DebuggerNonUserCode()> _
    Shared Sub Main()
        Dim ServicesToRun() As System.ServiceProcess.ServiceBase

        ' More than one NT Service may run within the same process.
        ServicesToRun = New System.ServiceProcess.ServiceBase() {New Service1}

        ' Run blocks until all services in this process have stopped.
        System.ServiceProcess.ServiceBase.Run(ServicesToRun)

    End Sub
#End Region

#Region " Designer generated Code "

    Public Sub New()
        MyBase.New()

        ' This call is required by the Component Designer.
        InitializeComponent()
        modErrorHandling.WriteToProgramLog("New")

        mbOkToClose = False

    End Sub

    ''' <summary>
    ''' Clean up any resources being used.
    ''' </summary>
    ''' <remarks></remarks>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Component Designer
    Private components As System.ComponentModel.IContainer

    ' NOTE: The following procedure is required by the Component Designer
    ' It can be modified using the Component Designer.  
    ' Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ServiceName = "MyServiceName"
    End Sub

#End Region

#Region "Event Handlers"
    Private Sub moMyProcess_Exited(ByVal sender As Object, ByVal e As System.EventArgs) Handles moMyProcess.Exited
        modErrorHandling.WriteToProgramLog("moMyProcess_Exited")
        mbProcessClosed = True
    End Sub

    Private Sub OnTimedEvent(ByVal state As Object)

        Try
            ' OnStop sets this flag so that ticks arriving after a stop do not start the program
            ' again; it takes the same lock, so a stop cannot fall between this check and a restart.
            SyncLock Me
                If mbOkToClose Then
                    Return
                End If

                ' Restarting is decided by polling HasExited, not by the mbProcessClosed flag. No
                ' process yet means the start failed, so it is tried again.
                If moMyProcess Is Nothing OrElse moMyProcess.HasExited Then ' Process Closed
                    modErrorHandling.WriteToProgramLog("Restarting Process")
                    StartMyProcess()
                End If
            End SyncLock

        Catch Excep As Exception
            Call WriteToErrorLog(msModuleName, "OnTimedEvent", Excep.Message, Erl())
        End Try

    End Sub

#End Region

#Region " Class Subs and functions "

    Protected Overrides Sub OnStart(ByVal args() As String)
        Try
            Call WriteToProgramLog("On Start")

            ' First tick comes 5000 ms after start, then every 5000 ms on a thread-pool thread, so
            ' a closed program is restarted within about 5 seconds.
            Me.oTimer = New System.Threading.Timer(AddressOf OnTimedEvent, Nothing, 5000, 5000)

            ' The Information entries are rewritten on every start, so edits to them are
            ' overwritten.
            WriteInformationSectionInINI()

            SetMyPriority()

            StartMyProcess()

        Catch Excep As Exception
            Call WriteToErrorLog(msModuleName, "OnStart", Excep.Message, Erl())
        End Try
    End Sub

    Private Sub StartMyProcess()
        Try
            Call WriteToProgramLog("StartMyProcess")
            Dim sExeToLoad As String

            mbProcessClosed = False

10:         sExeToLoad = ReadINI("Settings", "ExeToLoad", "Enter_Full_Path_Of_EXE_Here")

            ' Make Sure to save the ini here.
20:         WriteINI("Settings", "ExeToLoad", sExeToLoad)

30:         Dim psiMyProcessInfo As New ProcessStartInfo()

40:         psiMyProcessInfo.FileName = sExeToLoad

50:         psiMyProcessInfo.Arguments = ""

60:         psiMyProcessInfo.WindowStyle = ProcessWindowStyle.Normal

70:         moMyProcess = Process.Start(psiMyProcessInfo)
            ' The started program always runs BelowNormal, whatever the Priority setting says;
            ' that setting only affects this service.
            moMyProcess.PriorityClass = ProcessPriorityClass.BelowNormal
            mbOkToClose = False

        Catch Excep As Exception
            ' Erl() gives the last numbered label passed in this method (10 to 70), so the log
            ' shows which step of the start failed.
            Call WriteToErrorLog(msModuleName, "StartMyProcess", Excep.Message, Erl())
        End Try
    End Sub

    Private Sub WriteInformationSectionInINI()
        Try
            Call WriteToProgramLog("WriteInformationSectionInINI")

            WriteINI("Information", "Priority Setting", "Set the Process priority at startup")
            WriteINI("Information", "Priority", "Can be RealTime, High, AboveNormal, Normal, BelowNormal or Idle (Idle is the default).")
            WriteINI("Information", "ExeToLoad", "Set the Full Path of the Executable to RUN when the Service Starts.")
            WriteINI("Information", "ProcessPriority", "Can be RealTime, High, AboveNormal, Normal, BelowNormal or Idle (Idle is the default).")
            WriteINI("Information", "ServiceName", "The Name used by the system to identify this service.")
            WriteINI("Information", "DisplayName", "The Friendly name that identifies the service in Windows.")
            WriteINI("Information", "Description", "Description of the service. Shows up when viewing from the services window.")
        Catch Excep As Exception
            Call WriteToErrorLog(msModuleName, "WriteInformationSectionInINI", Excep.Message, Erl())
        End Try
    End Sub

    Private Sub SetMyPriority()
        Dim sPriority As String

        Try
            Call modErrorHandling.WriteToProgramLog("SetMyPriority")

            sPriority = ReadINI("Settings", "Priority", "Idle")

            ' A value matching none of these cases leaves the priority unchanged, and it is still
            ' written back below.
            Select Case sPriority
                Case "RealTime"
                    Process.GetCurrentProcess().PriorityClass = ProcessPriorityClass.RealTime
                Case "High"
                    Process.GetCurrentProcess().PriorityClass = ProcessPriorityClass.High
                Case "AboveNormal"
                    Process.GetCurrentProcess().PriorityClass = ProcessPriorityClass.AboveNormal
                Case "Normal"
                    Process.GetCurrentProcess().PriorityClass = ProcessPriorityClass.Normal
                Case "BelowNormal"
                    Process.GetCurrentProcess().PriorityClass = ProcessPriorityClass.BelowNormal
                Case "Idle"
                    Process.GetCurrentProcess().PriorityClass = ProcessPriorityClass.Idle
            End Select

            ' Make sure to save the default value if the key was not found.
            WriteINI("Settings", "Priority", sPriority)

        Catch Excep As Exception
            Call WriteToErrorLog(msModuleName, "SetMyPriority", Excep.Message, Erl())
        End Try

    End Sub

    Protected Overrides Sub OnStop()

        Try
            Call WriteToProgramLog("OnStop")

            SyncLock Me
                mbOkToClose = True
                mbProcessClosed = True
                ' Errors from Kill are ignored so the stop still completes.
                moMyProcess.Kill()
            End SyncLock
        Catch Excep As Exception

        End Try
    End Sub
#End Region

End Class
