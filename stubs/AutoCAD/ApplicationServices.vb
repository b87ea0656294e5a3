' Stand-in for AutoCAD's Autodesk.AutoCAD.ApplicationServices namespace: the application, its
' documents and its dialogs. It is not AutoCAD.
Imports System.Windows.Forms
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput

Namespace Autodesk.AutoCAD.ApplicationServices

    Public Class Document
        Public ReadOnly Database As Database
        Public ReadOnly Editor As Editor
        Friend Sub New()
            Database = New Database(True, False)
            Editor = New Editor(Database)
        End Sub
    End Class

    Public Class DocumentCollection
        Private mActive As New Document
        Public ReadOnly Property MdiActiveDocument() As Document
            Get
                Return mActive
            End Get
        End Property
        ''' <summary>Opens a new, empty drawing and makes it the active one.</summary>
        Public Function Add(ByVal TemplateFileName As String) As Document
            mActive = New Document
            Return mActive
        End Function
    End Class

    Public NotInheritable Class Application
        Public Shared ReadOnly DocumentManager As New DocumentCollection
        Private Shared ReadOnly Com As New Interop.AcadApplication

        Public Shared ReadOnly Property AcadApplication() As Object
            Get
                Return Com
            End Get
        End Property

        Public Shared Function ShowModalDialog(ByVal FormToShow As Form) As DialogResult
            Return FormToShow.ShowDialog()
        End Function

        ''' <summary>The alert is written to standard output.</summary>
        Public Shared Sub ShowAlertDialog(ByVal Message As String)
            Console.WriteLine(Message)
        End Sub
    End Class

End Namespace
