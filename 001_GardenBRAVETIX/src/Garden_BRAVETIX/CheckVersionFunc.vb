Imports System.IO
Imports System.Net
Imports System.Xml

Namespace Garden_BRAVETIX
    ''' <summary>
    ''' The version file beside the DLL holds the installed version (Version) and the address of the
    ''' file that holds the newest version (Url), in the same form: a local path or an http address.
    ''' </summary>
    Public Class CheckVersionFunc
        ''' <summary>
        ''' Offers the updater when a newer version is found. A missing or broken file, an address
        ''' that doesn't answer or a missing updater all mean no update; nothing is thrown.
        ''' </summary>
        Public Shared Sub CheckVersionForUpdate(ByVal DllPath As String, ByVal VersionFile As String, ByVal UpdateExe As String, ByVal MsgTitle As String, ByVal MsgStr As String)
            If HasNewVersion(DllPath, VersionFile) Then AskForUpdate(DllPath, UpdateExe, MsgTitle, MsgStr)
        End Sub
        ''' <summary>The same check, asked for by the user, so it also says when there is nothing newer.</summary>
        Public Shared Sub CheckVersionForAppRoleUpdate(ByVal DllPath As String, ByVal VersionFile As String, ByVal UpdateExe As String, ByVal MsgTitle As String, ByVal MsgStr As String)
            If HasNewVersion(DllPath, VersionFile) Then
                AskForUpdate(DllPath, UpdateExe, MsgTitle, MsgStr)
            Else
                MsgBox("当前已是最新版本。", MsgBoxStyle.Information, MsgTitle)
            End If
        End Sub
        Private Shared Function HasNewVersion(ByVal DllPath As String, ByVal VersionFile As String) As Boolean
            Try
                Dim installed As New XmlDocument
                installed.Load(Path.Combine(DllPath, VersionFile))
                Dim request As WebRequest = WebRequest.Create(New Uri(installed.SelectSingleNode("//Url").InnerText))
                request.Timeout = 10000
                Dim newest As New XmlDocument
                Using response As WebResponse = request.GetResponse()
                    newest.Load(response.GetResponseStream())
                End Using
                Return New Version(newest.SelectSingleNode("//Version").InnerText) > New Version(installed.SelectSingleNode("//Version").InnerText)
            Catch ex As Exception
                Return False
            End Try
        End Function
        Private Shared Sub AskForUpdate(ByVal DllPath As String, ByVal UpdateExe As String, ByVal MsgTitle As String, ByVal MsgStr As String)
            Try
                If MsgBox(MsgStr, MsgBoxStyle.OkCancel, MsgTitle) = MsgBoxResult.Ok Then
                    Process.Start(Path.Combine(DllPath, UpdateExe.TrimStart("\"c, "/"c)))
                End If
            Catch ex As Exception

            End Try
        End Sub
    End Class
End Namespace
