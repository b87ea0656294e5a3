Imports System.IO
Imports Autodesk.AutoCAD.Interop
Imports Autodesk.AutoCAD.Interop.Common
Imports Garden_BRAVETIX.Garden_BRAVETIX
Imports Xunit

''' <summary>Both parts' loaders are Garden_BRAVETIX.Garden_BRAVETIX.BRAVETIX_App: each part's tests compile this file against their own.</summary>
Public Class LoadTests
    <Fact>
    Public Sub LoadAddsMenuAndToolbarOnce()
        ' The console is captured to show that neither Initialize call writes anything, and
        ' restored in Finally, even if Initialize throws.
        Dim written As New StringWriter, screen As TextWriter = Console.Out
        Console.SetOut(written)
        Try
            Dim app As New BRAVETIX_App
            app.Initialize()
            app.Initialize()
        Finally
            Console.SetOut(screen)
        End Try
        Assert.Equal("", written.ToString())

        Dim acad As AcadApplication = Autodesk.AutoCAD.ApplicationServices.Application.AcadApplication
        Dim group As AcadMenuGroup = acad.MenuGroups.Item("acad")
        ' After two Initialize calls the acad group still holds one menu and, at 480, one toolbar.
        ' The second call adds nothing.
        Assert.Equal(1, group.Menus.Count)
        Dim menu As AcadPopupMenu = group.Menus.Item(0)
        Assert.Equal("PYC工具(&P)", menu.Name)
        Assert.True(menu.OnMenuBar)
        Assert.Equal(4, acad.MenuBar.Count)
        Dim items As New List(Of String)
        For Each item As AcadPopupMenuItem In menu
            items.Add(item.Label & "|" & item.Macro)
        Next
        ' The two ChrW(3) characters are the ^C^C that cancel any running command in an AutoCAD
        ' macro, before _shuzhong starts.
        Assert.Equal({"园林设计工具(&G)|" & ChrW(3) & ChrW(3) & "_shuzhong "}, items)

        Assert.Equal(1, group.Toolbars.Count)
        Dim bar As AcadToolbar = group.Toolbars.Item(0)
        Assert.Equal("PYC工具", bar.Name)
        Assert.True(bar.Visible)
        Assert.Equal(AcToolbarDockStatus.acToolbarDockTop, bar.DockStatus)
        Dim buttons As New List(Of AcadToolbarItem)
        For Each button As AcadToolbarItem In bar
            buttons.Add(button)
        Next
        Assert.Equal("园林设计工具", Assert.Single(buttons).Name)
        Dim small As String = "", large As String = ""
        buttons(0).GetBitmaps(small, large)
        ' The icon is expected in the folder above the DLL's own folder. The same file serves as
        ' both the small and the large bitmap.
        Dim parent As String = Path.GetDirectoryName(Path.GetDirectoryName(GetType(BRAVETIX_App).Assembly.Location))
        Assert.Equal(Path.Combine(parent, "shuzhong.ico"), small)
        Assert.Equal(small, large)
    End Sub
End Class
