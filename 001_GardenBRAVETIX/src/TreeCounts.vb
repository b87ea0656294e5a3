''' <summary>
''' Lets the user drag this borderless-style window and close it with either of two buttons, and
''' exports the ListView's rows into a new Excel workbook through late-bound COM automation.
''' Dragging depends on call order: MouseDown records the grab point, and then each left-button
''' MouseMove places the form relative to the screen cursor.
''' </summary>
Friend Class TreeCounts
  Private offset As Point

  Public Sub New()
    InitializeComponent()
    AddHandler Me.MouseDown, AddressOf TreeCounts_MouseDown
  End Sub

  Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click, Button7.Click
    Me.Close()
  End Sub

  Private Sub ListView1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView1.SelectedIndexChanged

  End Sub

  Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
    ExportListViewToExl(Me.ListView1)
  End Sub
  '导出excel表格代码
  Private Function ExportListViewToExl(ByVal Lvw As ListView) As Boolean
    ' Any failure jumps to ErrorHandle, which drops the Excel references and lets the function
    ' return its default, False.
    On Error GoTo ErrorHandle
    Dim ExlApp As Object
    Dim NewBook As Object
    Dim NewSheet As Object
    Dim i As Integer
    Dim j As Integer
    If Lvw.Items.Count <= 0 Then
      MsgBox("ListView 中没有数据！", MsgBoxStyle.Information, "提示")
      Return False
    End If
    ExlApp = CreateObject("Excel.Application")
    NewBook = ExlApp.Workbooks.add
    NewSheet = NewBook.Worksheets(1)
    ExlApp.Visible = False
    For i = 0 To Lvw.Items.Count - 1
      ' SubItems(0) is the item's own text, so column A holds it. Item 0 with three subitems fills
      ' cells A1:C1.
      For j = 1 To Lvw.Items.Item(i).SubItems.Count
        NewSheet.Cells(i + 1, j) = Lvw.Items.Item(i).SubItems.Item(j - 1).Text
      Next
    Next
    ExlApp.Visible = True
    Return True
ErrorHandle:
    ExlApp = Nothing
    NewBook = Nothing
    NewSheet = Nothing
  End Function

  Private Sub TreeCounts_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
    Me.offset = New Point(e.X, e.Y)
  End Sub

  Private Sub TreeCounts_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
    If e.Button <> Windows.Forms.MouseButtons.Left Then Return
    Dim mp As Point = MousePosition
    ' With offset (10,5) and cursor (300,200), the form moves to (290,195), keeping the grab point
    ' under the cursor.
    Location = New Point(mp.X - offset.X, mp.Y - offset.Y)
  End Sub

End Class
