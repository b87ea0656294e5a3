' Registers one AutoCAD command that, after a licence gate, shows a menu form and runs one of five
' planting tools on the working drawing: scattering tree blocks over a grid in a picked rectangle,
' measuring block copies along lines, labelling a polyline's vertex count, labelling the plant
' count of an area, and totalling those labels. AddTextInDWG tags each label with a hyperlink
' whose description acts as a marker. ShowTreeCounts finds labels by that marker and parses the
' name and number back out, so the "name(count)" or "name(countm²)" text format is shared between
' the marking tools and the totals. Most helpers start, commit and dispose their own transaction
' on the working database. GetRightFlag runs first on every call, and its result decides whether
' any tool runs and which menu form is shown.
Imports Autodesk.AutoCAD
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Runtime
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry
Imports System.IO
Imports Autodesk.AutoCAD.Colors
Imports AcAp = Autodesk.AutoCAD.ApplicationServices.Application
Imports AcGe = Autodesk.AutoCAD.Geometry

Namespace Garden_BRAVETIX
    ''' <summary>
    ''' Command class whose two fields keep their values between calls on the same instance, so the
    ''' update check is not repeated.
    ''' </summary>
    Public Class BRAVETIX_Commands
        ''' <summary>
        ''' Last result of GetRightFlag: -1 stops the command, and 0 and 1 are the two licence
        ''' levels marked by the comments in GetRightFlag.
        ''' </summary>
        Dim RightNumber As Integer = -1
        ''' <summary>
        ''' Only zero versus non-zero matters here: GetRightFlag runs CheckForUpdate while this is 0
        ''' and then increments it.
        ''' </summary>
        Dim num As Integer = 0
        ''' <summary>
        ''' A negative flag ends the command silently. A flag of 1 opens FormReg and any other
        ''' non-negative flag opens Form1. Both forms report the chosen tool through Fun_Index,
        ''' where 1 to 5 map to the five tools and any other value does nothing.
        ''' </summary>
        <CommandMethod("shuzhong")> _
        Public Sub shuzhongCommand()
            ' Re-evaluated on every invocation, so the licence state is checked each time the
            ' command runs.
            RightNumber = GetRightFlag()
            If RightNumber < 0 Then Exit Sub
            If RightNumber = 1 Then
                Dim fReg As New FormReg
                ' The flag is handed to the form before it is shown modally.
                fReg._RightFlag = RightNumber
                AcAp.ShowModalDialog(fReg)
                ' Dispatch happens only after the modal dialog has closed, so each tool prompts in
                ' the editor with no form open.
                Select Case fReg.Fun_Index
                    Case 1
                        randomtrees()
                    Case 2
                        batchmeasure()
                    Case 3
                        MarkTreePoints()
                    Case 4
                        MarkTreeHatch()
                    Case 5
                        ShowTreeCounts()
                End Select
            Else
                Dim form As New Form1()
                form._RightFlag = RightNumber
                AcAp.ShowModalDialog(form)
                Select Case form.Fun_Index
                    Case 1
                        randomtrees()
                    Case 2
                        batchmeasure()
                    Case 3
                        MarkTreePoints()
                    Case 4
                        MarkTreeHatch()
                    Case 5
                        ShowTreeCounts()
                End Select
            End If
        End Sub
        ''' <summary>
        ''' Returns -1, 0 or 1. It finds the first loaded assembly whose full name starts with
        ''' APPROLE in any case and hashes that assembly's file. It goes on only if the hash equals
        ''' a fixed value. CheckRole returning True gives 1. Otherwise Start is called, and "1"
        ''' gives 0 while "2" gives 1. Every other path gives -1.
        ''' </summary>
        Private Function GetRightFlag() As Integer
            If num = 0 Then

                CheckForUpdate()

                num += 1
            End If

            ' Default result, which also covers a Start result other than "1" or "2" and any
            ' exception swallowed by the empty Catch.
            GetRightFlag = -1
            Try
                Dim strDllFileName As String = ""
                Dim ListAssembly() As System.Reflection.Assembly
                ListAssembly = AppDomain.CurrentDomain.GetAssemblies()
                For Each assembly As System.Reflection.Assembly In ListAssembly
                    ' The length test keeps Substring from throwing on names shorter than seven
                    ' characters, and ToUpper makes the prefix match case-insensitive.
                    If assembly.FullName.Length >= 7 AndAlso assembly.FullName.Substring(0, 7).ToUpper = "APPROLE" Then
                        strDllFileName = assembly.Location
                        Exit For
                    End If
                Next
                If strDllFileName.Length > 0 Then
                    ' Hashes the assembly's file on disk. Lowercasing makes the compare
                    ' insensitive to the case of the hex digits.
                    Dim strMd5Code As String = AppRole.RoleConfig.GetMd5Hash(strDllFileName).ToLower
                    If strMd5Code = "e06c78aefb74957788410fbf495da73e" Then
                        ' Pid and Pname are set through the type name before the instance is
                        ' created, so the following CheckRole and Start calls see them.
                        AppRole.RoleConfig.Pid = 9
                        AppRole.RoleConfig.Pname = "shuzhong"
                        Dim aprole As New AppRole.RoleConfig
                        If aprole.CheckRole Then
                            Return 1
                        End If
                        ' Start is reached only when CheckRole returned False.
                        Dim strRoleResult As String = aprole.Start()
                        If strRoleResult = "1" Then Return 0 '初步版
                        If strRoleResult = "2" Then Return 1 '正式版
                    Else
                        Return -1
                    End If
                Else
                    Return -1
                End If
            Catch ex As Exception

            End Try
        End Function
        ''' <summary>
        ''' Reads the dialog values and asks for two corners. It splits the rectangle into cells of
        ''' sigleWidth by sigleHeight and places a tree at the centre of TreeNumPer randomly chosen
        ''' cells. Example: a 10 by 6 rectangle with 2 by 2 cells gives XCount 5 and YCount 3, so 15
        ''' centres, the first at (minX+1, minY+1). Asking for 4 trees passes the area check (60 ≥
        ''' 16) and picks 4 of the 15 centres. Asking for 20 fails it (60 &lt; 80) and shows the
        ''' alert.
        ''' </summary>
        Private Sub randomtrees()
            Dim db As Database
            Dim insertFilePath As String
            Dim scale As Double
            Dim ed As Editor

            Dim InsertForm As New TreeInsert
            AcAp.ShowModalDialog(InsertForm)
            ' CanRun False ends the tool before any text box is read.
            If InsertForm.CanRun = False Then Exit Sub
            insertFilePath = InsertForm.TextBox1.Text
            ' These Parse calls sit outside the Try, so non-numeric text raises the exception to
            ' the caller rather than showing the alert.
            Dim TreeNumPer As Integer = Integer.Parse(InsertForm.TextBox2.Text)
            scale = Double.Parse(InsertForm.TextBox3.Text)
            Dim sigleWidth As Double = Double.Parse(InsertForm.TextBox5.Text)
            Dim sigleHeight As Double = Double.Parse(InsertForm.TextBox6.Text)
            Dim Explode As Boolean = InsertForm.CheckBox1.Checked
            ' All needed values are copied to locals first, so disposing the form here loses
            ' nothing.
            InsertForm.Dispose()

            ed = AcAp.DocumentManager.MdiActiveDocument.Editor
            Dim prePoint1 As PromptPointResult = ed.GetPoint(vbCrLf & "设定矩形左上角:")
            If prePoint1.Status <> PromptStatus.OK Then Exit Sub
            ' GetCorner draws a rubber-band rectangle from the first point. Either diagonal order
            ' works, because Min and Max are used below.
            Dim ppr As PromptPointResult = ed.GetCorner(vbCrLf & "设定矩形右下角:", prePoint1.Value)
            If ppr.Status <> PromptStatus.OK Then Exit Sub

            Dim XCount As Integer
            Dim YCount As Integer

            Dim XLength As Double = Math.Max(prePoint1.Value.X, ppr.Value.X) - Math.Min(prePoint1.Value.X, ppr.Value.X)
            Dim YLength As Double = Math.Max(prePoint1.Value.Y, ppr.Value.Y) - Math.Min(prePoint1.Value.Y, ppr.Value.Y)
            ' Math.Round uses round-half-to-even by default. For example 5 / 2 = 2.5 gives 2
            ' columns, and 7 / 2 = 3.5 gives 4, so the grid can stop short of the edge or run past
            ' it.
            XCount = Math.Round(XLength / sigleWidth)
            YCount = Math.Round(YLength / sigleHeight)
            ' Compares the picked area with the area TreeNumPer cells need, not with XCount *
            ' YCount.
            If XLength * YLength < TreeNumPer * sigleHeight * sigleWidth Then
                AcAp.ShowAlertDialog("所选区域太小，无法布种！")
                Exit Sub
            End If
            db = HostApplicationServices.WorkingDatabase
            Dim trans As Transaction
            ' This transaction is open while InterTreeRef and InsertTree start their own, so
            ' theirs nest inside it. It is committed in Finally on every path, including the early
            ' exit when the import fails.
            trans = db.TransactionManager.StartTransaction


            Try

                Dim TreeInsertPoints As List(Of Point3d)
                TreeInsertPoints = New List(Of Point3d)
                Dim i As Integer
                For i = 1 To XCount
                    ' Column i is 1-based, so the first centre sits half a cell in from the left
                    ' edge.
                    Dim tmpX As Double = Math.Min(prePoint1.Value.X, ppr.Value.X) + sigleWidth / 2 + sigleWidth * (i - 1)
                    Dim j As Integer
                    For j = 1 To YCount
                        Dim tmpY As Double = Math.Min(prePoint1.Value.Y, ppr.Value.Y) + sigleHeight / 2 + sigleHeight * (j - 1)
                        TreeInsertPoints.Add(New Point3d(tmpX, tmpY, 0))
                    Next
                Next
                Dim PerPointIndex As List(Of Integer)
                ' A random subset is drawn only when there are more cells than trees. Otherwise
                ' every cell gets a tree, which can be fewer trees than requested.
                If TreeInsertPoints.Count > TreeNumPer Then
                    PerPointIndex = GetRandomArray(TreeInsertPoints.Count, TreeNumPer)
                Else
                    PerPointIndex = New List(Of Integer)
                    For i = 0 To TreeInsertPoints.Count - 1
                        PerPointIndex.Add(i)
                    Next
                End If
                ' The drawing file is imported once as a block definition, and every reference
                ' below reuses that id.
                Dim InsertID As ObjectId = InterTreeRef(insertFilePath)
                If InsertID.IsNull Then Exit Sub
                For i = 0 To PerPointIndex.Count - 1
                    ' Each tree is inserted in its own transaction through InsertTree.
                    InsertTree(TreeInsertPoints(PerPointIndex(i)), InsertID, scale, Explode)
                Next
            Catch ex As Exception
                AcAp.ShowAlertDialog(Err.Description)
            Finally
                trans.Commit()
                trans.Dispose()
            End Try


        End Sub
        ''' <summary>
        ''' The user selects objects, then picks a block name and a spacing on the form. A MEASURE
        ''' command is sent for each selected Line or lightweight Polyline. The transaction is used
        ''' only to read the selection and is disposed without a commit. When the drawing has no
        ''' named blocks the tool ends before the form is shown.
        ''' </summary>
        Private Sub batchmeasure()
            Dim db As Database
            Dim doc As Document = AcAp.DocumentManager.MdiActiveDocument
            Dim edt As Editor = doc.Editor
            db = HostApplicationServices.WorkingDatabase
            Dim trans As Transaction
            trans = db.TransactionManager.StartTransaction

            Try
                Dim optSS As New PromptSelectionOptions
                Dim rst As PromptSelectionResult = edt.GetSelection(optSS)
                If rst.Status = PromptStatus.OK Then
                    Dim MeasureForm As BatchMeasure = New BatchMeasure
                    Dim BlockNameList As List(Of String) = GetBlockNameList()
                    ' Exit Sub inside Try still runs Finally, so the transaction is disposed.
                    If BlockNameList.Count <= 0 Then Exit Sub
                    Dim i As Integer
                    For i = 0 To BlockNameList.Count - 1
                        MeasureForm.ComboBox1.Items.Add(BlockNameList(i))
                    Next
                    ' Index 0 exists because the list was checked to be non-empty.
                    MeasureForm.ComboBox1.SelectedIndex = 0
                    AcAp.ShowModalDialog(MeasureForm)
                    If MeasureForm.CanRun = True Then
                        For i = 0 To rst.Value.Count - 1
                            Dim tmpEntity As Entity = trans.GetObject(rst.Value(i).ObjectId, OpenMode.ForRead)
                            If Not tmpEntity Is Nothing Then
                                ' Exact RX class names are compared, so arcs, splines, and 2D or
                                ' 3D polylines in the selection are skipped.
                                If tmpEntity.GetRXClass().Name.ToString = "AcDbPolyline" Or tmpEntity.GetRXClass().Name.ToString = "AcDbLine" Then
                                    ' The entity is passed by handle text because the command line
                                    ' resolves it with the LISP handent function.
                                    Measure(tmpEntity.Handle.ToString, MeasureForm.ComboBox1.Text, MeasureForm.TextBox1.Text)
                                End If
                            End If
                        Next
                    End If
                    ' MeasureForm is disposed only on the path where the selection succeeded.
                    MeasureForm.Dispose()
                End If
            Catch ex As Exception
                AcAp.ShowAlertDialog(Err.Description)
            Finally
                trans.Dispose()
            End Try
        End Sub
        ''' <summary>
        ''' Builds one command-line string in which every vbCr ends one answer: the object (resolved
        ''' by handent), the Block option, the block name, Yes, and the segment length. Example:
        ''' handle 2A, block Tree and width 5 give "_measure (handent "2A")", "block", "Tree",
        ''' "Yes", "5", each ended by vbCr. The guard rejects a non-numeric length and any name
        ''' holding CR or LF, since an embedded line break would shift every later answer.
        ''' </summary>
        Private Sub Measure(ByVal Handle As String, ByVal BlockName As String, ByVal recWidth As String)
            Try
                If Not IsNumeric(recWidth) OrElse BlockName Is Nothing OrElse BlockName.IndexOfAny(New Char() {ControlChars.Cr, ControlChars.Lf}) >= 0 Then Exit Sub
                Dim acApp As Interop.AcadApplication = AcAp.AcadApplication
                Dim HandleStr As String = "(handent """ & Handle & """)"
                Dim strCmd As String = "_measure " & HandleStr & vbCr & "block" & vbCr & BlockName & vbCr & "Yes" & vbCr & recWidth + vbCr
                ' The string goes to the active document through the COM interface rather than the
                ' managed API.
                acApp.ActiveDocument.SendCommand(strCmd)
            Catch ex As Exception
                AcAp.ShowAlertDialog(Err.Description)
            End Try
        End Sub
        ''' <summary>
        ''' Lists the names of the active document's blocks through COM, skipping names that start
        ''' with "*", such as the model and paper space blocks and anonymous blocks. If an error
        ''' occurs, the alert shows and the names gathered so far are returned.
        ''' </summary>
        Private Function GetBlockNameList() As List(Of String)
            Dim acApp As Interop.AcadApplication
            GetBlockNameList = New List(Of String)
            acApp = AcAp.AcadApplication
            Try
                Dim BlocksCount As Integer
                For BlocksCount = 0 To acApp.ActiveDocument.Blocks.Count - 1
                    If Left(acApp.ActiveDocument.Blocks.Item(BlocksCount).Name, 1) <> "*" Then
                        GetBlockNameList.Add(acApp.ActiveDocument.Blocks.Item(BlocksCount).Name)
                    End If
                Next
            Catch ex As Exception
                AcAp.ShowAlertDialog(Err.Description)
            Finally

            End Try
        End Function
        ''' <summary>
        ''' Writes one label, or two, at PointIn in model space. The first text is bottom-aligned,
        ''' so it sits above the point, and carries the marker hyperlink. The optional second text
        ''' is top-aligned, so it sits below, and has no hyperlink, so ShowTreeCounts never counts
        ''' it. align is an Integer cast to TextHorizontalMode. angle is in degrees.
        ''' </summary>
        Private Sub AddTextInDWG(ByVal txtValue1 As String, ByVal txtValue2 As String, ByVal align As Integer, ByVal angle As Double, ByVal StyleID As ObjectId, ByVal Height As Double, ByVal PointIn As Point3d)
            Dim db As Database
            db = HostApplicationServices.WorkingDatabase
            Dim trans As Transaction
            trans = db.TransactionManager.StartTransaction
            Try
                Dim tmpText As DBText
                tmpText = New DBText()
                tmpText.TextString = txtValue1
                tmpText.Position = New Point3d(PointIn.X, PointIn.Y, 0)
                tmpText.Height = Height
                ' 57.29578 is degrees per radian, so 90 becomes about 1.5708.
                tmpText.Rotation = angle / 57.29578
                tmpText.VerticalMode = TextVerticalMode.TextBottom
                tmpText.HorizontalMode = align
                ' AlignmentPoint is set to the same point as Position, since for non-left
                ' alignments the alignment point decides where the text sits.
                tmpText.AlignmentPoint = New Point3d(PointIn.X, PointIn.Y, 0)
                tmpText.TextStyleId = StyleID
                ' SetFromStyle applies the chosen style's settings to the new text.
                tmpText.SetFromStyle()
                Dim bt As BlockTable
                bt = trans.GetObject(db.BlockTableId, OpenMode.ForRead)
                Dim btr As BlockTableRecord
                btr = trans.GetObject(bt(BlockTableRecord.ModelSpace), OpenMode.ForWrite)
                btr.AppendEntity(tmpText)
                If Not btr Is Nothing Then
                    btr.Dispose()
                End If
                If Not bt Is Nothing Then
                    bt.Dispose()
                End If
                ' Once the text is added to the transaction, the hyperlink whose description
                ' ShowTreeCounts matches is attached to it.
                trans.AddNewlyCreatedDBObject(tmpText, True)
                Dim tmpHLink As HyperLink = New HyperLink
                tmpHLink.Description = "苗量统计"
                tmpHLink.Name = "http://www.gardentrees.example"
                tmpHLink.SubLocation = ""
                tmpText.Hyperlinks.Add(tmpHLink)
                tmpHLink.Dispose()
                tmpText.Dispose()
                ' MarkTreePoints passes an empty string, so only MarkTreeHatch can produce the
                ' second, density line.
                If txtValue2 <> "" Then
                    Dim tmpText2 As DBText
                    tmpText2 = New DBText()
                    tmpText2.TextString = txtValue2
                    tmpText2.Position = New Point3d(PointIn.X, PointIn.Y, 0)
                    tmpText2.Height = Height
                    tmpText2.Rotation = angle / 57.29578
                    tmpText2.VerticalMode = TextVerticalMode.TextTop
                    tmpText2.HorizontalMode = align
                    tmpText2.AlignmentPoint = New Point3d(PointIn.X, PointIn.Y, 0)
                    tmpText2.TextStyleId = StyleID
                    tmpText2.SetFromStyle()
                    Dim bt2 As BlockTable
                    bt2 = trans.GetObject(db.BlockTableId, OpenMode.ForRead)
                    Dim btr2 As BlockTableRecord
                    btr2 = trans.GetObject(bt2(BlockTableRecord.ModelSpace), OpenMode.ForWrite)
                    btr2.AppendEntity(tmpText2)
                    If Not btr2 Is Nothing Then
                        btr2.Dispose()
                    End If
                    If Not bt2 Is Nothing Then
                        bt2.Dispose()
                    End If
                    trans.AddNewlyCreatedDBObject(tmpText2, True)
                    tmpText2.Dispose()
                End If
                ' One commit covers both texts, so either both are written or neither is when an
                ' exception reaches the Catch.
                trans.Commit()
            Catch ex As Exception
                AcAp.ShowAlertDialog(Err.Description)
            Finally
                trans.Dispose()
            End Try
        End Sub
        ''' <summary>
        ''' The user picks a lightweight polyline. A form shows the drawing's text styles and the
        ''' current UCS angle as the default text angle. A label "name(n)" is written at the last
        ''' vertex, where n is the vertex count minus the form's offset. Example: 12 vertices with
        ''' offset 1 give "name(11)".
        ''' </summary>
        Private Sub MarkTreePoints()
            Try
                Dim PolyLine As Entity = GetSelectedEntity("选择一条多段线")
                If Not PolyLine Is Nothing Then
                    ' Only lightweight polylines pass, because the cast to Polyline below depends
                    ' on it.
                    If Not PolyLine.GetRXClass().Name.ToString = "AcDbPolyline" Then
                        AcAp.ShowAlertDialog("只能选择多段线！")
                        Exit Sub
                    End If

                    Dim TreeInfo As TreeCountInfo = Nothing
                    Dim PolyForm As PolyCount = New PolyCount()
                    Dim StyleIDs As List(Of ObjectId) = GetTextStyleList()
                    Dim i As Integer
                    For i = 0 To StyleIDs.Count - 1
                        PolyForm.ComboBox1.Items.Add(GetTextStyleName(StyleIDs(i)))
                    Next
                    ' Selecting index 0 relies on the style list not being empty. A drawing's text
                    ' style table keeps at least the Standard style.
                    PolyForm.ComboBox1.SelectedIndex = 0
                    Dim acApp As Interop.AcadApplication
                    acApp = AcAp.AcadApplication
                    Dim PointZero(2) As Double
                    Dim xDir(2) As Double
                    PointZero(0) = 0
                    PointZero(1) = 0
                    PointZero(2) = 0
                    ' UCSXDIR is the UCS X axis as a world vector. AngleFromXAxis measured from
                    ' the origin gives its angle in radians, and dividing by 0.0174533 (radians
                    ' per degree) turns it into degrees. A UCS turned 90 degrees shows about
                    ' 90.00.
                    xDir = acApp.ActiveDocument.GetVariable("UCSXDIR")
                    Dim ang As Double
                    ang = acApp.ActiveDocument.Utility.AngleFromXAxis(PointZero, xDir)
                    ang = ang / 0.0174533
                    PolyForm.TextBox3.Text = Format(ang, "0.00")
                    AcAp.ShowModalDialog(PolyForm)
                    If PolyForm.CanRun = True Then
                        TreeInfo.TreeName = PolyForm.TextBox1.Text
                        ' StyleIDs and the combo box items are filled in the same order, so the
                        ' selected index maps straight to a style id.
                        TreeInfo.StyleID = StyleIDs(PolyForm.ComboBox1.SelectedIndex)
                        ' The form's height is scaled by 3.5, so 2.5 gives a text height of 8.75.
                        TreeInfo.TextHeight = Double.Parse(PolyForm.TextBox2.Text) * 3.5
                        TreeInfo.OffSet = PolyForm.NumericUpDown1.Value
                        TreeInfo.TextAngle = Double.Parse(PolyForm.TextBox3.Text)
                        Dim tmpPoly As Polyline = PolyLine
                        Dim align As TextHorizontalMode
                        ' The text is aligned so it lies back over the last segment. If that
                        ' segment runs rightwards, right alignment ends the text at the final
                        ' vertex; otherwise left alignment starts it there.
                        If tmpPoly.NumberOfVertices > 1 Then
                            If tmpPoly.GetPoint3dAt(tmpPoly.NumberOfVertices - 1).X > tmpPoly.GetPoint3dAt(tmpPoly.NumberOfVertices - 2).X Then
                                align = TextHorizontalMode.TextRight
                            Else
                                align = TextHorizontalMode.TextLeft
                            End If
                        Else
                            align = TextHorizontalMode.TextLeft
                        End If
                        AddTextInDWG(TreeInfo.TreeName & "(" & (tmpPoly.NumberOfVertices - TreeInfo.OffSet).ToString & ")", "", align, TreeInfo.TextAngle, TreeInfo.StyleID, TreeInfo.TextHeight, tmpPoly.GetPoint3dAt(tmpPoly.NumberOfVertices - 1))
                    End If
                    PolyForm.Dispose()
                End If

            Catch ex As Exception
                AcAp.ShowAlertDialog(Err.Description)
            Finally

            End Try
        End Sub
        ''' <summary>
        ''' Takes the area of a picked object and turns it into a plant count. The count is the area
        ''' divided by the cell width times the cell height, rounded; for example, area 100 with 2
        ''' by 2 cells gives 25. The label goes either at a picked point inside the area or at the
        ''' end of a three-point leader polyline the user draws. The form's density text becomes the
        ''' second line.
        ''' </summary>
        Private Sub MarkTreeHatch()
            Try
                Dim HatchObj As Entity = GetSelectedEntity("选择有面积的对象:")
                If Not HatchObj Is Nothing Then
                    Dim acApp As Interop.AcadApplication

                    Dim Area As Double = 0
                    ' Each test compares the exact class name. Any type not listed leaves Area at
                    ' 0 and is rejected below, together with truly zero areas.
                    If HatchObj.GetRXClass().Name.ToString = "AcDbPolyline" Then
                        Dim tmpPoly As Polyline = HatchObj
                        Area = tmpPoly.Area
                    End If
                    If HatchObj.GetRXClass().Name.ToString = "AcDb2dPolyline" Then
                        Dim tmpPoly2d As Polyline2d = HatchObj
                        Area = tmpPoly2d.Area
                    End If
                    If HatchObj.GetRXClass().Name.ToString = "AcDbHatch" Then
                        Dim tmpHatch As Hatch = HatchObj
                        Area = GetHatchArea(tmpHatch)
                    End If
                    If HatchObj.GetRXClass().Name.ToString = "AcDbArc" Then
                        Dim tmpArc As Arc = HatchObj
                        Area = tmpArc.Area
                    End If
                    If HatchObj.GetRXClass().Name.ToString = "AcDbCircle" Then
                        Dim tmpCircle As Circle = HatchObj
                        Area = tmpCircle.Area
                    End If
                    If HatchObj.GetRXClass().Name.ToString = "AcDbEllipse" Then
                        Dim tmpEllipse As Ellipse = HatchObj
                        Area = tmpEllipse.Area
                    End If
                    If HatchObj.GetRXClass().Name.ToString = "AcDbRegion" Then
                        Dim tmpRegion As DatabaseServices.Region = HatchObj
                        Area = tmpRegion.Area
                    End If
                    If HatchObj.GetRXClass().Name.ToString = "AcDbSpline" Then
                        Dim tmpSpline As Spline = HatchObj
                        Area = tmpSpline.Area
                    End If
                    ' This also catches a hatch whose GetHatchArea call failed, since that call
                    ' then returns 0.
                    If Area = 0 Then
                        AcAp.ShowAlertDialog("请选择有面积的对象！")
                        Exit Sub
                    End If
                    Dim TreeInfo As TreeCountInfo = Nothing
                    Dim HatchForm As HatchCount = New HatchCount()
                    Dim StyleIDs As List(Of ObjectId) = GetTextStyleList()
                    Dim i As Integer
                    For i = 0 To StyleIDs.Count - 1
                        HatchForm.ComboBox1.Items.Add(GetTextStyleName(StyleIDs(i)))
                    Next
                    HatchForm.ComboBox1.SelectedIndex = 0

                    acApp = AcAp.AcadApplication
                    Dim PointZero(2) As Double
                    Dim xDir(2) As Double
                    PointZero(0) = 0
                    PointZero(1) = 0
                    PointZero(2) = 0
                    xDir = acApp.ActiveDocument.GetVariable("UCSXDIR")
                    Dim ang As Double
                    ang = acApp.ActiveDocument.Utility.AngleFromXAxis(PointZero, xDir)
                    ang = ang / 0.0174533
                    HatchForm.TextBox5.Text = Format(ang, "0.00")
                    AcAp.ShowModalDialog(HatchForm)
                    If HatchForm.CanRun = True Then
                        TreeInfo.TreeName = HatchForm.TextBox1.Text
                        TreeInfo.StyleID = StyleIDs(HatchForm.ComboBox1.SelectedIndex)
                        ' The same 3.5 height scaling as MarkTreePoints applies here.
                        TreeInfo.TextHeight = Double.Parse(HatchForm.TextBox2.Text) * 3.5
                        TreeInfo.HatchPerWidth = Double.Parse(HatchForm.TextBox3.Text)
                        TreeInfo.HatchPerHeight = Double.Parse(HatchForm.TextBox4.Text)
                        TreeInfo.TextinArea = HatchForm.CheckBox1.Checked
                        TreeInfo.TextAngle = Double.Parse(HatchForm.TextBox5.Text)
                        TreeInfo.Density = HatchForm.TextBox6.Text.Trim
                        If TreeInfo.TextinArea = True Then
                            Dim textPoint(2) As Double
                            ' The COM GetPoint returns a world-coordinate array of three doubles,
                            ' used directly as the label point.
                            textPoint = acApp.ActiveDocument.Utility.GetPoint(, vbCrLf & "区域内标注点:")
                            Dim align As TextHorizontalMode
                            align = TextHorizontalMode.TextLeft
                            Dim MeasureStr As String = ""
                            If HatchForm.CheckBox2.Checked = True Then
                                ' With the box checked the count is suffixed with m², for example
                                ' "name(25m²)"; otherwise it is "name(25)". ShowTreeCounts parses
                                ' both forms.
                                MeasureStr = TreeInfo.TreeName & "(" & Math.Round(Area / (TreeInfo.HatchPerHeight * TreeInfo.HatchPerWidth)).ToString & "m²)"
                            Else
                                MeasureStr = TreeInfo.TreeName & "(" & Math.Round(Area / (TreeInfo.HatchPerHeight * TreeInfo.HatchPerWidth)).ToString & ")"
                            End If
                            AddTextInDWG(MeasureStr, TreeInfo.Density, align, TreeInfo.TextAngle, TreeInfo.StyleID, TreeInfo.TextHeight, New Point3d(textPoint(0), textPoint(1), textPoint(2)))
                        Else
                            Dim LineStart(2) As Double
                            Dim LineEnd(2) As Double
                            Dim LeaderPoint(2) As Double
                            Dim ptTmp(2) As Double
                            Dim ptTmp1(2) As Double
                            ' The three leader points are picked in turn. GetPoint's base point
                            ' must be in UCS, hence each world result is translated before it is
                            ' used as the next base point.
                            LineStart = acApp.ActiveDocument.Utility.GetPoint(, vbCrLf & "多段线起点:")
                            ptTmp = acApp.ActiveDocument.Utility.TranslateCoordinates(LineStart, Interop.Common.AcCoordinateSystem.acWorld, Interop.Common.AcCoordinateSystem.acUCS, 0)
                            LineEnd = acApp.ActiveDocument.Utility.GetPoint(ptTmp, vbCrLf & "多段线下一点:")
                            ptTmp1 = acApp.ActiveDocument.Utility.TranslateCoordinates(LineEnd, Interop.Common.AcCoordinateSystem.acWorld, Interop.Common.AcCoordinateSystem.acUCS, 0)
                            Dim tmpLine As Interop.Common.AcadLine
                            ' A temporary COM line between the first two points is shown while the
                            ' third is picked. Finally deletes it even when that pick is cancelled
                            ' and throws.
                            tmpLine = acApp.ActiveDocument.ModelSpace.AddLine(LineStart, LineEnd)
                            Try
                                LeaderPoint = acApp.ActiveDocument.Utility.GetPoint(ptTmp1, vbCrLf & "多段线下一点:")
                            Finally
                                tmpLine.Delete()
                            End Try
                            ' Points are flattened into x, y, z triples with z forced to 0.
                            ' AddNewPolyLine reads every third value as a new vertex.
                            Dim plPtsList As List(Of Double) = New List(Of Double)
                            plPtsList.Add(LineStart(0))
                            plPtsList.Add(LineStart(1))
                            plPtsList.Add(0)
                            plPtsList.Add(LineEnd(0))
                            plPtsList.Add(LineEnd(1))
                            plPtsList.Add(0)
                            plPtsList.Add(LeaderPoint(0))
                            plPtsList.Add(LeaderPoint(1))
                            plPtsList.Add(0)
                            Dim tmpPoly As Polyline = AddNewPolyLine(plPtsList)
                            Dim align As TextHorizontalMode
                            ' The leader always has three vertices here, so the direction of its
                            ' last segment decides alignment. When the UCS X axis points towards
                            ' world -X (xDir(0) ≤ 0), the choices are swapped, because text
                            ' rotated by that angle reads the other way.
                            If tmpPoly.NumberOfVertices > 1 Then
                                If tmpPoly.GetPoint3dAt(tmpPoly.NumberOfVertices - 1).X > tmpPoly.GetPoint3dAt(tmpPoly.NumberOfVertices - 2).X Then
                                    If xDir(0) > 0 Then
                                        align = TextHorizontalMode.TextRight
                                    Else
                                        align = TextHorizontalMode.TextLeft
                                    End If
                                Else
                                    If xDir(0) > 0 Then
                                        align = TextHorizontalMode.TextLeft
                                    Else
                                        align = TextHorizontalMode.TextRight
                                    End If
                                End If
                            Else
                                If xDir(0) > 0 Then
                                    align = TextHorizontalMode.TextLeft
                                Else
                                    align = TextHorizontalMode.TextRight
                                End If
                            End If
                            Dim MeasureStr As String = ""
                            If HatchForm.CheckBox2.Checked = True Then
                                MeasureStr = TreeInfo.TreeName & "(" & Math.Round(Area / (TreeInfo.HatchPerHeight * TreeInfo.HatchPerWidth)).ToString & "m²)"
                            Else
                                MeasureStr = TreeInfo.TreeName & "(" & Math.Round(Area / (TreeInfo.HatchPerHeight * TreeInfo.HatchPerWidth)).ToString & ")"
                            End If
                            ' The label is anchored at the third picked point, the leader's end.
                            AddTextInDWG(MeasureStr, TreeInfo.Density, align, TreeInfo.TextAngle, TreeInfo.StyleID, TreeInfo.TextHeight, tmpPoly.GetPoint3dAt(tmpPoly.NumberOfVertices - 1))
                        End If
                    End If
                    HatchForm.Dispose()
                End If
            Catch ex As Exception
                AcAp.ShowAlertDialog(Err.Description)
            Finally

            End Try
        End Sub
        ''' <summary>
        ''' Each hatch loop is approximated by a closed polyline through its vertices, for a polyline
        ''' loop, or through 100 sample points per curve. Outer loops are added and the others,
        ''' islands and holes, are taken away.
        ''' </summary>
        Private Function GetHatchArea(ByVal pHatch As Hatch) As Double
            Try
                Dim LoopCount As Integer
                Dim Area As Double = 0
                LoopCount = pHatch.NumberOfLoops
                Dim j As Integer
                For j = 0 To LoopCount - 1
                    Dim tmpLoop As HatchLoop
                    tmpLoop = pHatch.GetLoopAt(j)
                    Dim tmpPolyline As Polyline = New Polyline()
                    Dim tmpInt As Integer
                    If tmpLoop.IsPolyline Then
                        ' Bulges are copied, so arcs in polyline loops keep their exact area.
                        For Each bv As BulgeVertex In tmpLoop.Polyline
                            tmpPolyline.AddVertexAt(tmpPolyline.NumberOfVertices, bv.Vertex, bv.Bulge, 0, 0)
                        Next
                    Else
                        For Each curve2d As Geometry.Curve2d In tmpLoop.Curves
                            tmpInt = tmpPolyline.NumberOfVertices
                            ' Consecutive curves share end points, so joints produce repeated
                            ' vertices. These zero-length segments add no area.
                            Dim points As Geometry.Point2d() = curve2d.GetSamplePoints(100)
                            Dim pt As Geometry.Point2d
                            For Each pt In points
                                tmpPolyline.AddVertexAt(tmpInt, pt, 0, 0, 0)
                                tmpInt += 1
                            Next
                        Next
                    End If
                    tmpPolyline.Closed = True
                    ' LoopType is a bit set, so any loop flagged External or Outermost counts as
                    ' outer.
                    If (tmpLoop.LoopType And (HatchLoopTypes.External Or HatchLoopTypes.Outermost)) <> 0 Then
                        Area += tmpPolyline.Area
                    Else
                        Area -= tmpPolyline.Area
                    End If
                    tmpPolyline.Dispose()
                Next
                ' If an exception occurs, the alert shows and the function falls through returning
                ' 0, which MarkTreeHatch then rejects as having no area.
                Return Area
            Catch ex As Exception
                AcAp.ShowAlertDialog(Err.Description)
            Finally

            End Try
        End Function
        ''' <summary>
        ''' Builds an open lightweight polyline from flattened x, y, z triples, with z ignored,
        ''' appends it to model space and commits. Example: 9 values give 3 vertices. A count that
        ''' is not a multiple of 3 makes points(i + 1) go out of range, and the alert then leads to
        ''' a return of Nothing. Callers only read the returned polyline's vertices.
        ''' </summary>
        Private Function AddNewPolyLine(ByVal points As List(Of Double)) As Polyline
            Dim trans As Transaction
            trans = HostApplicationServices.WorkingDatabase.TransactionManager.StartTransaction
            Dim bt As BlockTable
            bt = trans.GetObject(HostApplicationServices.WorkingDatabase.BlockTableId, OpenMode.ForWrite)
            Dim btr As BlockTableRecord
            btr = trans.GetObject(bt(BlockTableRecord.ModelSpace), OpenMode.ForWrite)
            Try
                Dim index As Integer
                Dim poly As Polyline = New Polyline
                index = 0
                Dim i As Integer
                For i = 0 To points.Count - 1 Step 3
                    poly.AddVertexAt(index, New Geometry.Point2d(points(i), points(i + 1)), 0, 0, 0)
                    index += 1
                Next
                btr.AppendEntity(poly)
                trans.AddNewlyCreatedDBObject(poly, True)
                trans.Commit()
                Return poly
            Catch ex As Exception
                AcAp.ShowAlertDialog(Err.Description)
                Return Nothing
            Finally
                If Not btr Is Nothing Then
                    btr.Dispose()
                End If
                If Not bt Is Nothing Then
                    bt.Dispose()
                End If
                If Not trans Is Nothing Then
                    trans.Dispose()
                End If
            End Try
        End Function
        ''' <summary>
        ''' Partial Fisher–Yates shuffle that returns count distinct indices from 0 to maxNumber -
        ''' 1. Example with maxNumber 5 and count 2: at i = 0, j might be 3, so 3 is taken and slots
        ''' 0 and 3 swap. At i = 1, j is drawn from 1 to 4, where the taken value no longer lies, so
        ''' it cannot repeat. count must not exceed maxNumber, which randomtrees ensures.
        ''' </summary>
        Private Function GetRandomArray(ByVal maxNumber As Integer, ByVal count As Integer) As List(Of Integer)
            GetRandomArray = New List(Of Integer)
            Dim tmpArray(maxNumber - 1) As Integer
            Dim i As Integer
            For i = 0 To maxNumber - 1
                tmpArray(i) = i
            Next
            ' A new Random is created per call, seeded from the clock.
            Dim rdm As New System.Random
            For i = 0 To count - 1
                Dim j As Integer = rdm.Next(i, maxNumber)
                Dim valueTmp As Integer = tmpArray(j)
                GetRandomArray.Add(valueTmp)
                tmpArray(j) = tmpArray(i)
                tmpArray(i) = valueTmp
            Next
        End Function
        ''' <summary>
        ''' Reads a drawing file into a side database and inserts it into the working database as a
        ''' block named after the file without its extension. Example: a file Pine.dwg becomes block
        ''' Pine.
        ''' </summary>
        Private Function InterTreeRef(ByVal FileName As String) As ObjectId
            Dim db As Database
            db = HostApplicationServices.WorkingDatabase
            Dim tID As ObjectId
            Dim insertDB As Database = Nothing
            Try


                ' The arguments give an empty database with no default contents and no document,
                ' as ReadDwgFile needs.
                insertDB = New Database(False, True)
                insertDB.ReadDwgFile(FileName, System.IO.FileShare.Read, True, Nothing)
                ' The True argument keeps insertDB intact, so it is disposed separately in
                ' Finally. On failure the alert shows and the default ObjectId is returned.
                tID = db.Insert(Path.GetFileNameWithoutExtension(FileName), insertDB, True)
                Return tID

            Catch ex As Exception
                AcAp.ShowAlertDialog(Err.Description)
            Finally
                If Not insertDB Is Nothing Then insertDB.Dispose()
            End Try
        End Function
        ''' <summary>
        ''' Creates one reference of block id at InsertPoint in the current space, model or paper,
        ''' and commits it in Finally even after an error alert.
        ''' </summary>
        Private Sub InsertTree(ByVal InsertPoint As Point3d, ByVal id As ObjectId, ByVal BlockScale As Double, ByVal Explode As Boolean)
            Dim db As Database
            db = HostApplicationServices.WorkingDatabase
            Dim trans As Transaction
            trans = db.TransactionManager.StartTransaction
            Try
                Dim BlockReference As BlockReference
                BlockReference = New BlockReference(InsertPoint, id)
                ' One factor scales X, Y and Z alike.
                BlockReference.ScaleFactors = New Scale3d(BlockScale)
                Dim btr As BlockTableRecord
                btr = trans.GetObject(db.CurrentSpaceId, OpenMode.ForWrite)

                btr.AppendEntity(BlockReference)
                trans.AddNewlyCreatedDBObject(BlockReference, True)
                ' The exploded entities take the place of the reference.
                If Explode = True Then
                    BlockReference.ExplodeToOwnerSpace()
                    BlockReference.Erase()
                End If
            Catch ex As Exception
                AcAp.ShowAlertDialog(Err.Description)
            Finally
                trans.Commit()
                trans.Dispose()
            End Try

        End Sub
        ''' <summary>
        ''' Returns True when x is within PerWidth of any point's X, or y is within PerHeight of any
        ''' point's Y. Either coordinate alone is enough, so it tests shared columns or rows rather
        ''' than box overlap. Example: with point (0,0) and 2 by 2 cells, (1,10) gives True. An
        ''' empty list gives False.
        ''' </summary>
        Private Function CrossWithOthers(ByVal x As Double, ByVal y As Double, ByVal Points As List(Of Point3d), ByVal PerWidth As Double, ByVal PerHeight As Double) As Boolean
            Try
                Dim i As Integer
                For i = 0 To Points.Count - 1
                    If Math.Abs(x - Points(i).X) <= PerWidth Then
                        Return True
                    End If
                    If Math.Abs(y - Points(i).Y) <= PerHeight Then
                        Return True
                    End If
                Next
                Return False
            Catch ex As Exception
                AcAp.ShowAlertDialog(Err.Description)
            Finally

            End Try

        End Function
        ''' <summary>
        ''' Adds a closed axis-aligned rectangle to model space from two opposite corners. Any error
        ''' jumps to err and sets the result to Nothing. Both paths meet at Over for the disposal
        ''' steps.
        ''' </summary>
        Private Function AddNewRec(ByVal LeftX As Double, ByVal LeftY As Double, ByVal RightX As Double, ByVal RightY As Double) As Polyline
            On Error GoTo err
            Dim db As Database
            db = HostApplicationServices.WorkingDatabase

            Dim trans As Transaction
            trans = db.TransactionManager.StartTransaction
            Dim bt As BlockTable
            bt = trans.GetObject(db.BlockTableId, OpenMode.ForWrite)
            Dim btr As BlockTableRecord
            btr = trans.GetObject(bt(BlockTableRecord.ModelSpace), OpenMode.ForWrite)

            Dim index As Integer
            Dim poly As Polyline = New Polyline
            index = 0
            poly.AddVertexAt(index, New Geometry.Point2d(LeftX, LeftY), 0, 0, 0)
            index += 1
            poly.AddVertexAt(index, New Geometry.Point2d(RightX, LeftY), 0, 0, 0)
            index += 1
            poly.AddVertexAt(index, New Geometry.Point2d(RightX, RightY), 0, 0, 0)
            index += 1
            poly.AddVertexAt(index, New Geometry.Point2d(LeftX, RightY), 0, 0, 0)
            poly.Closed = True
            btr.AppendEntity(poly)
            trans.AddNewlyCreatedDBObject(poly, True)
            AddNewRec = poly
            poly.Dispose()
            trans.Commit()
            GoTo Over
err:
            AddNewRec = Nothing
Over:
            If Not btr Is Nothing Then
                btr.Dispose()
            End If
            If Not bt Is Nothing Then
                bt.Dispose()
            End If
            If Not trans Is Nothing Then
                trans.Dispose()
            End If

        End Function
        ''' <summary>
        ''' Scans model space for single-line texts with exactly one hyperlink carrying the marker
        ''' description. It splits each into a name and a number, sums the numbers per upper-cased
        ''' name and shows the totals in a list. The transaction only reads, and it is committed in
        ''' Finally.
        ''' </summary>
        Private Sub ShowTreeCounts()
            Dim db As Database
            db = HostApplicationServices.WorkingDatabase
            Dim trans As Transaction
            trans = db.TransactionManager.StartTransaction
            Try
                Dim TreeNameList As List(Of TreeCountResult) = New List(Of TreeCountResult)

                Dim bt As BlockTable
                bt = trans.GetObject(db.BlockTableId, OpenMode.ForRead)
                Dim btr As BlockTableRecord
                btr = trans.GetObject(bt(BlockTableRecord.ModelSpace), OpenMode.ForRead)
                Dim oid As ObjectId
                For Each oid In btr
                    Dim tmpEntity As Entity = trans.GetObject(oid, OpenMode.ForRead)
                    If Not tmpEntity Is Nothing Then
                        ' Exact class "AcDbText" is required, so MText and attribute definitions
                        ' are ignored.
                        If tmpEntity.GetRXClass().Name.ToString = "AcDbText" Then
                            Dim tmpText As DBText = tmpEntity
                            If Not tmpText Is Nothing Then
                                If tmpText.Hyperlinks.Count = 1 Then
                                    If tmpText.Hyperlinks(0).Description = "苗量统计" Then
                                        '对应的信息已经获得，需要进行分隔
                                        Dim bracketPoint As Integer
                                        ' InStrRev gives the 1-based position of the last "(".
                                        ' Example: "Pine(25)" gives 5, so the name is Substring(0,
                                        ' 4), "Pine" upper-cased to "PINE", and the rest is
                                        ' Substring(5), "25)".
                                        bracketPoint = InStrRev(Trim(tmpText.TextString), "(")
                                        If bracketPoint > 0 Then
                                            Dim TreeNameStr As String
                                            Dim Value1 As String
                                            TreeNameStr = Trim(UCase(tmpText.TextString.Substring(0, bracketPoint - 1)))
                                            Value1 = Trim(tmpText.TextString.Substring(bracketPoint))
                                            If Len(Value1) > 0 Then
                                                ' Drops the closing bracket: "25)" becomes "25" and
                                                ' "25m²)" becomes "25m²".
                                                Value1 = Left(Value1, Len(Value1) - 1)
                                                If IsNumeric(Value1) Then
                                                    AddTreeCountToArray(TreeNameStr, Value1, TreeNameList)
                                                Else
                                                    ' For the area form, the text before "m" is kept, so
                                                    ' "25m²" becomes "25".
                                                    Value1 = Trim(Value1.Substring(0, InStr(Trim(Value1), "m") - 1))
                                                    If IsNumeric(Value1) Then
                                                        AddTreeCountToArray(TreeNameStr, Value1, TreeNameList)
                                                    End If
                                                End If
                                            End If

                                        End If

                                    End If
                                End If
                                tmpText.Dispose()
                            End If
                        End If
                    End If
                Next
                If Not btr Is Nothing Then
                    btr.Dispose()
                End If
                If Not bt Is Nothing Then
                    bt.Dispose()
                End If
                Dim TreeCountsForm As TreeCounts = New TreeCounts()
                ' Column headers are added here rather than in the form, before the rows are
                ' filled.
                TreeCountsForm.ListView1.Columns.Add("名称", 100, HorizontalAlignment.Left)
                TreeCountsForm.ListView1.Columns.Add("数量", 100, HorizontalAlignment.Right)
                Dim i As Integer
                For i = 0 To TreeNameList.Count - 1
                    Dim tmpItem As ListViewItem = New ListViewItem(TreeNameList(i).TreeName)
                    tmpItem.SubItems.Add(TreeNameList(i).TreeCount.ToString)
                    TreeCountsForm.ListView1.Items.Add(tmpItem)
                Next
                AcAp.ShowModalDialog(TreeCountsForm)
                TreeCountsForm.Dispose()
            Catch ex As Exception
                AcAp.ShowAlertDialog(Err.Description)
            Finally
                trans.Commit()
                trans.Dispose()
            End Try

        End Sub
        ''' <summary>
        ''' A class rather than a structure, so AddTreeCountToArray can change TreeCount on the list
        ''' entry in place.
        ''' </summary>
        Private Class TreeCountResult
            Public TreeName As String
            Public TreeCount As Integer
        End Class
        ''' <summary>
        ''' Adds count to the entry whose name matches case-insensitively, or appends a new entry.
        ''' The first spelling seen is kept. The marking tools write whole numbers, which
        ''' Integer.Parse accepts. A parse failure shows the alert and adds nothing for that label.
        ''' </summary>
        Private Sub AddTreeCountToArray(ByVal name As String, ByVal count As String, ByRef TreeCountOut As List(Of TreeCountResult))
            Try
                Dim i As Integer
                For i = 0 To TreeCountOut.Count - 1
                    If UCase(TreeCountOut(i).TreeName) = UCase(name) Then
                        TreeCountOut(i).TreeCount += Integer.Parse(count)
                        Exit Sub
                    End If
                Next
                Dim tmpRes As TreeCountResult = New TreeCountResult
                tmpRes.TreeName = name
                tmpRes.TreeCount = Integer.Parse(count)
                TreeCountOut.Add(tmpRes)
            Catch ex As Exception
                AcAp.ShowAlertDialog(Err.Description)
            Finally

            End Try
        End Sub
        ''' <summary>
        ''' Returns the id of each text style record in table enumeration order. The forms fill
        ''' their combo boxes in this same order. On an error the alert shows and the ids gathered
        ''' so far are returned.
        ''' </summary>
        Private Function GetTextStyleList() As List(Of ObjectId)
            Dim db As Database
            db = HostApplicationServices.WorkingDatabase
            Dim trans As Transaction
            trans = db.TransactionManager.StartTransaction
            GetTextStyleList = New List(Of ObjectId)
            Try
                Dim tst As TextStyleTable
                ' The False argument opens the table without including erased objects.
                tst = trans.GetObject(HostApplicationServices.WorkingDatabase.TextStyleTableId, OpenMode.ForRead, False)
                If Not tst Is Nothing Then
                    For Each tid As ObjectId In tst
                        Dim tmpRecord As TextStyleTableRecord = trans.GetObject(tid, OpenMode.ForRead)
                        If Not tmpRecord Is Nothing Then
                            GetTextStyleList.Add(tmpRecord.ObjectId)
                        End If
                    Next
                End If
                If Not tst Is Nothing Then
                    tst.Dispose()
                End If
            Catch ex As Exception
                AcAp.ShowAlertDialog(Err.Description)
            Finally
                trans.Commit()
                trans.Dispose()
            End Try

        End Function
        ''' <summary>
        ''' Holds one dialog's values. MarkTreePoints uses the name, style, height, angle and
        ''' offset, and MarkTreeHatch uses all the others. Being a structure, "= Nothing" gives a
        ''' zeroed instance whose fields can be assigned at once.
        ''' </summary>
        Private Structure TreeCountInfo
            Public TreeName As String
            Public StyleID As ObjectId
            Public TextHeight As Double
            Public TextAngle As Double
            Public OffSet As Integer
            Public HatchPerWidth As Double
            Public HatchPerHeight As Double
            Public TextinArea As Boolean
            Public Density As String
        End Structure
        ''' <summary>
        ''' Reads the record's name in its own transaction. An exception shows the alert and returns
        ''' an empty string.
        ''' </summary>
        Private Function GetTextStyleName(ByVal id As ObjectId) As String
            Dim db As Database
            db = HostApplicationServices.WorkingDatabase
            Dim trans As Transaction
            trans = db.TransactionManager.StartTransaction
            Try
                Dim styleTable As TextStyleTableRecord
                styleTable = trans.GetObject(id, OpenMode.ForRead)
                If Not styleTable Is Nothing Then
                    Return styleTable.Name
                End If
            Catch ex As Exception
                AcAp.ShowAlertDialog(Err.Description)
                Return ""
            Finally
                trans.Commit()
                trans.Dispose()
            End Try
        End Function
        ''' <summary>
        ''' Finds a text style by name, ignoring case, and returns its id. A missing name or any
        ''' error gives a null ObjectId. All paths reach Over, which disposes the table and commits
        ''' the transaction.
        ''' </summary>
        Private Function GetTextStyleID(ByVal StyleName As String) As ObjectId
            On Error GoTo err
            Dim db As Database
            db = HostApplicationServices.WorkingDatabase
            Dim trans As Transaction
            trans = db.TransactionManager.StartTransaction
            Dim tst As TextStyleTable = trans.GetObject(db.TextStyleTableId, OpenMode.ForRead, False)
            If Not tst Is Nothing Then

                For Each tid As ObjectId In tst
                    Dim tmpRecord As TextStyleTableRecord = trans.GetObject(tid, OpenMode.ForRead)
                    If Not tmpRecord Is Nothing Then
                        If LCase(tmpRecord.Name) = LCase(StyleName) Then
                            GetTextStyleID = tmpRecord.ObjectId
                            GoTo Over
                        End If
                    End If
                Next
            End If
            GetTextStyleID = Nothing
            GoTo Over
err:
            GetTextStyleID = Nothing
Over:
            If Not tst Is Nothing Then
                tst.Dispose()
            End If
            If Not trans Is Nothing Then
                trans.Commit()
                trans.Dispose()
            End If

        End Function
        ''' <summary>
        ''' Reads a value from a "key=value&amp;key=value" string. It returns the first segment
        ''' containing ValueType followed by "=", with that text removed. Example: "a=1&amp;b=2"
        ''' with "b" gives "2". Empty input, no match or an error gives "".
        ''' </summary>
        Private Function GetValue(ByVal SubLocationStr As String, ByVal ValueType As String) As String
            On Error GoTo err
            If SubLocationStr = "" Then Return ""
            Dim valueType1 As String()
            valueType1 = Split(SubLocationStr, "&")
            Dim j As Integer
            For j = LBound(valueType1) To UBound(valueType1)
                If valueType1(j).Contains(ValueType & "=") Then
                    Return Replace(valueType1(j), ValueType & "=", "")

                End If
            Next
            Return ""
err:
            GetValue = ""

        End Function
        ''' <summary>
        ''' Prompts for one entity, appending ":" to msg. It returns Nothing when the prompt does
        ''' not end with OK. Otherwise it returns the entity opened for read (erased objects
        ''' included) in a transaction that is committed before callers read its properties.
        ''' </summary>
        Private Function GetSelectedEntity(ByVal msg As String) As Entity

            Dim doc As Document = AcAp.DocumentManager.MdiActiveDocument
            Dim ed As Editor = doc.Editor
            Dim per As PromptEntityResult = ed.GetEntity(vbCrLf & msg & ":")
            If per.Status <> PromptStatus.OK Then
                Return Nothing
            End If
            Dim db As Database = AcAp.DocumentManager.MdiActiveDocument.Database
            Dim trans As Transaction
            trans = db.TransactionManager.StartTransaction

            Try
                Dim tmpEntity As Entity
                tmpEntity = trans.GetObject(per.ObjectId, OpenMode.ForRead, True)
                Return (tmpEntity)

            Catch ex As Exception
                AcAp.ShowAlertDialog(Err.Description)
            Finally
                trans.Commit()
                trans.Dispose()
            End Try
        End Function

        ''' <summary>
        ''' With HasSelected the previous selection set is reused; otherwise one object is picked.
        ''' It returns Nothing on cancel, when the set does not hold exactly one object, or when
        ''' that object is not a lightweight polyline.
        ''' </summary>
        Private Function GetSelectedPolyline(ByVal HasSelected As Boolean) As Polyline
            Dim doc As Document = AcAp.DocumentManager.MdiActiveDocument
            Dim ed As Editor = doc.Editor

            Dim ids As ObjectId()
            Dim selRes As PromptSelectionResult
            If HasSelected Then
                selRes = ed.SelectPrevious()
            Else
                Dim selOpt As PromptSelectionOptions = New PromptSelectionOptions()
                selOpt.SingleOnly = True
                selOpt.MessageForAdding = "选择一个多段线:"
                selRes = ed.GetSelection(selOpt)
            End If

            If selRes.Status = PromptStatus.Cancel Then Return Nothing
            Dim selectedSet As SelectionSet = selRes.Value
            If Not selectedSet.Count = 1 Then Return Nothing

            ids = selectedSet.GetObjectIds()

            Dim db As Database = AcAp.DocumentManager.MdiActiveDocument.Database
            Dim trans As Transaction
            trans = db.TransactionManager.StartTransaction
            Try

                For Each tmpId As ObjectId In ids
                    Dim tmpEntity As Entity
                    tmpEntity = trans.GetObject(tmpId, OpenMode.ForRead, True)
                    If Not tmpEntity.GetRXClass().Name.ToString = "AcDbPolyline" Then
                        Return Nothing
                    Else
                        Return tmpEntity
                    End If
                Next
            Catch ex As Exception
                AcAp.ShowAlertDialog(Err.Description)
            Finally
                trans.Commit()
                trans.Dispose()
            End Try

        End Function


        ''' <summary>
        ''' Called from GetRightFlag only while num is 0. It passes the folder of the executing
        ''' assembly, the version file name, the updater path, and the dialog title and message to
        ''' CheckVersionFunc.CheckVersionForUpdate.
        ''' </summary>
        Private Sub CheckForUpdate()

            Dim path As String = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location())
            '当前dll的版本信息
            Dim VersionNow As String = "BRAVETIXVersion.xml"
            Dim DatPath As String = "\BRAVETIXAutoUpdate.exe"
            Dim MsgTitle As String = "更新"
            Dim MsgStr As String = "当前程序已经有新版本，更新前请将当前窗口中的文件进行保存。点击确定进行更新？"
            CheckVersionFunc.CheckVersionForUpdate(path, VersionNow, DatPath, MsgTitle, MsgStr)

        End Sub
    End Class

End Namespace
