Imports Autodesk.AutoCAD.DatabaseServices
Imports Garden_BRAVETIX
Imports Xunit

Public Class TreeCountTests
    ''' <summary>
    ''' A Nothing description leaves the label without a hyperlink.
    ''' </summary>
    Private Shared Sub AddLabel(ByVal Text As String, ByVal Description As String)
        Dim label As New DBText With {.TextString = Text}
        If Description IsNot Nothing Then label.Hyperlinks.Add(New HyperLink With {.Description = Description})
        Add(label)
    End Sub

    <Fact>
    Public Sub ShowTreeCountsSumsLabelsAndExports()
        NewDrawing()
        AddLabel("Pine(10)", "苗量统计")
        AddLabel("pine(5)", "苗量统计")
        AddLabel("Oak(12m²)", "苗量统计")
        AddLabel("Elm(7)", "其他")
        AddLabel("Ash(3)", Nothing)
        Dim rows As New List(Of String)
        Dim shown As String
        Using New Windows(Sub(form)
                              Dim list As TreeCounts = form
                              For Each item As ListViewItem In list.ListView1.Items
                                  rows.Add(item.Text & " " & item.SubItems(1).Text)
                              Next
                              ' Button1 and then Button2 export the list. The rows reach the
                              ' console as name, tab, count, which Run returns as shown.
                              list.Button1.PerformClick()
                              list.Button2.PerformClick()
                          End Sub)
            shown = Cad.Run("ShowTreeCounts")
        End Using
        Assert.Equal({"PINE 15", "OAK 12"}, rows)
        Assert.Equal("PINE" & vbTab & "15" & Environment.NewLine & "OAK" & vbTab & "12" & Environment.NewLine, shown)
    End Sub

    <Fact>
    Public Sub ExportOfAnEmptyListSaysSo()
        NewDrawing()
        Using windows As New Windows(Sub(form)
                                         Dim list As TreeCounts = form
                                         ' Exporting the empty list must only show its message;
                                         ' the console stays empty.
                                         list.Button1.PerformClick()
                                         list.Button7.PerformClick()
                                     End Sub)
            Assert.Equal("", Cad.Run("ShowTreeCounts"))
            Assert.Equal({"TreeCounts", "ListView 中没有数据！"}, windows.Seen)
        End Using
    End Sub
End Class
