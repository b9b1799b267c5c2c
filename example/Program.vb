' A caller of the library: runs each of its jobs once and prints what they give.
Module Program
    Sub Main()
        ' Both points lie on the x axis, so the sign of the third point's y decides each turn
        ' below.
        Dim p1 As New clsTopPnt(0, 0, PointType.Vertex), p2 As New clsTopPnt(4, 0, PointType.Vertex)
        Console.WriteLine("orientation, left turn: " & Algorithms.orientation(p1, p2, New clsTopPnt(4, 3, PointType.Vertex)))
        Console.WriteLine("orientation, right turn: " & Algorithms.orientation(p1, p2, New clsTopPnt(4, -3, PointType.Vertex)))
        Console.WriteLine("orientation, collinear: " & Algorithms.orientation(p1, p2, New clsTopPnt(8, 0, PointType.Vertex)))

        ' This is 2^52 − 1. The exact determinant x1·(x1−2) − (x1−1)² is −1, but the double
        ' products round, so plain subtraction gives 0.
        Dim x1 As Double = 4503599627370495
        Console.WriteLine("detSign of large integers: " & Algorithms.detSign(x1, x1 - 1, x1 - 1, x1 - 2))

        Dim ring As New List(Of clsTopPnt)
        ' Centre (0,0) with ends (10,0) and (0,10) makes a radius-10 quarter circle, and the call
        ' returns how many points it appended.
        Dim added = Algorithms.addArcPoints(ring, New clsTopPnt(0, 0, PointType.ArcCenter), New clsTopPnt(10, 0, PointType.Vertex), New clsTopPnt(0, 10, PointType.Vertex), True)
        ' ring began empty, so added − 1 indexes the last appended point.
        Console.WriteLine($"addArcPoints, quarter circle: {added} points, first ({ring(0).x:F4}, {ring(0).y:F4}), last ({ring(added - 1).x:F4}, {ring(added - 1).y:F4})")

        Dim pt As New ESRI.ArcGIS.Geometry.Point() With {.X = 1, .Y = 2}
        Dim but As New ButPoint("B1", pt, 12.5)
        Console.WriteLine($"ButPoint: {but.name}, X {but.point.X}, pos {but.pos}")
        ' Moves the caller's point after construction, and the next print shows whether but.point
        ' follows it.
        pt.X = 7
        Console.WriteLine($"ButPoint after the caller moves its point: {but.name}, X {but.point.X}, pos {but.pos}")

        Dim range As New clsRange(3, 10, 20)
        Console.WriteLine($"clsRange: y {range.y}, x1 {range.x1}, x2 {range.x2}")
        Dim segment As New clsSegment(0, 0, 3, 4)
        Console.WriteLine($"clsSegment: ({segment.x1}, {segment.y1}) to ({segment.x2}, {segment.y2})")
    End Sub
End Module
