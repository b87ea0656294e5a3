Imports System.IO
Imports Garden_BRAVETIX.Garden_BRAVETIX
Imports Xunit

''' <summary>The update check on shuzhong's first run, with the version file beside the DLL pointed at a local file.</summary>
Public Class UpdateTests
    Implements IDisposable
    ''' <summary>
    ''' xUnit builds a new instance for each test, so Shipped is read before that test changes the
    ''' version file, and Dispose puts it back.
    ''' </summary>
    Private ReadOnly Folder As String = Path.GetDirectoryName(GetType(BRAVETIX_Commands).Assembly.Location)
    Private ReadOnly VersionFile As String = Path.Combine(Folder, "BRAVETIXVersion.xml")
    Private ReadOnly Shipped As String = File.ReadAllText(VersionFile)
    Private ReadOnly Newest As String = Path.Combine(Path.GetTempPath(), "BRAVETIXNewest.xml")
    Private ReadOnly Updater As String = Path.Combine(Folder, "BRAVETIXAutoUpdate.exe")
    Private ReadOnly Started As String = Path.Combine(Path.GetTempPath(), "BRAVETIXUpdaterStarted")

    Private Sub PointAt(ByVal Version As String)
        ' Rewrites the version file's Url to the local Newest path. HasNewVersion then reads that
        ' file through a file Uri instead of the network.
        File.WriteAllText(Newest, "<BRAVETIXVersion><Version>" & Version & "</Version></BRAVETIXVersion>")
        File.WriteAllText(VersionFile, Shipped.Replace("http://www.softvendor.example/update/BRAVETIXVersion.xml", Newest))
    End Sub

    <Fact>
    Public Sub ANewerVersionAsksAndStartsTheUpdater()
        PointAt("2.1.2")
        File.Delete(Started)
        ' The updater is a shell script that only creates the Started file. Its appearing proves
        ' that AskForUpdate started it.
        File.WriteAllText(Updater, "#!/bin/sh" & vbLf & "touch '" & Started & "'" & vbLf)
        Process.Start("chmod", "+x '" & Updater & "'").WaitForExit()
        ' With Nothing as Act, any window other than a message box throws, is recorded, and fails
        ' the test at Dispose.
        Using windows As New Windows(Nothing)
            Cad.Run("shuzhongCommand")
            Assert.Equal({"当前程序已经有新版本，更新前请将当前窗口中的文件进行保存。点击确定进行更新？"}, windows.Seen)
        End Using
        ' The updater runs in its own process, so the test polls up to 100 × 100 ms = 10 s.
        Dim waited As Integer = 0
        While Not File.Exists(Started) AndAlso waited < 100
            Threading.Thread.Sleep(100) : waited += 1
        End While
        Assert.True(File.Exists(Started))
    End Sub

    <Fact>
    Public Sub TheSameVersionOrABrokenFileShowsNothing()
        PointAt("2.1.1.20120409")
        ' A newest Version that is not greater gives no update. "Cancel" would keep the updater
        ' from starting even if a box did appear.
        Using windows As New Windows(Nothing, "Cancel")
            Cad.Run("shuzhongCommand")
            ' The truncated XML fails to load, and HasNewVersion's Catch turns that into no update
            ' and no message.
            File.WriteAllText(VersionFile, "<BRAVETIXVersion><Version>2.1.1")
            Cad.Run("shuzhongCommand")
            Assert.Empty(windows.Seen)
        End Using
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Newest and Started are left in the temp folder; each test writes or deletes them before
        ' use.
        File.WriteAllText(VersionFile, Shipped)
        File.Delete(Updater)
    End Sub
End Class
