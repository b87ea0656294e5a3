' When AutoCAD loads it, this class makes sure the "acad" menu group holds a popup menu and a
' toolbar, each with one entry that runs the _shuzhong command. It looks up each menu, toolbar and
' entry by name and adds only what is absent, so loading again does not add duplicates. The menu
' is handled first, then the toolbar and its icon.
Imports System
Imports System.IO
Imports Autodesk.AutoCAD.Runtime
Imports acadApp = Autodesk.AutoCAD.ApplicationServices.Application
Imports Autodesk.AutoCAD.ApplicationServices
Imports System.Runtime.InteropServices

Imports Autodesk.AutoCAD.Interop
Imports Autodesk.AutoCAD.Interop.Common
Imports Autodesk.AutoCAD.DatabaseServices

Public Class BRAVETIX_App
    Implements Autodesk.AutoCAD.Runtime.IExtensionApplication


    Public Sub Initialize() Implements Autodesk.AutoCAD.Runtime.IExtensionApplication.Initialize
        Try
            Dim cad As AcadApplication
            cad = acadApp.AcadApplication
            Dim grp As AcadMenuGroup
            grp = cad.MenuGroups.Item("acad")
            Dim m As Integer

            Dim _menu As AcadPopupMenu
            Dim find As Boolean
            find = False
            ' The find flag records whether a match turned up, because _menu is only assigned
            ' inside the loop.
            For m = 0 To grp.Menus.Count - 1
                If grp.Menus.Item(m).Name = "PYC工具(&P)" Then
                    find = True
                    _menu = grp.Menus.Item(m)
                    Exit For
                End If
            Next

            If Not find Then
                _menu = grp.Menus.Add("PYC工具(&P)")
            End If

            find = False
            Dim item As AcadPopupMenuItem
            For Each item In _menu
                ' The label must match exactly, including the "(&G)" accelerator, or a second item
                ' is added.
                If item.Label = "园林设计工具(&G)" Then
                    find = True
                    Exit For
                End If
            Next
            Dim macro As String
            ' Chr(3) is Ctrl+C, so this cancels any running command twice before starting
            ' _shuzhong; the trailing space acts as Enter.
            macro = Chr(3) & Chr(3) & "_shuzhong "
            If Not find Then
                item = _menu.AddMenuItem(1, "园林设计工具(&G)", macro)
            End If

            If Not _menu.OnMenuBar Then
                ' Index Count - 1 places the menu just before the last menu-bar entry.
                _menu.InsertInMenuBar(cad.MenuBar.Count - 1)
            End If

            find = False
            Dim bar As AcadToolbar
            For m = 0 To grp.Toolbars.Count - 1
                If grp.Toolbars.Item(m).Name = "PYC工具" Then
                    find = True
                    bar = grp.Toolbars.Item(m)
                    Exit For
                End If
            Next
            If Not find Then
                bar = grp.Toolbars.Add("PYC工具")
                ' Docking happens only on creation, so an existing toolbar keeps its position.
                bar.Dock(AcToolbarDockStatus.acToolbarDockTop)
            End If
            bar.Visible = True
            find = False
            Dim baritem As AcadToolbarItem
            For Each baritem In bar
                If baritem.Name = "园林设计工具" Then
                    find = True
                    Exit For
                End If
            Next
            If Not find Then
                baritem = bar.AddToolbarButton( _
                                                    3, "园林设计工具", "园林设计工具", _
                                                    macro, System.Reflection.Missing.Value)
                Dim path As String
                path = System.Reflection.Assembly.GetExecutingAssembly.Location
                path = System.IO.Path.GetDirectoryName(path)
                ' Trimming a trailing separator first lets the cut below land on the parent
                ' folder. For example, "C:\Plug\bin" becomes "C:\Plug\", so the icon is read from
                ' "C:\Plug\shuzhong.ico".
                If path.Substring(path.Length - 1, 1) = "\" Then
                    path = path.Substring(0, path.Length - 1)
                End If
                path = path.Substring(0, path.LastIndexOfAny("\/".ToCharArray()) + 1)
                baritem.SetBitmaps(path + "shuzhong.ico", path + "shuzhong.ico")
            End If

        Catch ex As Exception
            ' Any failure shows an alert instead of leaving Initialize.
            acadApp.ShowAlertDialog(Err.Description)
        Finally

        End Try

    End Sub

    Public Sub Terminate() Implements Autodesk.AutoCAD.Runtime.IExtensionApplication.Terminate

    End Sub
End Class
