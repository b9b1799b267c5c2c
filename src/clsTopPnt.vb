''' <summary>
''' The kind of a topology point: a plain vertex, or the centre or control point of an arc.
''' </summary>
Public Enum PointType
    Vertex = 0
    ArcCenter
    ArcControl
End Enum

''' <summary>
''' A topology point at (x, y) of kind pType.
''' </summary>
Public Class clsTopPnt
    Protected _x As Double
    Protected _y As Double
    Protected _pType As PointType

    Public Sub New(ByVal x As Double, ByVal y As Double, ByVal pType As PointType)
        _x = x
        _y = y
        _pType = pType
    End Sub

    Public Property x() As Double
        Get
            Return _x
        End Get
        Set(ByVal Value As Double)
            _x = Value
        End Set
    End Property

    Public Property y() As Double
        Get
            Return _y
        End Get
        Set(ByVal Value As Double)
            _y = Value
        End Set
    End Property

    Public Property pType() As PointType
        Get
            Return _pType
        End Get
        Set(ByVal Value As PointType)
            _pType = Value
        End Set
    End Property
End Class
