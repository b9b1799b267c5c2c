' Classifies how three points turn and turns arcs into vertex lists for point rings. orientation
' builds the two edge vectors p1→p2 and p2→q and passes them to detSign. detSign returns the sign
' of x1*y2 − y1*x2 without forming either product: it uses row swaps, negations and repeated row
' reductions, and tracks each sign flip in s. addArcPoints works on its own. It samples points on
' the circle through startPnt around cenPnt and appends them to the caller's list.
Option Strict Off
Option Explicit On

Public Module Algorithms
    '=========================================================================================
    ' determine orientation of three points
    Public Function orientation(ByRef p1 As clsTopPnt, ByRef p2 As clsTopPnt, ByRef q As clsTopPnt) As Integer
        ' Returns 1 for a left (counterclockwise) turn at p2, −1 for a right turn and 0 when the
        ' points are collinear; if an exception is caught the function falls back to its default
        ' result of 0.
        Try
            Dim dx1 As Double
            Dim dy1 As Double
            dx1 = p2.x - p1.x
            dy1 = p2.y - p1.y
            Dim dx2 As Double
            Dim dy2 As Double
            dx2 = q.x - p2.x
            dy2 = q.y - p2.y

            ' Example: p1=(0,0), p2=(1,0), q=(1,1) gives vectors (1,0) and (0,1), so detSign
            ' returns 1.
            orientation = detSign(dx1, dy1, dx2, dy2)
        Catch ex As Exception

        End Try

    End Function
    '=========================================================================================
    ' determine sign of 2x2 determinant =|x1 y1|
    '                                    |x2 y2| 
    Public Function detSign(ByVal x1#, ByVal y1#, ByVal x2#, ByVal y2#) As Integer
        ' s holds the sign the result gets once the rows are normalised; each row swap or single
        ' negation flips it.
        Dim s%
        Dim q#

        s = 1    ' initialize sign of the determinant 

        Dim tmp#
        ' If x1 or y2 is zero, the x1*y2 term vanishes, so the result is just the sign of −y1*x2.
        If x1 = 0 Or y2 = 0 Then
            If y1 = 0 Or x2 = 0 Then
                detSign = 0
                Exit Function
            ElseIf y1 > 0 Then
                If x2 > 0 Then
                    detSign = -s
                Else
                    detSign = s
                End If
            ElseIf x2 > 0 Then
                detSign = s
            Else
                detSign = -s
            End If
            Exit Function
        ElseIf y1 = 0 Or x2 = 0 Then
            If y2 > 0 Then
                If x1 > 0 Then
                    detSign = s
                Else
                    detSign = -s
                End If
            ElseIf x1 > 0 Then
                detSign = -s
            Else
                detSign = s
            End If
            Exit Function
        ElseIf 0 < y1 Then
            ' Every branch from here leaves 0 < y1 <= y2, and s is adjusted for each swap or
            ' negation used.
            If 0 < y2 Then
                If y1 <= y2 Then
                Else
                    s = -s
                    ' Swapping the two rows negates the determinant, hence the flip of s.
                    tmp = x1
                    x1 = x2
                    x2 = tmp
                    tmp = y1
                    y1 = y2
                    y2 = tmp
                End If
            ElseIf y1 <= -y2 Then
                s = -s
                x2 = -x2
                y2 = -y2
            Else
                ' Row 1 becomes the negated row 2 and row 2 becomes row 1; the swap and the
                ' negation cancel, so s stays.
                tmp = x1
                x1 = -x2
                x2 = tmp
                tmp = y1
                y1 = -y2
                y2 = tmp
            End If
        ElseIf 0 < y2 Then
            If -y1 <= y2 Then
                s = -s
                x1 = -x1
                y1 = -y1
            Else
                tmp = -x1
                x1 = x2
                x2 = tmp
                tmp = -y1
                y1 = y2
                y2 = tmp
            End If
        ElseIf y1 >= y2 Then
            ' Negating both rows leaves the determinant's sign unchanged.
            x1 = -x1
            y1 = -y1
            x2 = -x2
            y2 = -y2
        Else
            s = -s
            tmp = -x1
            x1 = -x2
            x2 = tmp
            tmp = -y1
            y1 = -y2
            y2 = tmp
        End If

        ' With 0 < y1 <= y2 the sign is plain unless 0 < x1 <= x2; e.g. x1 > x2 > 0 gives x1*y2 >
        ' x2*y1, so the result is positive.
        If 0 < x1 Then
            If 0 < x2 Then
                If x1 <= x2 Then
                    GoTo ReduceRows
                Else
                    detSign = s
                    Exit Function
                End If
            Else
                detSign = s
                Exit Function
            End If
        Else
            If 0 < x2 Then
                detSign = -s
                Exit Function
            End If
            ' Both x values are negative; if |x1| <= |x2|, the x column is negated (flipping s) so
            ' that the reduction sees 0 < x1 <= x2.
            If x1 >= x2 Then
                s = -s
                x1 = -x1
                x2 = -x2
                GoTo ReduceRows
            End If
            detSign = -s
            Exit Function
        End If

ReduceRows:
        ' Subtracting q times row 1 from row 2 keeps the determinant and leaves 0 <= x2 < x1.
        ' Example: (2,1),(3,4) gives q=1, so row 2 becomes (1,3); y2 > y1, so the result is s = 1,
        ' matching 8−3 = 5.
        q = Math.Floor(x2 / x1)
        x2 = x2 - q * x1
        y2 = y2 - q * y1
        ' With x1 > 0, x2 >= 0 and y1 > 0, a negative y2 makes both terms push the determinant
        ' below zero.
        If y2 < 0 Then
            detSign = -s
            Exit Function
        End If

        If y2 > y1 Then
            detSign = s
            Exit Function
        End If
        ' Comparing each coordinate with twice the other row settles most cases; otherwise row 2
        ' becomes row 1 − row 2, which negates the determinant and keeps the values small.
        If x1 > x2 + x2 Then
            If y1 < y2 + y2 Then
                detSign = s
                Exit Function
            End If
        ElseIf y1 > y2 + y2 Then
            detSign = -s
            Exit Function
        Else
            x2 = x1 - x2
            y2 = y1 - y2
            s = -s
        End If
        ' A zero coordinate in row 2 gives the sign directly, since one product term is gone.
        If y2 = 0 Then
            If x2 = 0 Then
                detSign = 0
            Else
                detSign = -s
            End If
            Exit Function
        End If
        If x2 = 0 Then
            detSign = s

            Exit Function
        End If
        ' This is the mirror step: row 1 is reduced by row 2 with the roles and the signs
        ' exchanged.
        q = Math.Floor(x1 / x2)
        x1 = x1 - q * x2
        y1 = y1 - q * y2
        If y1 < 0 Then
            detSign = s
            Exit Function
        End If

        If y1 > y2 Then
            detSign = -s
            Exit Function
        End If
        If x2 > x1 + x1 Then

            If y2 < y1 + y1 Then
                detSign = -s
                Exit Function
            End If
        ElseIf y2 > y1 + y1 Then
            detSign = s
            Exit Function
        Else
            x1 = x2 - x1
            y1 = y2 - y1
            s = -s
        End If
        If y1 = 0 Then
            If x1 = 0 Then
                detSign = 0
            Else
                detSign = s
            End If
            Exit Function
        End If
        If x1 = 0 Then
            detSign = -s
            Exit Function
        End If
        ' Each pass shrinks the x values, much like Euclid's algorithm, until one of the exits
        ' above applies.
        GoTo ReduceRows


    End Function

    Public Function addArcPoints(ByRef ringPointList As List(Of clsTopPnt), _
                                    ByRef cenPnt As clsTopPnt, _
                                    ByRef startPnt As clsTopPnt, _
                                    ByRef endPnt As clsTopPnt, _
                                    ByVal bEdgeDirection As Boolean _
                                    ) As Integer

        ' Returns how many points were appended; start and end points are never added, and a pType
        ' that is neither ArcCenter nor ArcControl adds nothing.
        Dim totPnts As Integer = 0
        Dim dX As Double, dY As Double, dr As Double
        Try

            ' The radius is the distance from the centre to startPnt; endPnt is used only for its
            ' angle.
            dX = cenPnt.x - startPnt.x
            dY = cenPnt.y - startPnt.y
            dr = Math.Sqrt(dX * dX + dY * dY)

            If bEdgeDirection Then ' True: Counter Clockwise
                ' ArcCenter sweeps counterclockwise from the start angle, and ArcControl sweeps
                ' clockwise.
                If (cenPnt.pType = PointType.ArcCenter) Then
                    Dim sa As Double
                    sa = Math.Atan2(startPnt.y - cenPnt.y, startPnt.x - cenPnt.x)
                    Dim ea As Double
                    ea = Math.Atan2(endPnt.y - cenPnt.y, endPnt.x - cenPnt.x)

                    ' Adding 2π keeps the sweep in (0, 2π], so equal angles give a full circle.
                    If ea <= sa Then
                        ea += 2 * Math.PI
                    End If

                    ' The step is 0.02 rad. Example: a sweep from 0 to π/2 gives incr =
                    ' floor(78.54) = 78 and 76 points, the last one 0.04 rad or more before the
                    ' end angle.
                    Dim incr As Integer = Math.Floor((ea - sa) / 0.02)

                    ' When incr <= 2, meaning a sweep under 0.06 rad, the loop runs no times.
                    For i As Integer = 1 To incr - 2
                        Dim ang As Double = sa + i * 0.02
                        Dim X As Double = cenPnt.x + dr * Math.Cos(ang)
                        Dim Y As Double = cenPnt.y + dr * Math.Sin(ang)
                        ringPointList.Add(New clsTopPnt(X, Y, PointType.Vertex))
                        totPnts += 1
                    Next

                ElseIf (cenPnt.pType = PointType.ArcControl) Then

                    Dim sa As Double
                    sa = Math.Atan2(startPnt.y - cenPnt.y, startPnt.x - cenPnt.x)
                    Dim ea As Double
                    ea = Math.Atan2(endPnt.y - cenPnt.y, endPnt.x - cenPnt.x)

                    ' Adding 2π to sa gives a positive clockwise sweep sa − ea.
                    If sa <= ea Then
                        sa += 2 * Math.PI
                    End If

                    Dim incr As Integer = Math.Floor((sa - ea) / 0.02)

                    For i As Integer = 1 To incr - 2
                        Dim ang As Double = sa - i * 0.02
                        Dim X As Double = cenPnt.x + dr * Math.Cos(ang)
                        Dim Y As Double = cenPnt.y + dr * Math.Sin(ang)
                        ringPointList.Add(New clsTopPnt(X, Y, PointType.Vertex))
                        totPnts += 1
                    Next

                End If

            Else
                ' With bEdgeDirection False the same arcs are sampled, but the points are listed
                ' from the end angle back toward the start.
                If (cenPnt.pType = PointType.ArcCenter) Then
                    Dim sa As Double
                    sa = Math.Atan2(startPnt.y - cenPnt.y, startPnt.x - cenPnt.x)
                    Dim ea As Double
                    ea = Math.Atan2(endPnt.y - cenPnt.y, endPnt.x - cenPnt.x)

                    If ea <= sa Then
                        ea += 2 * Math.PI
                    End If

                    Dim incr As Integer = Math.Floor((ea - sa) / 0.02)

                    For i As Integer = 1 To incr - 2
                        ' Walks clockwise from the end angle, reversing the ArcCenter order used
                        ' above.
                        Dim ang As Double = ea - i * 0.02
                        Dim X As Double = cenPnt.x + dr * Math.Cos(ang)
                        Dim Y As Double = cenPnt.y + dr * Math.Sin(ang)
                        ringPointList.Add(New clsTopPnt(X, Y, PointType.Vertex))
                        totPnts += 1
                    Next

                ElseIf (cenPnt.pType = PointType.ArcControl) Then
                    Dim sa As Double
                    sa = Math.Atan2(startPnt.y - cenPnt.y, startPnt.x - cenPnt.x)
                    Dim ea As Double
                    ea = Math.Atan2(endPnt.y - cenPnt.y, endPnt.x - cenPnt.x)

                    If sa <= ea Then
                        sa += 2 * Math.PI
                    End If

                    Dim incr As Integer = Math.Floor((sa - ea) / 0.02)

                    For i As Integer = 1 To incr - 2
                        ' Walks counterclockwise from the end angle, reversing the ArcControl
                        ' order used above.
                        Dim ang As Double = ea + i * 0.02
                        Dim X As Double = cenPnt.x + dr * Math.Cos(ang)
                        Dim Y As Double = cenPnt.y + dr * Math.Sin(ang)
                        ringPointList.Add(New clsTopPnt(X, Y, PointType.Vertex))
                        totPnts += 1
                    Next

                End If
            End If
            addArcPoints = totPnts
        Catch ex As Exception
            ' Any points added before the exception stay in ringPointList even though 0 is
            ' returned.
            addArcPoints = 0
        End Try
    End Function

End Module
