' When AutoCAD loads the extension, Initialize makes sure the "acad" menu group has a popup menu
' on the menu bar and a toolbar, each holding one entry that sends the same command string. Every
' menu, item, toolbar and button is first looked up by name and added only if missing, so loading
' again does not create duplicates. Any error is shown in an alert dialog rather than thrown.
Option Strict Off

Imports System
Imports System.Runtime.InteropServices

Imports Autodesk.AutoCAD.Runtime
Imports Autodesk.AutoCAD.Interop
Imports Autodesk.AutoCAD.Interop.Common

Imports Autodesk.AutoCAD.ApplicationServices
Imports System.Reflection

Namespace Garden_BRAVETIX
Public Class BRAVETIX_App
    Implements Autodesk.AutoCAD.Runtime.IExtensionApplication


    Public Sub New()

    End Sub

    Public Sub Initialize() Implements Autodesk.AutoCAD.Runtime.IExtensionApplication.Initialize
        Try
            ' 自动加载CAD菜单栏
            ' 在菜单栏上创建“PYC工具”菜单
            Dim mApp As AcadApplication = Autodesk.AutoCAD.ApplicationServices.Application.AcadApplication
            Dim mMenuGroup As AcadMenuGroup = mApp.MenuGroups.Item("acad")
            Dim mCurrentMenu As AcadPopupMenu
            Dim bFound As Boolean = False
            Dim I As Int32

            For I = 0 To mMenuGroup.Menus.Count - 1
                ' mCurrentMenu is assigned only on a name match; otherwise the Add below supplies
                ' it.
                If mMenuGroup.Menus.Item(I).Name = "PYC工具(&P)" Then bFound = True : mCurrentMenu = mMenuGroup.Menus.Item(I) : Exit For

            Next

            If bFound = False Then mCurrentMenu = mMenuGroup.Menus.Add("PYC工具(&P)")
            ' 创建指令调用的菜单项
            Dim mPopMenuItem As AcadPopupMenuItem
            ' Each ChrW(3) is Ctrl+C, so ^C^C cancels any running command first, and the trailing
            ' space acts as Enter.
            Dim mCommand As String = ChrW(3) & ChrW(3) & "_shuzhong "
            bFound = False


            For Each mPopMenuItem In mCurrentMenu

                If mPopMenuItem.Label = "园林设计工具(&G)" Then bFound = True : Exit For
            Next
            If bFound = False Then mPopMenuItem = mCurrentMenu.AddMenuItem(1, "园林设计工具(&G)", mCommand)


            ' 显示菜单栏中的“PYC工具”菜单
            If mCurrentMenu.OnMenuBar = False Then mCurrentMenu.InsertInMenuBar(mApp.MenuBar.Count - 1)

            ' 创建工具栏和按钮
            Dim mToolBar As AcadToolbar
            bFound = False

            For I = 0 To mMenuGroup.Toolbars.Count - 1
                If mMenuGroup.Toolbars.Item(I).Name = "PYC工具" Then bFound = True : mToolBar = mMenuGroup.Toolbars.Item(I) : Exit For
            Next
            ' Docking happens only when the toolbar is newly created.
            If bFound = False Then mToolBar = mMenuGroup.Toolbars.Add("PYC工具") : mToolBar.Dock(AcToolbarDockStatus.acToolbarDockTop)
            ' 显示工具栏中的“PYC工具”按钮
            mToolBar.Visible = True

            Dim mToolBarItem As AcadToolbarItem
            bFound = False
            For Each mToolBarItem In mToolBar
                If mToolBarItem.Name = "园林设计工具" Then bFound = True : Exit For
            Next

            If bFound = False Then
                mToolBarItem = mToolBar.AddToolbarButton(3, "园林设计工具", "园林设计工具", mCommand, Missing.Value)

                Dim DLLPath As String = Assembly.GetExecutingAssembly().Location
                DLLPath = System.IO.Path.GetDirectoryName(DLLPath)
                ' For an assembly at C:\a\b\x.dll the folder is C:\a\b, and LastIndexOfAny then
                ' keeps "C:\a\", so icons are read from the parent folder.
                If DLLPath.Substring(DLLPath.Length - 1, 1) = "\" Then DLLPath = DLLPath.Substring(0, DLLPath.Length - 1)
                DLLPath = DLLPath.Substring(0, DLLPath.LastIndexOfAny("\/".ToCharArray()) + 1)
                ' Bitmaps are set only for a newly added button.
                mToolBarItem.SetBitmaps(DLLPath & "shuzhong.ico", DLLPath & "shuzhong.ico")

            End If

        Catch
            Autodesk.AutoCAD.ApplicationServices.Application.ShowAlertDialog(Err.Description)
        Finally
        End Try
    End Sub

    Public Sub Terminate() Implements Autodesk.AutoCAD.Runtime.IExtensionApplication.Terminate

    End Sub
End Class
End Namespace
