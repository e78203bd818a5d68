Imports System.IO
Imports Xunit

Public Class MainTest
    <Fact>
    Public Sub WritesConfigIni()
        ' Each run gets a fresh random temp root, and the executable sits in its Bin subfolder, so
        ' the expected report path below is that root.
        Dim root As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
        Dim bin As String = Directory.CreateDirectory(Path.Combine(root, "Bin")).FullName
        ' The path climbs four levels from the test output folder to the built executable.
        File.Copy(AppContext.BaseDirectory & "../../../../src/bin/Debug/net48/DataAttach.exe", bin & "/DataAttach.exe")
        ' Seeding the file with "old" makes the assertion prove it was rewritten.
        File.WriteAllText(bin & "/Config.ini", "old")
        Dim start As New ProcessStartInfo("mono", bin & "/DataAttach.exe")
        start.Environment("MONO_IOMAP") = "all"
        Process.Start(start).WaitForExit()
        ' BaoCao is expected to point at the parent of Bin plus "\Reports".
        Assert.Equal({"[Config]", "Server=" & System.Net.Dns.GetHostName() & "\MYSQL", "Database=KeToan", "UID=sa",
                      "PWD=YOUR_PASSWORD", "NgonNgu=VN", "BaoCao=" & root & "\Reports"}, File.ReadAllLines(bin & "/Config.ini"))
    End Sub
End Class
