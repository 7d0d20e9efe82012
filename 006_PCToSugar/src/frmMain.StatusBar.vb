Imports System.ServiceProcess
Imports System.Data.SqlClient
Imports System.Management

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    'Status bar:


End Class
