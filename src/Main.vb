Option Explicit On 
Option Strict Off
Imports System.IO
Module Main
    Dim sTenDataBase As String = "KeToan"
    <STAThread()> _
    Public Sub Main()
        ' Any error in ChangeSystemInfo ends it, possibly leaving no file or a partial one; it is
        ' shown and the exit code is 1.
        On Error Resume Next
        ChangeSystemInfo()
        If Err.Number <> 0 Then
            Environment.ExitCode = 1
            MsgBox(Err.Description, MsgBoxStyle.Critical)
        End If
    End Sub

    Private Sub ChangeSystemInfo()
        Dim sFile As String = Application.StartupPath & "\Config.ini"
        If File.Exists(sFile) Then
            File.Delete(sFile)
        End If
        Dim f As StreamWriter = File.CreateText(sFile)
        f.WriteLine("[Config]")
        f.WriteLine("Server=" & System.Net.Dns.GetHostName & "\MYSQL")
        f.WriteLine("Database=" & sTenDataBase)
        f.WriteLine("UID=sa")
        f.WriteLine("PWD=YOUR_PASSWORD")
        f.WriteLine("NgonNgu=VN")
        ' Uses the startup folder's parent: C:\App\Bin gives C:\App\Reports.
        f.WriteLine("BaoCao=" & Directory.GetParent(Application.StartupPath).FullName & "\Reports")
        f.Flush()
        f.Close()
    End Sub
End Module
