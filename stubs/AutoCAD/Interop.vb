' Stand-in for AutoCAD's COM interfaces (Autodesk.AutoCAD.Interop and .Interop.Common) as plain
' classes: menus, toolbars and the active document's utility calls. It is not AutoCAD.
Imports System.Runtime.InteropServices
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Interop.Common

Namespace Autodesk.AutoCAD.Interop

    Public Class AcadApplication
        Public ReadOnly MenuGroups As New AcadMenuGroups
        Public ReadOnly MenuBar As New AcadMenuBar
        Public ReadOnly Property ActiveDocument() As AcadDocument
            Get
                Return New AcadDocument(Application.DocumentManager.MdiActiveDocument)
            End Get
        End Property
    End Class

    Public Class AcadMenuGroups
        ''' <summary>
        ''' Only a group named ACAD exists here, whereas AutoCAD lists every loaded menu group; a
        ''' name that matches no group gives Nothing from Find instead of the error AutoCAD raises.
        ''' </summary>
        Private ReadOnly Groups As New List(Of AcadMenuGroup) From {New AcadMenuGroup("ACAD")}
        Public Function Item(ByVal Index As Object) As AcadMenuGroup
            If TypeOf Index Is String Then Return Groups.Find(Function(g) String.Equals(g.Name, CStr(Index), StringComparison.OrdinalIgnoreCase))
            Return Groups(CInt(Index))
        End Function
    End Class

    Public Class AcadMenuGroup
        Public ReadOnly Name As String
        Public ReadOnly Menus As New AcadPopupMenus
        Public ReadOnly Toolbars As New AcadToolbars
        Friend Sub New(ByVal Name As String)
            Me.Name = Name
        End Sub
    End Class

    ''' <summary>The pull-down menus shown on the menu bar, in order.</summary>
    Public Class AcadMenuBar
        ''' <summary>
        ''' The bar always starts with these three fixed menus, whereas in AutoCAD its contents
        ''' follow the loaded menu customization.
        ''' </summary>
        Friend ReadOnly Menus As New List(Of AcadPopupMenu) From {New AcadPopupMenu("&File"), New AcadPopupMenu("&Edit"), New AcadPopupMenu("&Help")}
        Public ReadOnly Property Count() As Integer
            Get
                Return Menus.Count
            End Get
        End Property
    End Class

    Public Class AcadPopupMenus
        Private ReadOnly Menus As New List(Of AcadPopupMenu)
        Public ReadOnly Property Count() As Integer
            Get
                Return Menus.Count
            End Get
        End Property
        Public Function Item(ByVal Index As Object) As AcadPopupMenu
            Return Menus(CInt(Index))
        End Function
        Public Function Add(ByVal MenuName As String) As AcadPopupMenu
            Dim menu As New AcadPopupMenu(MenuName)
            Menus.Add(menu)
            Return menu
        End Function
    End Class

    Public Class AcadPopupMenuItem
        Public ReadOnly Label As String
        Public ReadOnly Macro As String
        Friend Sub New(ByVal Label As String, ByVal Macro As String)
            Me.Label = Label : Me.Macro = Macro
        End Sub
    End Class

    Public Class AcadPopupMenu
        Implements IEnumerable
        Public ReadOnly Name As String
        Friend ReadOnly Items As New List(Of AcadPopupMenuItem)
        Friend Sub New(ByVal Name As String)
            Me.Name = Name
        End Sub
        Public ReadOnly Property OnMenuBar() As Boolean
            Get
                Return CType(Application.AcadApplication, AcadApplication).MenuBar.Menus.Contains(Me)
            End Get
        End Property
        Public Sub InsertInMenuBar(ByVal Index As Object)
            CType(Application.AcadApplication, AcadApplication).MenuBar.Menus.Insert(CInt(Index), Me)
        End Sub
        Public Function AddMenuItem(ByVal Index As Object, ByVal Label As String, ByVal Macro As String) As AcadPopupMenuItem
            Dim item As New AcadPopupMenuItem(Label, Macro)
            Items.Insert(Math.Min(CInt(Index), Items.Count), item)
            Return item
        End Function
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Items.GetEnumerator()
        End Function
    End Class

    Public Class AcadToolbarItem
        Public ReadOnly Name As String
        Public ReadOnly Macro As String
        Private SmallIcon As String
        Private LargeIcon As String
        Friend Sub New(ByVal Name As String, ByVal Macro As String)
            Me.Name = Name : Me.Macro = Macro
        End Sub
        Public Sub SetBitmaps(ByVal SmallIconName As String, ByVal LargeIconName As String)
            SmallIcon = SmallIconName : LargeIcon = LargeIconName
        End Sub
        Public Sub GetBitmaps(ByRef SmallIconName As String, ByRef LargeIconName As String)
            SmallIconName = SmallIcon : LargeIconName = LargeIcon
        End Sub
    End Class

    Public Class AcadToolbar
        Implements IEnumerable
        Public ReadOnly Name As String
        Public Visible As Boolean
        Private mDockStatus As AcToolbarDockStatus = AcToolbarDockStatus.acToolbarFloating
        Private ReadOnly Buttons As New List(Of AcadToolbarItem)
        Friend Sub New(ByVal Name As String)
            Me.Name = Name
        End Sub
        Public ReadOnly Property DockStatus() As AcToolbarDockStatus
            Get
                Return mDockStatus
            End Get
        End Property
        Public Sub Dock(ByVal Side As AcToolbarDockStatus)
            mDockStatus = Side
        End Sub
        Public Function AddToolbarButton(ByVal Index As Object, ByVal Name As String, ByVal HelpString As String, ByVal Macro As String, Optional ByVal FlyoutButton As Object = Nothing) As AcadToolbarItem
            ' HelpString and FlyoutButton are ignored here, whereas AutoCAD shows the help string
            ' in the status bar and uses a flyout argument to make a flyout button.
            Dim button As New AcadToolbarItem(Name, Macro)
            Buttons.Insert(Math.Min(CInt(Index), Buttons.Count), button)
            Return button
        End Function
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Buttons.GetEnumerator()
        End Function
    End Class

    Public Class AcadToolbars
        Friend ReadOnly Toolbars As New List(Of AcadToolbar)
        Public ReadOnly Property Count() As Integer
            Get
                Return Toolbars.Count
            End Get
        End Property
        Public Function Item(ByVal Index As Object) As AcadToolbar
            Return Toolbars(CInt(Index))
        End Function
        Public Function Add(ByVal ToolbarName As String) As AcadToolbar
            Dim toolbar As New AcadToolbar(ToolbarName)
            Toolbars.Add(toolbar)
            Return toolbar
        End Function
    End Class

End Namespace

Namespace Autodesk.AutoCAD.Interop.Common

    Public Enum AcToolbarDockStatus
        acToolbarDockTop = 0
        acToolbarDockBottom = 1
        acToolbarDockLeft = 2
        acToolbarDockRight = 3
        acToolbarFloating = 4
    End Enum

    Public Enum AcCoordinateSystem
        acWorld = 0
        acUCS = 1
        acDisplayDCS = 2
        acPaperSpaceDCS = 3
        acOCS = 4
    End Enum

    Public Class AcadBlock
        Public ReadOnly Name As String
        Friend Sub New(ByVal Name As String)
            Me.Name = Name
        End Sub
    End Class

    Public Class AcadBlocks
        Private ReadOnly Drawing As Database
        Friend Sub New(ByVal Drawing As Database)
            Me.Drawing = Drawing
        End Sub
        Public ReadOnly Property Count() As Integer
            Get
                Return Drawing.BlockRecords.Count
            End Get
        End Property
        Public Function Item(ByVal Index As Object) As AcadBlock
            ' Only a numeric index works here, because CInt rejects a block name, whereas AutoCAD
            ' also looks up blocks by name.
            Return New AcadBlock(Drawing.BlockRecords(CInt(Index)).Name)
        End Function
    End Class

    Public Class AcadLine
        Private ReadOnly Line As Line
        Friend Sub New(ByVal Line As Line)
            Me.Line = Line
        End Sub
        Public Sub Delete()
            Line.Database.EraseEntity(Line)
        End Sub
    End Class

    Public Class AcadModelSpace
        Private ReadOnly Drawing As Database
        Friend Sub New(ByVal Drawing As Database)
            Me.Drawing = Drawing
        End Sub
        Public Function AddLine(ByVal StartPoint As Object, ByVal EndPoint As Object) As AcadLine
            Dim line As New Line(ToPoint(StartPoint), ToPoint(EndPoint))
            ' The line goes to the database's current space, whereas AutoCAD's ModelSpace.AddLine
            ' always adds it to model space.
            CType(Drawing.CurrentSpaceId.Target, BlockTableRecord).AppendEntity(line)
            Return New AcadLine(line)
        End Function
        Private Shared Function ToPoint(ByVal Xyz As Object) As Geometry.Point3d
            Dim values As Double() = CType(Xyz, Double())
            Return New Geometry.Point3d(values(0), values(1), values(2))
        End Function
    End Class

    ''' <summary>World and UCS coincide here, so no translation changes a point.</summary>
    Public Class AcadUtility
        Public Function GetPoint(Optional ByVal Point As Object = Nothing, Optional ByVal Prompt As Object = Nothing) As Object
            ' The base point is ignored, so no rubber-band line is drawn from it as it is in
            ' AutoCAD.
            Dim xyz As Double() = Editor.ReadPoint(CStr(Prompt))
            If xyz Is Nothing Then Throw New COMException("Method 'GetPoint' of object 'IAcadUtility' failed")
            Return xyz
        End Function
        Public Function AngleFromXAxis(ByVal StartPoint As Object, ByVal EndPoint As Object) As Double
            Dim a As Double() = CType(StartPoint, Double()), b As Double() = CType(EndPoint, Double())
            Dim angle As Double = Math.Atan2(b(1) - a(1), b(0) - a(0))
            If angle < 0 Then angle += 2 * Math.PI
            Return angle
        End Function
        Public Function TranslateCoordinates(ByVal Point As Object, ByVal FromCoordSystem As AcCoordinateSystem, ByVal ToCoordSystem As AcCoordinateSystem, ByVal Displacement As Integer, Optional ByVal OCSNormal As Object = Nothing) As Object
            Return CType(Point, Double()).Clone()
        End Function
    End Class

    Public Class AcadDocument
        Private ReadOnly Doc As Document
        Friend Sub New(ByVal Doc As Document)
            Me.Doc = Doc
        End Sub
        Public ReadOnly Property Blocks() As AcadBlocks
            Get
                Return New AcadBlocks(Doc.Database)
            End Get
        End Property
        Public ReadOnly Property ModelSpace() As AcadModelSpace
            Get
                Return New AcadModelSpace(Doc.Database)
            End Get
        End Property
        Public ReadOnly Property Utility() As AcadUtility
            Get
                Return New AcadUtility
            End Get
        End Property
        ''' <summary>Only the world UCS is known: its X axis is UCSXDIR.</summary>
        Public Function GetVariable(ByVal Name As String) As Object
            If String.Equals(Name, "UCSXDIR", StringComparison.OrdinalIgnoreCase) Then Return New Double() {1, 0, 0}
            ' Any other name fails here, whereas AutoCAD returns the value of every system
            ' variable it defines.
            Throw New COMException("Error getting system variable")
        End Function
        ''' <summary>The command text is written to standard output; AutoCAD's own commands are not rebuilt.</summary>
        Public Sub SendCommand(ByVal Command As String)
            Console.WriteLine("Command: " & Command.Replace(vbCr, " ").Trim())
        End Sub
    End Class

End Namespace
