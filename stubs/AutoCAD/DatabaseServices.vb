' Stand-in for AutoCAD's Autodesk.AutoCAD.DatabaseServices namespace: one in-memory drawing with
' the tables and entities that the plug-in uses. It reads no DWG file. It is not AutoCAD.
Imports System.IO
Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.AutoCAD.Runtime

Namespace Autodesk.AutoCAD.DatabaseServices

    Public Enum OpenMode
        ForRead = 0
        ForWrite = 1
        ForNotify = 2
    End Enum

    Public Enum TextHorizontalMode
        TextLeft = 0
        TextCenter = 1
        TextRight = 2
        TextAlign = 3
        TextMid = 4
        TextFit = 5
    End Enum

    Public Enum TextVerticalMode
        TextBase = 0
        TextBottom = 1
        TextVerticalMid = 2
        TextTop = 3
    End Enum

    ''' <summary>An object's handle; ToString gives it in hex, as it is typed at a prompt.</summary>
    Public Structure Handle
        Public ReadOnly Value As Long
        Public Sub New(ByVal Value As Long)
            Me.Value = Value
        End Sub
        Public Overrides Function ToString() As String
            Return Value.ToString("X")
        End Function
    End Structure

    Public Structure ObjectId
        Friend ReadOnly Target As DBObject
        Friend Sub New(ByVal Target As DBObject)
            Me.Target = Target
        End Sub
        Public ReadOnly Property IsNull() As Boolean
            Get
                Return Target Is Nothing
            End Get
        End Property
    End Structure

    Public MustInherit Class DBObject
        Implements IDisposable
        Private ReadOnly RxName As String
        Private mHandle As Handle
        Friend Database As Database
        Friend IsErased As Boolean
        Protected Sub New(ByVal RxName As String)
            Me.RxName = RxName
        End Sub
        Public Function GetRXClass() As RXClass
            Return New RXClass(RxName)
        End Function
        Public ReadOnly Property ObjectId() As ObjectId
            Get
                If Database Is Nothing Then Return Nothing
                Return New ObjectId(Me)
            End Get
        End Property
        Public ReadOnly Property Handle() As Handle
            Get
                Return mHandle
            End Get
        End Property
        Friend Sub SetHandle(ByVal Value As Long)
            mHandle = New Handle(Value)
        End Sub
        Friend Function Copy() As DBObject
            Dim c As DBObject = CType(MemberwiseClone(), DBObject)
            c.Database = Nothing
            Return c
        End Function
        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public MustInherit Class Entity
        Inherits DBObject
        Friend OwnerId As ObjectId
        Protected Sub New(ByVal RxName As String)
            MyBase.New(RxName)
        End Sub
        Public Sub [Erase]()
            Database.EraseEntity(Me)
        End Sub
    End Class

    Friend Module Shapes
        ''' <summary>The shoelace formula: the area enclosed by the points, taken as a closed loop.</summary>
        Friend Function PolygonArea(ByVal Points As IList(Of Point2d)) As Double
            Dim sum As Double = 0
            For i As Integer = 0 To Points.Count - 1
                Dim a As Point2d = Points(i), b As Point2d = Points((i + 1) Mod Points.Count)
                sum += a.X * b.Y - b.X * a.Y
            Next
            Return Math.Abs(sum) / 2
        End Function
    End Module

    Public Class Line
        Inherits Entity
        Public StartPoint As Point3d
        Public EndPoint As Point3d
        Public Sub New(ByVal StartPoint As Point3d, ByVal EndPoint As Point3d)
            MyBase.New("AcDbLine")
            Me.StartPoint = StartPoint : Me.EndPoint = EndPoint
        End Sub
    End Class

    ''' <summary>A lightweight polyline; its area is that of its vertices taken as a closed loop.</summary>
    Public Class Polyline
        Inherits Entity
        Private ReadOnly Vertices As New List(Of Point2d)
        Public Closed As Boolean
        Public Sub New()
            MyBase.New("AcDbPolyline")
        End Sub
        Public ReadOnly Property NumberOfVertices() As Integer
            Get
                Return Vertices.Count
            End Get
        End Property
        ''' <summary>
        ''' Bulge, StartWidth and EndWidth are ignored here, so every segment is straight and Area
        ''' counts none of them, whereas AutoCAD keeps each vertex's bulge and width and a nonzero
        ''' bulge makes that segment an arc.
        ''' </summary>
        Public Sub AddVertexAt(ByVal Index As Integer, ByVal Pt As Point2d, ByVal Bulge As Double, ByVal StartWidth As Double, ByVal EndWidth As Double)
            Vertices.Insert(Index, Pt)
        End Sub
        Public Function GetPoint3dAt(ByVal Index As Integer) As Point3d
            Return New Point3d(Vertices(Index).X, Vertices(Index).Y, 0)
        End Function
        Public ReadOnly Property Area() As Double
            Get
                Return PolygonArea(Vertices)
            End Get
        End Property
    End Class

    Public Class Polyline2d
        Inherits Entity
        Private ReadOnly Vertices As Point2d()
        Public Sub New(ByVal Vertices As Point2d())
            MyBase.New("AcDb2dPolyline")
            Me.Vertices = Vertices
        End Sub
        Public ReadOnly Property Area() As Double
            Get
                Return PolygonArea(Vertices)
            End Get
        End Property
    End Class

    Public Class Circle
        Inherits Entity
        Public Center As Point3d
        Public Radius As Double
        Public Sub New(ByVal Center As Point3d, ByVal Radius As Double)
            MyBase.New("AcDbCircle")
            Me.Center = Center : Me.Radius = Radius
        End Sub
        Public ReadOnly Property Area() As Double
            Get
                Return Math.PI * Radius * Radius
            End Get
        End Property
    End Class

    ''' <summary>An arc by its centre, radius and angles in radians; its area is that closed by its chord.</summary>
    Public Class Arc
        Inherits Entity
        Public Center As Point3d
        Public Radius As Double
        Public StartAngle As Double
        Public EndAngle As Double
        Public Sub New(ByVal Center As Point3d, ByVal Radius As Double, ByVal StartAngle As Double, ByVal EndAngle As Double)
            MyBase.New("AcDbArc")
            Me.Center = Center : Me.Radius = Radius : Me.StartAngle = StartAngle : Me.EndAngle = EndAngle
        End Sub
        Public ReadOnly Property Area() As Double
            Get
                Dim sweep As Double = EndAngle - StartAngle
                While sweep < 0 : sweep += 2 * Math.PI : End While
                Return Radius * Radius * (sweep - Math.Sin(sweep)) / 2
            End Get
        End Property
    End Class

    Public Class Ellipse
        Inherits Entity
        Public Center As Point3d
        Public MajorRadius As Double
        Public RadiusRatio As Double
        Public Sub New(ByVal Center As Point3d, ByVal MajorRadius As Double, ByVal RadiusRatio As Double)
            MyBase.New("AcDbEllipse")
            Me.Center = Center : Me.MajorRadius = MajorRadius : Me.RadiusRatio = RadiusRatio
        End Sub
        Public ReadOnly Property Area() As Double
            Get
                Return Math.PI * MajorRadius * MajorRadius * RadiusRatio
            End Get
        End Property
    End Class

    ''' <summary>A region bounded by one polygon.</summary>
    Public Class Region
        Inherits Entity
        Private ReadOnly Boundary As Point2d()
        Public Sub New(ByVal Boundary As Point2d())
            MyBase.New("AcDbRegion")
            Me.Boundary = Boundary
        End Sub
        Public ReadOnly Property Area() As Double
            Get
                Return PolygonArea(Boundary)
            End Get
        End Property
    End Class

    ''' <summary>A spline by its fit points; its area is that of the closed loop through them.</summary>
    Public Class Spline
        Inherits Entity
        Private ReadOnly FitPoints As Point2d()
        Public Sub New(ByVal FitPoints As Point2d())
            MyBase.New("AcDbSpline")
            Me.FitPoints = FitPoints
        End Sub
        Public ReadOnly Property Area() As Double
            Get
                Return PolygonArea(FitPoints)
            End Get
        End Property
    End Class

    <Flags>
    Public Enum HatchLoopTypes
        [Default] = 0
        External = 1
        Polyline = 2
        Outermost = 16
    End Enum

    Public Class BulgeVertex
        Public ReadOnly Vertex As Point2d
        Public ReadOnly Bulge As Double
        Public Sub New(ByVal Vertex As Point2d, ByVal Bulge As Double)
            Me.Vertex = Vertex : Me.Bulge = Bulge
        End Sub
    End Class

    ''' <summary>A boundary loop: its curves, or for a polyline loop its vertices. A loop given by curves alone is an outer one.</summary>
    Public Class HatchLoop
        Public ReadOnly LoopType As HatchLoopTypes
        Public ReadOnly Curves As New List(Of Curve2d)
        Public ReadOnly Polyline As New List(Of BulgeVertex)
        Public Sub New(ByVal ParamArray Curves As Curve2d())
            Me.New(HatchLoopTypes.External, Curves)
        End Sub
        Public Sub New(ByVal LoopType As HatchLoopTypes, ByVal ParamArray Curves As Curve2d())
            Me.LoopType = LoopType
            Me.Curves.AddRange(Curves)
        End Sub
        Public ReadOnly Property IsPolyline() As Boolean
            Get
                Return (LoopType And HatchLoopTypes.Polyline) <> 0
            End Get
        End Property
    End Class

    Public Class Hatch
        Inherits Entity
        Private ReadOnly Loops As New List(Of HatchLoop)
        Public Sub New(ByVal ParamArray Loops As HatchLoop())
            MyBase.New("AcDbHatch")
            Me.Loops.AddRange(Loops)
        End Sub
        Public ReadOnly Property NumberOfLoops() As Integer
            Get
                Return Loops.Count
            End Get
        End Property
        Public Function GetLoopAt(ByVal Index As Integer) As HatchLoop
            Return Loops(Index)
        End Function
    End Class

    Public Class HyperLink
        Implements IDisposable
        Public Name As String = ""
        Public Description As String = ""
        Public SubLocation As String = ""
        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class HyperLinkCollection
        Private ReadOnly Links As New List(Of HyperLink)
        Public Sub Add(ByVal Link As HyperLink)
            Links.Add(Link)
        End Sub
        Public ReadOnly Property Count() As Integer
            Get
                Return Links.Count
            End Get
        End Property
        Default Public ReadOnly Property Item(ByVal Index As Integer) As HyperLink
            Get
                Return Links(Index)
            End Get
        End Property
    End Class

    Public Class DBText
        Inherits Entity
        Public TextString As String = ""
        Public Position As Point3d
        Public AlignmentPoint As Point3d
        Public Height As Double
        Public Rotation As Double
        Public HorizontalMode As TextHorizontalMode
        Public VerticalMode As TextVerticalMode
        Public TextStyleId As ObjectId
        Public ReadOnly Hyperlinks As New HyperLinkCollection
        Public Sub New()
            MyBase.New("AcDbText")
        End Sub
        ''' <summary>Styles here hold only a name, so there is nothing to take from them.</summary>
        Public Sub SetFromStyle()
        End Sub
    End Class

    Public Class BlockReference
        Inherits Entity
        Public Position As Point3d
        Public ReadOnly BlockTableRecord As ObjectId
        Public ScaleFactors As New Scale3d(1)
        Public Sub New(ByVal Position As Point3d, ByVal BlockTableRecord As ObjectId)
            MyBase.New("AcDbBlockReference")
            Me.Position = Position : Me.BlockTableRecord = BlockTableRecord
        End Sub
        ''' <summary>Adds copies of the block's entities to the space that holds this reference.</summary>
        Public Sub ExplodeToOwnerSpace()
            ' The copies keep the block's own coordinates: Position and ScaleFactors are ignored
            ' here, whereas AutoCAD transforms each exploded entity by the reference's position,
            ' scale and rotation.
            Dim owner As BlockTableRecord = CType(OwnerId.Target, BlockTableRecord)
            For Each id As ObjectId In CType(BlockTableRecord.Target, BlockTableRecord)
                owner.AppendEntity(CType(id.Target.Copy(), Entity))
            Next
        End Sub
    End Class

    Public Class BlockTableRecord
        Inherits DBObject
        Implements IEnumerable(Of ObjectId)
        Public Const ModelSpace As String = "*Model_Space"
        Public Const PaperSpace As String = "*Paper_Space"
        Public Name As String
        Private ReadOnly Entities As New List(Of ObjectId)
        Public Sub New()
            MyBase.New("AcDbBlockTableRecord")
        End Sub
        ''' <summary>
        ''' The record need not be open for write here, and an entity that is already in a database
        ''' is added again with a new handle, whereas AutoCAD throws eAlreadyInDb for it.
        ''' </summary>
        Public Function AppendEntity(ByVal Entity As Entity) As ObjectId
            Dim reference As BlockReference = TryCast(Entity, BlockReference)
            If reference IsNot Nothing AndAlso reference.BlockTableRecord.IsNull Then Throw New InvalidOperationException("eNullObjectId")
            Database.Add(Entity)
            Entity.OwnerId = ObjectId
            Entities.Add(Entity.ObjectId)
            Return Entity.ObjectId
        End Function
        Friend Sub Remove(ByVal Entity As Entity)
            Entities.RemoveAll(Function(id) id.Target Is Entity)
        End Sub
        Public Function GetEnumerator() As IEnumerator(Of ObjectId) Implements IEnumerable(Of ObjectId).GetEnumerator
            Return New List(Of ObjectId)(Entities).GetEnumerator()
        End Function
        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class

    Public Class BlockTable
        Inherits DBObject
        Friend ReadOnly Records As New List(Of BlockTableRecord)
        Public Sub New()
            MyBase.New("AcDbBlockTable")
        End Sub
        Default Public ReadOnly Property Item(ByVal Name As String) As ObjectId
            Get
                Dim record As BlockTableRecord = Records.Find(Function(r) String.Equals(r.Name, Name, StringComparison.OrdinalIgnoreCase))
                ' An unknown name throws KeyNotFoundException here, whereas AutoCAD throws its
                ' Autodesk.AutoCAD.Runtime.Exception with eKeyNotFound, so a Catch for that type
                ' misses this one.
                If record Is Nothing Then Throw New KeyNotFoundException("eKeyNotFound")
                Return record.ObjectId
            End Get
        End Property
    End Class

    Public Class TextStyleTableRecord
        Inherits DBObject
        Public Name As String
        Public Sub New()
            MyBase.New("AcDbTextStyleTableRecord")
        End Sub
    End Class

    Public Class TextStyleTable
        Inherits DBObject
        Implements IEnumerable(Of ObjectId)
        Friend ReadOnly Records As New List(Of ObjectId)
        Public Sub New()
            MyBase.New("AcDbTextStyleTable")
        End Sub
        Public Function GetEnumerator() As IEnumerator(Of ObjectId) Implements IEnumerable(Of ObjectId).GetEnumerator
            Return Records.GetEnumerator()
        End Function
        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class

    Public Class Transaction
        Implements IDisposable
        Public Function GetObject(ByVal Id As ObjectId, ByVal Mode As OpenMode) As DBObject
            Return GetObject(Id, Mode, False)
        End Function
        ''' <summary>
        ''' Mode is ignored, so an object opened ForRead can be changed freely here, whereas AutoCAD
        ''' throws eNotOpenForWrite when an object not opened for write is modified.
        ''' </summary>
        Public Function GetObject(ByVal Id As ObjectId, ByVal Mode As OpenMode, ByVal OpenErased As Boolean) As DBObject
            ' These failures throw InvalidOperationException with the error's name as message,
            ' whereas AutoCAD throws Autodesk.AutoCAD.Runtime.Exception with that ErrorStatus, so
            ' code that catches only that type does not catch these.
            If Id.IsNull Then Throw New InvalidOperationException("eNullObjectId")
            If Id.Target.IsErased AndAlso Not OpenErased Then Throw New InvalidOperationException("eWasErased")
            Return Id.Target
        End Function
        ''' <summary>Objects are live in the drawing as soon as they are appended; there is no undo.</summary>
        Public Sub AddNewlyCreatedDBObject(ByVal Obj As DBObject, ByVal Add As Boolean)
        End Sub
        ''' <summary>
        ''' Commit and Dispose do nothing, so a transaction disposed without Commit still keeps
        ''' every change, whereas AutoCAD aborts it and rolls its changes back.
        ''' </summary>
        Public Sub Commit()
        End Sub
        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class TransactionManager
        Public Function StartTransaction() As Transaction
            Return New Transaction
        End Function
    End Class

    ''' <summary>A drawing held in memory: its objects by handle, its block table and its text styles.</summary>
    Public Class Database
        Implements IDisposable
        Private ReadOnly Objects As New Dictionary(Of Long, DBObject)
        Private NextHandle As Long = 1
        Private ReadOnly Blocks As New BlockTable
        Private ReadOnly Styles As New TextStyleTable
        Public ReadOnly TransactionManager As New TransactionManager

        ''' <summary>Model space is always there; BuildDefaultDrawing adds paper space and the Standard text style.</summary>
        Public Sub New(ByVal BuildDefaultDrawing As Boolean, ByVal NoDocument As Boolean)
            Add(Blocks) : Add(Styles)
            AddBlock(BlockTableRecord.ModelSpace)
            If Not BuildDefaultDrawing Then Return
            AddBlock(BlockTableRecord.PaperSpace)
            Dim standard As New TextStyleTableRecord With {.Name = "Standard"}
            Add(standard)
            Styles.Records.Add(standard.ObjectId)
        End Sub

        Friend Sub Add(ByVal Obj As DBObject)
            Obj.Database = Me
            Obj.SetHandle(NextHandle)
            Objects(NextHandle) = Obj
            NextHandle += 1
        End Sub

        Private Function AddBlock(ByVal Name As String) As BlockTableRecord
            Dim record As New BlockTableRecord With {.Name = Name}
            Add(record)
            Blocks.Records.Add(record)
            Return record
        End Function

        ''' <summary>Finds a live object by the hex handle a user types; Nothing when there is none.</summary>
        Friend Function FindByHandle(ByVal Hex As String) As DBObject
            Dim value As Long
            If Not Long.TryParse(Hex.Trim(), Globalization.NumberStyles.HexNumber, Nothing, value) Then Return Nothing
            Dim found As DBObject = Nothing
            If Objects.TryGetValue(value, found) AndAlso Not found.IsErased Then Return found
            Return Nothing
        End Function

        Friend Sub EraseEntity(ByVal Entity As Entity)
            Entity.IsErased = True
            CType(Entity.OwnerId.Target, BlockTableRecord).Remove(Entity)
        End Sub

        Friend ReadOnly Property BlockRecords() As List(Of BlockTableRecord)
            Get
                Return Blocks.Records
            End Get
        End Property

        Public ReadOnly Property BlockTableId() As ObjectId
            Get
                Return Blocks.ObjectId
            End Get
        End Property

        Public ReadOnly Property TextStyleTableId() As ObjectId
            Get
                Return Styles.ObjectId
            End Get
        End Property

        Public ReadOnly Property CurrentSpaceId() As ObjectId
            Get
                ' This is always model space here, whereas AutoCAD gives the space that is
                ' current, which may be paper space.
                Return Blocks(BlockTableRecord.ModelSpace)
            End Get
        End Property

        ''' <summary>No DWG format is read: a file that exists gives a drawing with nothing in it.</summary>
        Public Sub ReadDwgFile(ByVal FileName As String, ByVal Sharing As FileShare, ByVal AllowCPConversion As Boolean, ByVal Password As String)
            If Not File.Exists(FileName) Then Throw New FileNotFoundException("eFileNotFound", FileName)
        End Sub

        ''' <summary>Adds, or finds, the block definition BlockName with copies of Source's model space entities.</summary>
        Public Function Insert(ByVal BlockName As String, ByVal Source As Database, ByVal PreserveSourceDatabase As Boolean) As ObjectId
            Dim record As BlockTableRecord = Blocks.Records.Find(Function(r) String.Equals(r.Name, BlockName, StringComparison.OrdinalIgnoreCase))
            If record IsNot Nothing Then Return record.ObjectId
            record = AddBlock(BlockName)
            For Each id As ObjectId In CType(Source.CurrentSpaceId.Target, BlockTableRecord)
                record.AppendEntity(CType(id.Target.Copy(), Entity))
            Next
            Return record.ObjectId
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public NotInheritable Class HostApplicationServices
        Public Shared ReadOnly Property WorkingDatabase() As Database
            Get
                Return ApplicationServices.Application.DocumentManager.MdiActiveDocument.Database
            End Get
        End Property
    End Class

End Namespace
