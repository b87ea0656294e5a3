Imports System.Diagnostics
Imports System.IO
Imports System.Reflection
Imports Autodesk.AutoCAD.Runtime
Imports Garden_BRAVETIX
Imports Xunit

Public Class WindowTests
    ''' <summary>Opens the window, clicks its settings control (the user's update check) and then Btn4.</summary>
    Private Shared Function Use(ByVal Window As Form, ByVal Size As Size, ByVal Seen As List(Of String)) As Integer
        Using windows As New Windows(Sub(form)
                                         Assert.Equal(Size, form.Size)
                                         Dim settings As Control = form.Controls("UC_Set1")
                                         settings.GetType().GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(settings, {EventArgs.Empty})
                                         CType(form.Controls("GroupBox2").Controls("Btn4"), Button).PerformClick()
                                     End Sub)
            Window.ShowDialog()
            Seen.AddRange(windows.Seen)
        End Using
        Return CInt(Window.GetType().GetField("Fun_Index").GetValue(Window))
    End Function

    <Fact>
    Public Sub Form1AndFormRegOpenAndGiveTheFunction()
        Dim seen As New List(Of String)
        Assert.Equal(4, Use(New Form1, New Size(525, 316), seen))
        Assert.Equal(4, Use(New FormReg, New Size(525, 255), seen))
        ' Each window is followed by the message from the user's check, which finds nothing newer.
        Assert.Equal({"Form1", "当前已是最新版本。", "FormReg", "当前已是最新版本。"}, seen)
    End Sub

    <Fact>
    Public Sub WindowsOpenInsideTheStartedAcad()
        ' The README's start command, with this assembly as a second plug-in for its command TRYTREEINSERT.
        Dim tests As String = GetType(WindowTests).Assembly.Location
        ' The repository root lies six folders above the test assembly's folder.
        Dim root As String = Path.GetFullPath(Path.Combine(Path.GetDirectoryName(tests), "../../../../../.."))
        Dim start As New ProcessStartInfo("mono", String.Format("""{0}/stubs/AutoCAD/bin/Debug/net48/acad.exe"" ""{0}/001_GardenBRAVETIX/src/bin/Debug/net48/GardenBRAVETIX.dll"" ""{1}""", root, tests)) With {
            .UseShellExecute = False, .RedirectStandardInput = True, .RedirectStandardOutput = True, .StandardOutputEncoding = Text.Encoding.UTF8}
        Using acad As Process = Process.Start(start)
            acad.StandardInput.WriteLine("trytreeinsert")
            ' The test relies on the session ending at the end of input, so that ReadToEnd can
            ' return after the one command.
            acad.StandardInput.Close()
            ' The bracketed list is what TryTreeInsert prints: the TreeInsert dialog is the only
            ' window it saw.
            Assert.Contains("Command: [TreeInsert]" & Environment.NewLine, acad.StandardOutput.ReadToEnd())
            acad.WaitForExit()
        End Using
    End Sub
End Class

''' <summary>Loaded by acad.exe beside the plug-in: runs 随机布种 as shuzhong does, cancels its window and names the windows seen.</summary>
Public Class TryCommands
    <CommandMethod("trytreeinsert")>
    Public Sub TryTreeInsert()
        ' Cancelling the dialog lets randomtrees end without any typed points, so only the windows
        ' seen are printed.
        Using windows As New Windows(Sub(form) Click(form, "取消"))
            Cad.Run("randomtrees")
            Console.WriteLine("[" & String.Join(",", windows.Seen) & "]")
        End Using
    End Sub
End Class
