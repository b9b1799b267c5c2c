' Stand-in for ArcGIS's geometry library (ESRI.ArcGIS.Geometry), which is the host program's and
' can't be had here: only the point that ButPoint holds, with its X and Y.

Public Interface IPoint
    Property X() As Double
    Property Y() As Double
End Interface

Public Class Point
    Implements IPoint

    Public Property X() As Double Implements IPoint.X
    Public Property Y() As Double Implements IPoint.Y
End Class
