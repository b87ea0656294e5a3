' Stand-in for AutoCAD's Autodesk.AutoCAD.Geometry namespace: points, scale and 2D curves. It is
' not AutoCAD.
Namespace Autodesk.AutoCAD.Geometry

    ''' <summary>
    ''' Only the two coordinates are kept; AutoCAD's Point2d also has distance, vector arithmetic
    ''' and comparison members, which this stub lacks.
    ''' </summary>
    Public Structure Point2d
        Public ReadOnly X As Double
        Public ReadOnly Y As Double
        Public Sub New(ByVal X As Double, ByVal Y As Double)
            Me.X = X : Me.Y = Y
        End Sub
    End Structure

    Public Structure Point3d
        Public ReadOnly X As Double
        Public ReadOnly Y As Double
        Public ReadOnly Z As Double
        Public Sub New(ByVal X As Double, ByVal Y As Double, ByVal Z As Double)
            Me.X = X : Me.Y = Y : Me.Z = Z
        End Sub
        Public Overrides Function ToString() As String
            Return String.Format(Globalization.CultureInfo.InvariantCulture, "({0},{1},{2})", X, Y, Z)
        End Function
    End Structure

    Public Structure Scale3d
        Public ReadOnly X As Double
        Public ReadOnly Y As Double
        Public ReadOnly Z As Double
        Public Sub New(ByVal Factor As Double)
            X = Factor : Y = Factor : Z = Factor
        End Sub
    End Structure

    Public MustInherit Class Curve2d
        ''' <summary>Returns NumSample points spread evenly along the curve, both ends included.</summary>
        Public MustOverride Function GetSamplePoints(ByVal NumSample As Integer) As Point2d()
    End Class

    Public Class LineSegment2d
        Inherits Curve2d
        Public ReadOnly StartPoint As Point2d
        Public ReadOnly EndPoint As Point2d
        Public Sub New(ByVal StartPoint As Point2d, ByVal EndPoint As Point2d)
            Me.StartPoint = StartPoint : Me.EndPoint = EndPoint
        End Sub
        Public Overrides Function GetSamplePoints(ByVal NumSample As Integer) As Point2d()
            Dim points(NumSample - 1) As Point2d
            For i As Integer = 0 To NumSample - 1
                Dim t As Double = i / Math.Max(NumSample - 1, 1)
                points(i) = New Point2d(StartPoint.X + (EndPoint.X - StartPoint.X) * t, StartPoint.Y + (EndPoint.Y - StartPoint.Y) * t)
            Next
            Return points
        End Function
    End Class

End Namespace
