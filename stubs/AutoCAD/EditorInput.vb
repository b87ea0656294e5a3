' Stand-in for AutoCAD's Autodesk.AutoCAD.EditorInput namespace: the command line, read from
' standard input and written to standard output. It is not AutoCAD.
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry

Namespace Autodesk.AutoCAD.EditorInput

    Public Enum PromptStatus
        None = 5000
        [Error] = -5001
        Cancel = -5002
        OK = 5100
    End Enum

    Public Class PromptPointResult
        Public ReadOnly Status As PromptStatus
        Public ReadOnly Value As Point3d
        Friend Sub New(ByVal Status As PromptStatus, ByVal Value As Point3d)
            Me.Status = Status : Me.Value = Value
        End Sub
    End Class

    Public Class PromptEntityResult
        Public ReadOnly Status As PromptStatus
        Public ReadOnly ObjectId As ObjectId
        Friend Sub New(ByVal Status As PromptStatus, ByVal ObjectId As ObjectId)
            Me.Status = Status : Me.ObjectId = ObjectId
        End Sub
    End Class

    Public Class PromptSelectionOptions
        Public SingleOnly As Boolean
        Public MessageForAdding As String = "Select objects:"
    End Class

    Public Class SelectedObject
        Public ReadOnly ObjectId As ObjectId
        Friend Sub New(ByVal ObjectId As ObjectId)
            Me.ObjectId = ObjectId
        End Sub
    End Class

    Public Class SelectionSet
        Private ReadOnly Ids As List(Of ObjectId)
        Friend Sub New(ByVal Ids As List(Of ObjectId))
            Me.Ids = Ids
        End Sub
        Public ReadOnly Property Count() As Integer
            Get
                Return Ids.Count
            End Get
        End Property
        Default Public ReadOnly Property Item(ByVal Index As Integer) As SelectedObject
            Get
                Return New SelectedObject(Ids(Index))
            End Get
        End Property
        Public Function GetObjectIds() As ObjectId()
            Return Ids.ToArray()
        End Function
    End Class

    Public Class PromptSelectionResult
        Public ReadOnly Status As PromptStatus
        Public ReadOnly Value As SelectionSet
        Friend Sub New(ByVal Status As PromptStatus, ByVal Value As SelectionSet)
            Me.Status = Status : Me.Value = Value
        End Sub
    End Class

    ''' <summary>
    ''' Each prompt is written to standard output and answered by one line of standard input: a
    ''' point as x,y or x,y,z, an object by its hex handle. An empty line or the end of input cancels.
    ''' </summary>
    Public Class Editor
        Private ReadOnly Drawing As Database
        Private Previous As SelectionSet

        Friend Sub New(ByVal Drawing As Database)
            Me.Drawing = Drawing
        End Sub

        ''' <summary>Returns Nothing for a cancel.</summary>
        Friend Shared Function ReadAnswer(ByVal Prompt As String) As String
            Console.Write(Prompt.TrimStart(ControlChars.Cr, ControlChars.Lf) & " ")
            Dim line As String = Console.ReadLine()
            If line Is Nothing OrElse line.Trim() = "" Then Return Nothing
            Return line.Trim()
        End Function

        ''' <summary>Asks until a point is typed; Nothing for a cancel.</summary>
        Friend Shared Function ReadPoint(ByVal Prompt As String) As Double()
            Do
                Dim answer As String = ReadAnswer(Prompt)
                If answer Is Nothing Then Return Nothing
                Dim parts As String() = answer.Split(","c)
                Dim xyz(2) As Double
                Dim valid As Boolean = parts.Length = 2 OrElse parts.Length = 3
                For i As Integer = 0 To parts.Length - 1
                    valid = valid AndAlso Double.TryParse(parts(i), Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, xyz(i))
                Next
                If valid Then Return xyz
                Console.WriteLine("Invalid point.")
            Loop
        End Function

        Public Function GetPoint(ByVal Message As String) As PromptPointResult
            Dim xyz As Double() = ReadPoint(Message)
            If xyz Is Nothing Then Return New PromptPointResult(PromptStatus.Cancel, Nothing)
            Return New PromptPointResult(PromptStatus.OK, New Point3d(xyz(0), xyz(1), xyz(2)))
        End Function

        ''' <summary>
        ''' BasePoint is ignored: the corner is read as a plain point, with no rectangle drawn from
        ''' the base point as AutoCAD shows.
        ''' </summary>
        Public Function GetCorner(ByVal Message As String, ByVal BasePoint As Point3d) As PromptPointResult
            Return GetPoint(Message)
        End Function

        Public Function GetEntity(ByVal Message As String) As PromptEntityResult
            Do
                Dim answer As String = ReadAnswer(Message)
                If answer Is Nothing Then Return New PromptEntityResult(PromptStatus.Cancel, Nothing)
                Dim found As DBObject = Drawing.FindByHandle(answer)
                If TypeOf found Is Entity Then Return New PromptEntityResult(PromptStatus.OK, found.ObjectId)
                Console.WriteLine("*Invalid selection*")
            Loop
        End Function

        ''' <summary>Handles are typed on one line, separated by spaces or commas.</summary>
        Public Function GetSelection(ByVal Options As PromptSelectionOptions) As PromptSelectionResult
            Dim answer As String = ReadAnswer(Options.MessageForAdding)
            If answer Is Nothing Then Return New PromptSelectionResult(PromptStatus.Cancel, Nothing)
            Dim ids As New List(Of ObjectId)
            For Each typed As String In answer.Split(New Char() {" "c, ","c}, StringSplitOptions.RemoveEmptyEntries)
                Dim found As DBObject = Drawing.FindByHandle(typed)
                If TypeOf found Is Entity AndAlso Not ids.Contains(found.ObjectId) Then ids.Add(found.ObjectId)
                If Options.SingleOnly AndAlso ids.Count = 1 Then Exit For
            Next
            If ids.Count = 0 Then Return New PromptSelectionResult(PromptStatus.Error, Nothing)
            Previous = New SelectionSet(ids)
            Return New PromptSelectionResult(PromptStatus.OK, Previous)
        End Function

        Public Function SelectPrevious() As PromptSelectionResult
            If Previous Is Nothing Then Return New PromptSelectionResult(PromptStatus.Error, Nothing)
            Return New PromptSelectionResult(PromptStatus.OK, Previous)
        End Function
    End Class

End Namespace
