''' <summary>
''' Shown by frmMain.RunFirstSetup while the first-time setup runs, and disposed when it ends.
''' </summary>
Public Class frmFirstTimeRunning

End Class
