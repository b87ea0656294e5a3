Imports System.IO
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry
Imports Garden_BRAVETIX
Imports Xunit

Public Class JobTests
    ''' <summary>
    ''' Gives a Windows that fills the TreeInsert dialog and presses 确定. TextBox2 holds the tree
    ''' count, which OK accepts only as a whole number. TextBox3, TextBox5 and TextBox6 are all set
    ''' to 2, and CheckBox1 chooses exploding. The command must run inside the Using, so that the
    ''' timer answers the dialog while it is shown.
    ''' </summary>
    Private Shared Function FillTreeInsert(ByVal File As String, ByVal Trees As String, Optional ByVal Explode As Boolean = False) As Windows
        Return New Windows(Sub(form)
                               ' The implicit narrowing cast throws if some other window opens.
                               ' Windows.Handle then records the error, closes that window and
                               ' rethrows it when the Using ends, so the test fails instead of
                               ' hanging.
                               Dim dialog As TreeInsert = form
                               dialog.TextBox1.Text = File : dialog.TextBox2.Text = Trees : dialog.TextBox3.Text = "2"
                               dialog.TextBox5.Text = "2" : dialog.TextBox6.Text = "2" : dialog.CheckBox1.Checked = Explode
                               Click(dialog, "确定")
                           End Sub)
    End Function

    <Fact>
    Public Sub RandomTreesPlacesBlocksAtCellCentres()
        Dim db As Database = NewDrawing()
        Dim pine As String = Path.Combine(Path.GetTempPath(), "Pine.dwg")
        ' The file only has to exist; its content is empty. The block name asserted below is the
        ' file's name without its extension.
        File.WriteAllText(pine, "")
        Using FillTreeInsert(pine, "4")
            ' The two typed points are the corners of a 10 x 6 area. With every size at 2, that
            ' gives 10/2 = 5 columns and 6/2 = 3 rows, 15 cells, whose centres lie at x 1, 3, 5,
            ' 7, 9 and y 1, 3, 5.
            Cad.Run("randomtrees", "0,0" & vbLf & "10,6" & vbLf)
        End Using
        Dim trees As List(Of BlockReference) = ModelSpace(Of BlockReference)()
        Assert.Equal(4, trees.Count)
        Dim centres As New HashSet(Of String)
        Using tr As Transaction = db.TransactionManager.StartTransaction()
            For Each tree As BlockReference In trees
                Assert.Equal("Pine", CType(tr.GetObject(tree.BlockTableRecord, OpenMode.ForRead), BlockTableRecord).Name)
                Assert.Equal(2.0, tree.ScaleFactors.X)
                Assert.Contains(tree.Position.X, {1.0, 3.0, 5.0, 7.0, 9.0})
                Assert.Contains(tree.Position.Y, {1.0, 3.0, 5.0})
                centres.Add(tree.Position.ToString())
            Next
        End Using
        ' Four distinct centres mean that no two trees share a cell.
        Assert.Equal(4, centres.Count)

        ' Exploded, each tree leaves the block's entities and no reference.
        Dim oak As Database = NewDrawing()
        Add(New Circle(New Point3d(0, 0, 0), 1))
        NewDrawing().Insert("Pine", oak, True)
        Using FillTreeInsert(pine, "4", True)
            Cad.Run("randomtrees", "0,0" & vbLf & "10,6" & vbLf)
        End Using
        Assert.Empty(ModelSpace(Of BlockReference)())
        Assert.Equal(4, ModelSpace(Of Circle)().Count)
    End Sub

    <Fact>
    Public Sub RandomTreesRefusesTooManyTreesAndAMissingFile()
        NewDrawing()
        Dim pine As String = Path.Combine(Path.GetTempPath(), "Pine.dwg")
        File.WriteAllText(pine, "")
        Using FillTreeInsert(pine, "16")
            ' Sixteen trees do not fit in the 15 cells traced at 259, so the command refuses. Run
            ' returns its alert because alerts go to the redirected console.
            Assert.Contains("所选区域太小，无法布种！", Cad.Run("randomtrees", "0,0" & vbLf & "10,6" & vbLf))
        End Using
        Using FillTreeInsert(Path.Combine(Path.GetTempPath(), "NoSuchTree.dwg"), "4")
            ' The failed read of the missing file is expected to show up as its error status in
            ' the console text.
            Assert.Contains("eFileNotFound", Cad.Run("randomtrees", "0,0" & vbLf & "10,6" & vbLf))
        End Using
        ' Neither refusal may leave a block reference behind.
        Assert.Empty(ModelSpace(Of BlockReference)())
    End Sub

    <Fact>
    Public Sub BatchMeasureSendsMeasureForLinesAndPolylines()
        Dim db As Database = NewDrawing()
        ' Defines an empty block named Shrub, so the dialog has a block to offer. Its list should
        ' hold only Shrub, without the drawing's own space blocks.
        db.Insert("Shrub", New Database(False, True), True)
        Dim line As String = Add(New Line(New Point3d(0, 0, 0), New Point3d(20, 0, 0)))
        Dim poly As String = Add(Polyline(0, 0, 10, 0, 10, 10))
        Dim circle As String = Add(New Circle(New Point3d(0, 0, 0), 5))
        Dim blocks As New List(Of Object)
        Using New Windows(Sub(form)
                              Dim dialog As BatchMeasure = form
                              blocks.AddRange(dialog.ComboBox1.Items.Cast(Of Object)())
                              dialog.TextBox1.Text = "5"
                              Click(dialog, "确定")
                          End Sub)
            ' The handles are typed with both a space and a comma between them, so both must be
            ' accepted as separators.
            Dim sent As String = Cad.Run("batchmeasure", line & " " & poly & "," & circle & vbLf)
            Assert.Equal({"Shrub"}, blocks)
            ' Each sent MEASURE picks its entity through handent, aligns the Shrub block with it
            ' (Yes) and uses the segment length 5 from TextBox1.
            Assert.Contains("_measure (handent """ & line & """) block Shrub Yes 5", sent)
            Assert.Contains("_measure (handent """ & poly & """) block Shrub Yes 5", sent)
            ' The circle's handle must not appear, because only lines and polylines are measured.
            Assert.DoesNotContain(circle, sent)
        End Using
    End Sub

    <Fact>
    Public Sub BatchMeasureSendsNothingWithoutALengthOrANamedBlock()
        Dim db As Database = NewDrawing()
        Dim line As String = Add(New Line(New Point3d(0, 0, 0), New Point3d(20, 0, 0)))
        ' With no named block in the drawing, the command should neither open the dialog nor send
        ' anything.
        Using windows As New Windows(Sub(form) form.Close())
            Assert.DoesNotContain("_measure", Cad.Run("batchmeasure", line & vbLf))
            Assert.Empty(windows.Seen)
        End Using

        db.Insert("Shrub", New Database(False, True), True)
        Dim stayedOpen As Boolean
        Using windows As New Windows(Sub(form)
                                         Dim dialog As BatchMeasure = form
                                         ' "five" fails IsNumberField. The trimmed Label2 caption
                                         ' "等分长度" plus "必须是数字！" is the message recorded at 341.
                                         ' Windows swaps the form name it had just recorded for
                                         ' that text.
                                         dialog.TextBox1.Text = "five"
                                         Click(dialog, "确定")
                                         ' Read before 取消 closes the dialog: after a refused OK,
                                         ' the dialog must still be visible and CanRun still
                                         ' False.
                                         stayedOpen = dialog.Visible AndAlso Not dialog.CanRun
                                         Click(dialog, "取消")
                                     End Sub)
            Assert.DoesNotContain("_measure", Cad.Run("batchmeasure", line & vbLf))
            Assert.Equal({"BatchMeasure", "等分长度必须是数字！"}, windows.Seen)
        End Using
        Assert.True(stayedOpen)
    End Sub

    ''' <summary>
    ''' Records TextBox3 as the dialog shows it before anything is typed, then fills the name,
    ''' TextBox2 and NumericUpDown1 and presses 确定.
    ''' </summary>
    Private Shared Function FillPolyCount(ByVal Angle As List(Of String)) As Windows
        Return New Windows(Sub(form)
                               Dim dialog As PolyCount = form
                               Angle.Add(dialog.TextBox3.Text)
                               dialog.TextBox1.Text = "Pine" : dialog.TextBox2.Text = "1" : dialog.NumericUpDown1.Value = 2
                               Click(dialog, "确定")
                           End Sub)
    End Function

    <Fact>
    Public Sub MarkTreePointsLabelsTheLastVertex()
        NewDrawing()
        ' The zigzag has 12 vertices and ends at (11,1) heading right. toLeft has 3 vertices and
        ' ends heading left. The expected counts are two less than the vertex counts: 12 gives 10
        ' and 3 gives 1.
        Dim toRight As String = Add(Polyline(0, 0, 1, 1, 2, 0, 3, 1, 4, 0, 5, 1, 6, 0, 7, 1, 8, 0, 9, 1, 10, 0, 11, 1))
        Dim toLeft As String = Add(Polyline(0, 0, 5, 5, 2, 8))
        Dim angles As New List(Of String)
        Using FillPolyCount(angles)
            Cad.Run("MarkTreePoints", toRight & vbLf)
            Cad.Run("MarkTreePoints", toLeft & vbLf)
        End Using
        ' Each run should open the dialog with its angle field reading 0.00.
        Assert.Equal({"0.00", "0.00"}, angles)
        Dim labels As List(Of DBText) = ModelSpace(Of DBText)()
        Assert.Equal(2, labels.Count)
        Assert.Equal("Pine(10)", labels(0).TextString)
        Assert.Equal(New Point3d(11, 1, 0), labels(0).AlignmentPoint)
        ' The label is right-aligned where the line ends heading right, and left-aligned (374)
        ' where it ends heading left.
        Assert.Equal(TextHorizontalMode.TextRight, labels(0).HorizontalMode)
        Assert.Equal(3.5, labels(0).Height)
        ' This hyperlink description marks the labels that ShowTreeCounts adds up, as
        ' TreeCountTests checks.
        Assert.Equal("苗量统计", labels(0).Hyperlinks(0).Description)
        Assert.Equal("Pine(1)", labels(1).TextString)
        Assert.Equal(TextHorizontalMode.TextLeft, labels(1).HorizontalMode)
    End Sub

    <Fact>
    Public Sub MarkTreePointsTakesOnlyAPolyline()
        NewDrawing()
        Dim line As String = Add(New Line(New Point3d(0, 0, 0), New Point3d(20, 0, 0)))
        Using windows As New Windows(Sub(form) form.Close())
            Assert.Contains("只能选择多段线！", Cad.Run("MarkTreePoints", line & vbLf))
            Assert.Empty(windows.Seen)
        End Using
    End Sub

    ''' <summary>
    ''' Name, size and count fields: TextBox3 and TextBox4 take the same cell size, TextBox6 the
    ''' density text. CheckBox1 and CheckBox2 choose counting inside the area and reporting it as an
    ''' area.
    ''' </summary>
    Private Shared Function FillHatchCount(ByVal Name As String, ByVal Cell As String, ByVal InArea As Boolean, ByVal AsArea As Boolean) As Windows
        Return New Windows(Sub(form)
                               Dim dialog As HatchCount = form
                               dialog.TextBox1.Text = Name : dialog.TextBox2.Text = "2" : dialog.TextBox3.Text = Cell
                               dialog.TextBox4.Text = Cell : dialog.TextBox6.Text = "3株/m²"
                               dialog.CheckBox1.Checked = InArea : dialog.CheckBox2.Checked = AsArea
                               Click(dialog, "确定")
                           End Sub)
    End Function

    <Fact>
    Public Sub MarkTreeHatchCountsPolylineCircleAndHatchAreas()
        NewDrawing()
        Dim field As String = Add(Polyline(0, 0, 10, 0, 10, 5, 0, 5))
        Dim pond As String = Add(New Circle(New Point3d(0, 0, 0), 2))
        Dim lawn As New Hatch(New HatchLoop(New LineSegment2d(New Point2d(0, 0), New Point2d(4, 0)), New LineSegment2d(New Point2d(4, 0), New Point2d(4, 4)),
                                            New LineSegment2d(New Point2d(4, 4), New Point2d(0, 4)), New LineSegment2d(New Point2d(0, 4), New Point2d(0, 0))))
        Dim grass As String = Add(lawn)
        ' A 10 x 10 polyline loop around a 4 x 4 island: 84.
        Dim border As New HatchLoop(HatchLoopTypes.External Or HatchLoopTypes.Polyline)
        border.Polyline.AddRange({New BulgeVertex(New Point2d(0, 0), 0), New BulgeVertex(New Point2d(10, 0), 0), New BulgeVertex(New Point2d(10, 10), 0), New BulgeVertex(New Point2d(0, 10), 0)})
        ' The bed is the 10 x 10 outer polyline loop with the lawn's 4 x 4 square as an island:
        ' 100 − 16 = 84.
        Dim bed As String = Add(New Hatch(border, New HatchLoop(HatchLoopTypes.Default, lawn.GetLoopAt(0).Curves.ToArray())))
        Using FillHatchCount("Pine", "2", True, False)
            ' The polyline's area of 50 over 2 x 2 cells is 12.5, expected as Pine(12). The typed
            ' point 3,3 places the label.
            Cad.Run("MarkTreeHatch", field & vbLf & "3,3" & vbLf)
        End Using
        Using FillHatchCount("Oak", "1", False, True)
            ' The pond's area is 4π, about 12.57, expected as Oak(13m²). The three points give a
            ' leader from 0,0 through 5,5, with the label at 8,5.
            Cad.Run("MarkTreeHatch", pond & vbLf & "0,0" & vbLf & "5,5" & vbLf & "8,5" & vbLf)
        End Using
        Using FillHatchCount("Grass", "2", True, False)
            Cad.Run("MarkTreeHatch", grass & vbLf & "1,1" & vbLf)
            ' The lawn gives 16/4 = 4; the bed gives 84/4 = 21.
            Cad.Run("MarkTreeHatch", bed & vbLf & "1,1" & vbLf)
        End Using

        Dim labels As List(Of DBText) = ModelSpace(Of DBText)()
        ' Each count brings two labels: name(count) and then the density text.
        Assert.Equal({"Pine(12)", "3株/m²", "Oak(13m²)", "3株/m²", "Grass(4)", "3株/m²", "Grass(21)", "3株/m²"}, labels.Select(Function(t) t.TextString))
        Assert.Equal(New Point3d(3, 3, 0), labels(0).AlignmentPoint)
        Assert.Equal(TextHorizontalMode.TextLeft, labels(0).HorizontalMode)
        Assert.Equal(TextVerticalMode.TextTop, labels(1).VerticalMode)
        ' Only the count label carries the hyperlink, so the density text is never summed.
        Assert.Equal(0, labels(1).Hyperlinks.Count)
        Assert.Equal(7.0, labels(0).Height)
        Assert.Equal(New Point3d(8, 5, 0), labels(2).AlignmentPoint)
        Assert.Equal(TextHorizontalMode.TextRight, labels(2).HorizontalMode)
        ' The leader is the last polyline because the field polyline was added first. It must be a
        ' polyline with its middle vertex at the second typed point, and no Line may be drawn
        ' (432).
        Dim leader As Polyline = ModelSpace(Of Polyline)().Last()
        Assert.Equal(3, leader.NumberOfVertices)
        Assert.Equal(New Point3d(5, 5, 0), leader.GetPoint3dAt(1))
        Assert.Empty(ModelSpace(Of Line)())
    End Sub

    <Fact>
    Public Sub MarkTreeHatchNeedsAnArea()
        NewDrawing()
        Dim line As String = Add(New Line(New Point3d(0, 0, 0), New Point3d(20, 0, 0)))
        Using windows As New Windows(Sub(form) form.Close())
            ' A line has no area, so the command refuses before any dialog opens.
            Assert.Contains("请选择有面积的对象！", Cad.Run("MarkTreeHatch", line & vbLf))
            Assert.Empty(windows.Seen)
        End Using
    End Sub
End Class
