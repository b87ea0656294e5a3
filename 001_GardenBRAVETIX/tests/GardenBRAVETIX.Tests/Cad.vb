Imports System.IO
Imports System.Reflection
Imports Autodesk.AutoCAD.DatabaseServices
Imports Garden_BRAVETIX.Garden_BRAVETIX
Imports Forms = System.Windows.Forms

' Every test shares the console, the active drawing and the open windows, so none runs beside another.
<Assembly: Xunit.CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>Drives the plug-in as AutoCAD and its user do: a drawing, typed answers and the windows.</summary>
Module Cad
    ''' <summary>Opens a new, empty drawing.</summary>
    Function NewDrawing() As Database
        Return Autodesk.AutoCAD.ApplicationServices.Application.DocumentManager.Add("").Database
    End Function

    ''' <summary>Adds the entity to model space and gives its handle, as it is typed at a prompt.</summary>
    Function Add(ByVal Item As Entity) As String
        Dim db As Database = HostApplicationServices.WorkingDatabase
        Using tr As Transaction = db.TransactionManager.StartTransaction()
            Dim bt As BlockTable = tr.GetObject(db.BlockTableId, OpenMode.ForRead)
            Dim ms As BlockTableRecord = tr.GetObject(bt(BlockTableRecord.ModelSpace), OpenMode.ForWrite)
            ms.AppendEntity(Item)
            tr.AddNewlyCreatedDBObject(Item, True)
            tr.Commit()
        End Using
        Return Item.Handle.ToString()
    End Function

    Function ModelSpace(Of T As Entity)() As List(Of T)
        Dim db As Database = HostApplicationServices.WorkingDatabase
        Dim found As New List(Of T)
        Using tr As Transaction = db.TransactionManager.StartTransaction()
            Dim bt As BlockTable = tr.GetObject(db.BlockTableId, OpenMode.ForRead)
            For Each id As ObjectId In CType(tr.GetObject(bt(BlockTableRecord.ModelSpace), OpenMode.ForRead), BlockTableRecord)
                Dim item As T = TryCast(tr.GetObject(id, OpenMode.ForRead), T)
                If item IsNot Nothing Then found.Add(item)
            Next
        End Using
        Return found
    End Function

    Function Polyline(ByVal ParamArray XY As Double()) As Polyline
        Dim line As New Polyline
        For i As Integer = 0 To XY.Length - 1 Step 2
            line.AddVertexAt(line.NumberOfVertices, New Autodesk.AutoCAD.Geometry.Point2d(XY(i), XY(i + 1)), 0, 0, 0)
        Next
        Return line
    End Function

    ''' <summary>
    ''' Runs the named method of a BRAVETIX_Commands, as shuzhong calls it, with Typed as the answers on
    ''' the command line; gives what was written there (alerts, sent commands, Excel's sheet).
    ''' </summary>
    Function Run(ByVal Job As String, Optional ByVal Typed As String = "", Optional ByVal Commands As BRAVETIX_Commands = Nothing) As String
        Dim written As New StringWriter
        Dim keyboard As TextReader = Console.In, screen As TextWriter = Console.Out
        Console.SetIn(New StringReader(Typed))
        Console.SetOut(written)
        Try
            GetType(BRAVETIX_Commands).GetMethod(Job, BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(If(Commands, New BRAVETIX_Commands), Nothing)
        Finally
            Console.SetIn(keyboard)
            Console.SetOut(screen)
        End Try
        Return written.ToString()
    End Function

    Sub Click(ByVal Owner As Forms.Control, ByVal Text As String)
        For Each button As Forms.Button In Owner.Controls.OfType(Of Forms.Button)()
            If button.Text = Text Then button.PerformClick() : Return
        Next
        Throw New InvalidOperationException("No button " & Text)
    End Sub
End Module

''' <summary>
''' While it lives, each window that opens is recorded (a message box by its text, a form by its
''' type name) and handed to Act, which fills it in and closes it.
''' </summary>
Class Windows
    Implements IDisposable
    Public ReadOnly Seen As New List(Of String)
    Private ReadOnly Handled As New HashSet(Of Forms.Form)
    Private ReadOnly Act As Action(Of Forms.Form)
    Private ReadOnly Timer As New Forms.Timer With {.Interval = 50}
    Private Failure As Exception

    ''' <summary>Message boxes are answered with MessageAnswer; Act sees the other windows.</summary>
    Sub New(ByVal Act As Action(Of Forms.Form), Optional ByVal MessageAnswer As String = "OK")
        Me.Act = Sub(form)
                     Dim text As FieldInfo = form.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                     If text Is Nothing Then Act(form) : Return
                     Seen(Seen.Count - 1) = CStr(text.GetValue(form))
                     Click(form, MessageAnswer)
                 End Sub
        AddHandler Timer.Tick, AddressOf Tick
        Timer.Start()
    End Sub

    Private Sub Tick(ByVal sender As Object, ByVal e As EventArgs)
        For Each form As Forms.Form In Forms.Application.OpenForms.Cast(Of Forms.Form)().ToList()
            If Not form.Visible OrElse Not Handled.Add(form) Then Continue For
            Seen.Add(form.GetType().Name)
            ' Act runs after the tick, so that this timer also ticks while a window that Act opens is shown.
            form.BeginInvoke(New Action(Sub() Handle(form)))
        Next
    End Sub

    Private Sub Handle(ByVal Form As Forms.Form)
        Try
            Act(Form)
        Catch ex As Exception
            If Failure Is Nothing Then Failure = ex
            Form.Close()
        End Try
    End Sub

    ''' <summary>A failure inside Act closes its window and is thrown here, when the test is done with the windows.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Timer.Dispose()
        If Failure IsNot Nothing Then Throw New Exception("In a window: " & Failure.Message, Failure)
    End Sub
End Class
