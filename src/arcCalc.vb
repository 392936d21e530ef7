Public Class arcCalc

    ''' <summary>
    ''' The circle through three points. The angles sa and ea are in radians, chosen so that the
    ''' arc drawn counterclockwise from sa to ea runs from one end point through the middle point
    ''' to the other, whichever way the points turn.
    ''' </summary>
    Public Function cir_3point(ByVal x1 As Double, ByVal y1 As Double, ByVal x2 As Double, ByVal y2 As Double, ByVal x3 As Double, ByVal y3 As Double) As arcData
        Dim arc As arcData
        Dim bx As Double = x2 - x1
        Dim by As Double = y2 - y1
        Dim qx As Double = x3 - x1
        Dim qy As Double = y3 - y1
        ' Twice the signed area of the triangle: positive when the points turn counterclockwise.
        Dim d As Double = 2 * (bx * qy - by * qx)
        Dim b2 As Double = bx * bx + by * by
        Dim q2 As Double = qx * qx + qy * qy
        arc.cx = x1 + (qy * b2 - by * q2) / d
        arc.cy = y1 + (bx * q2 - qx * b2) / d
        arc.ra = Math.Sqrt((x1 - arc.cx) ^ 2 + (y1 - arc.cy) ^ 2)
        If d > 0 Then
            arc.sa = getvecAngle(arc.cx, arc.cy, x1, y1)
            arc.ea = getvecAngle(arc.cx, arc.cy, x3, y3)
        Else
            arc.sa = getvecAngle(arc.cx, arc.cy, x3, y3)
            arc.ea = getvecAngle(arc.cx, arc.cy, x1, y1)
        End If
        Return arc
    End Function

    ''' <summary>
    ''' The angle of the vector from (cx, cy) to (x, y), counterclockwise from +X, in radians from
    ''' 0 up to 2π.
    ''' </summary>
    Public Function getvecAngle(ByVal cx As Double, ByVal cy As Double, ByVal x As Double, ByVal y As Double) As Double
        Dim ang As Double = Math.Atan2(y - cy, x - cx)
        If ang < 0 Then ang += 2 * Math.PI
        Return ang
    End Function

End Class
