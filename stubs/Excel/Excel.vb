' Stand-in for Excel (a whole program, not rebuilt): workbooks of sheets of text cells. Showing
' the application writes each sheet's filled rows to standard output, cells separated by tabs.
Imports System.Runtime.InteropServices

<ProgId("Excel.Application")> _
Public Class Application
    Public ReadOnly Workbooks As New Workbooks
    Private mVisible As Boolean

    Public Property Visible() As Boolean
        Get
            Return mVisible
        End Get
        Set(ByVal value As Boolean)
            mVisible = value
            If Not value Then Return
            For Each book As Workbook In Workbooks.Books
                For Each sheet As Worksheet In book.Sheets
                    sheet.Show()
                Next
            Next
        End Set
    End Property
End Class

Public Class Workbooks
    Friend ReadOnly Books As New List(Of Workbook)
    Public Function Add() As Workbook
        Dim book As New Workbook
        Books.Add(book)
        Return book
    End Function
End Class

Public Class Workbook
    ''' <summary>
    ''' A new workbook always holds one sheet here, whereas in Excel the count follows the
    ''' application's SheetsInNewWorkbook setting.
    ''' </summary>
    Friend ReadOnly Sheets As New List(Of Worksheet) From {New Worksheet}
    ''' <summary>Sheets are numbered from 1.</summary>
    Public ReadOnly Property Worksheets(ByVal Index As Integer) As Worksheet
        Get
            Return Sheets(Index - 1)
        End Get
    End Property
End Class

Public Class Worksheet
    Private ReadOnly Values As New SortedDictionary(Of Integer, SortedDictionary(Of Integer, Object))

    ''' <summary>Rows and columns are numbered from 1.</summary>
    Public WriteOnly Property Cells(ByVal Row As Integer, ByVal Column As Integer) As Object
        Set(ByVal value As Object)
            If Not Values.ContainsKey(Row) Then Values(Row) = New SortedDictionary(Of Integer, Object)
            Values(Row)(Column) = value
        End Set
    End Property

    Friend Sub Show()
        For Each row As SortedDictionary(Of Integer, Object) In Values.Values
            Dim lastColumn As Integer = row.Keys.Max()
            Dim texts(lastColumn - 1) As String
            For column As Integer = 1 To lastColumn
                texts(column - 1) = If(row.ContainsKey(column), CStr(row(column)), "")
            Next
            Console.WriteLine(String.Join(vbTab, texts))
        Next
    End Sub
End Class
