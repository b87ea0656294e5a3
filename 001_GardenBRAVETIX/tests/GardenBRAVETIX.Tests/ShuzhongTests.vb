Imports System.Reflection
Imports Garden_BRAVETIX.Garden_BRAVETIX
Imports Xunit

Public Class ShuzhongTests
    <Fact>
    Public Sub ShuzhongStopsAtTheLicenceCheck()
        ' The instance is passed in so that its private RightNumber can be read afterwards. With
        ' CheckRole False and Start "0", the command must stop silently, open no window and leave
        ' RightNumber at -1.
        Dim commands As New BRAVETIX_Commands
        Using windows As New Windows(Sub(form) form.Close())
            Assert.Equal("", Cad.Run("shuzhongCommand", "", commands))
            Assert.Empty(windows.Seen)
        End Using
        Assert.Equal(-1, GetType(BRAVETIX_Commands).GetField("RightNumber", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(commands))
    End Sub
End Class
