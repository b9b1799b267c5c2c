''' <summary>
''' Checks the turn, determinant-sign and arc routines of Algorithms against worked cases.
''' orientation must give 1, -1 or 0 for a left, right or collinear third point, and 0 when a point
''' is Nothing. detSign must give the exact sign of x1·y2 − y1·x2. addArcPoints runs through
''' quarterCircle, which appends to a fresh list so the returned count and the list size can be
''' compared.
''' </summary>
Public Class AlgorithmsTests

    <Theory>
    <InlineData(4, 3, 1)>
    <InlineData(4, -3, -1)>
    <InlineData(8, 0, 0)>
    Public Sub orientation_givesTheTurnOfThreePoints(qx As Double, qy As Double, expected As Integer)
        Assert.Equal(expected, Algorithms.orientation(New clsTopPnt(0, 0, PointType.Vertex), New clsTopPnt(4, 0, PointType.Vertex), New clsTopPnt(qx, qy, PointType.Vertex)))
    End Sub

    <Fact>
    Public Sub orientation_givesZeroForANothingPoint()
        Assert.Equal(0, Algorithms.orientation(New clsTopPnt(0, 0, PointType.Vertex), Nothing, New clsTopPnt(4, 3, PointType.Vertex)))
    End Sub

    <Fact>
    Public Sub detSign_isExactWhereDoubleProductsRound()
        Dim x1 As Double = 4503599627370495
        Dim y1 = x1 - 1, x2 = x1 - 1, y2 = x1 - 2
        ' For x1 = 2^52 − 1 the exact value is −1, but the products round and the double
        ' difference is 0, so the next assertion needs exact arithmetic.
        Assert.Equal(0, x1 * y2 - y1 * x2)
        Assert.Equal(-1, Algorithms.detSign(x1, y1, x2, y2))
    End Sub

    ''' <summary>
    ''' The determinants are −6, 11, 1, −1 and 0 in turn.
    ''' </summary>
    <Theory>
    <InlineData(0, 2, 3, 5, -1)>
    <InlineData(2, 1, -3, 4, 1)>
    <InlineData(3, 5, 4, 7, 1)>
    <InlineData(-5, -7, -3, -4, -1)>
    <InlineData(2, 4, 3, 6, 0)>
    Public Sub detSign_givesTheSignOnEachBranch(x1 As Double, y1 As Double, x2 As Double, y2 As Double, expected As Integer)
        Assert.Equal(expected, Algorithms.detSign(x1, y1, x2, y2))
    End Sub

    Private Shared Function quarterCircle(centreType As PointType, counterClockwise As Boolean, ByRef added As Integer) As List(Of clsTopPnt)
        Dim ring As New List(Of clsTopPnt)
        added = Algorithms.addArcPoints(ring, New clsTopPnt(0, 0, centreType), New clsTopPnt(10, 0, PointType.Vertex), New clsTopPnt(0, 10, PointType.Vertex), counterClockwise)
        Return ring
    End Function

    <Fact>
    Public Sub addArcPoints_densifiesAQuarterCircleCounterClockwise()
        Dim added As Integer
        Dim ring = quarterCircle(PointType.ArcCenter, True, added)
        Assert.Equal(76, added)
        Assert.Equal(76, ring.Count)
        ' Every point must lie at radius 10, and the first one 0.02 rad past the start angle 0.
        Assert.All(ring, Sub(p) Assert.Equal(10, Math.Sqrt(p.x * p.x + p.y * p.y), 9))
        Assert.Equal(0.02, Math.Atan2(ring(0).y, ring(0).x), 9)
    End Sub

    ''' <summary>
    ''' ArcControl gives 233 points instead of 76 and starts on the far side of (10,0), while
    ''' clockwise runs start beside the end point's angle π/2.
    ''' </summary>
    <Theory>
    <InlineData(PointType.ArcCenter, False, 76, Math.PI / 2 - 0.02)>
    <InlineData(PointType.ArcControl, True, 233, -0.02)>
    <InlineData(PointType.ArcControl, False, 233, Math.PI / 2 + 0.02)>
    Public Sub addArcPoints_followsTheCentreTypeAndDirection(centreType As PointType, counterClockwise As Boolean, expected As Integer, firstAngle As Double)
        Dim added As Integer
        Dim ring = quarterCircle(centreType, counterClockwise, added)
        Assert.Equal(expected, added)
        Assert.Equal(expected, ring.Count)
        Assert.Equal(firstAngle, Math.Atan2(ring(0).y, ring(0).x), 9)
    End Sub

    <Fact>
    Public Sub addArcPoints_addsNothingWithoutAnArcCentre()
        ' Starts at -1 so the check proves that 0 was written.
        Dim added As Integer = -1
        Assert.Empty(quarterCircle(PointType.Vertex, True, added))
        Assert.Equal(0, added)
        Dim ring As New List(Of clsTopPnt)
        Assert.Equal(0, Algorithms.addArcPoints(ring, Nothing, New clsTopPnt(10, 0, PointType.Vertex), New clsTopPnt(0, 10, PointType.Vertex), True))
        Assert.Empty(ring)
    End Sub

End Class
