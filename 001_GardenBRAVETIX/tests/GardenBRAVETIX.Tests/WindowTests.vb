Imports System.Reflection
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
        Assert.Equal({"Form1", "当前已是最新版本。", "FormReg", "当前已是最新版本。"}, seen)
    End Sub
End Class
