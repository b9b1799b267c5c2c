''' <summary>
''' Mutable holder for one integer y and two integers x1 and x2; neither the constructor nor the
''' setters check that x1 is at most x2, so callers needing that order must keep it themselves.
''' </summary>
Public Class clsRange
    Protected _y As Integer
    Protected _x1 As Integer
    Protected _x2 As Integer
    Public Sub New(ByVal y As Integer, ByVal x1 As Integer, ByVal x2 As Integer)
        _y = y
        _x1 = x1
        _x2 = x2
    End Sub
    Public Property y() As Integer
        Get
            Return _y
        End Get
        Set(ByVal Value As Integer)
            _y = Value
        End Set
    End Property

    Public Property x1() As Integer
        Get
            ' Assigning to the property name sets the getter's result, so this behaves the same as
            ' the Return used by the other getters.
            x1 = _x1
        End Get
        Set(ByVal Value As Integer)
            _x1 = Value
        End Set
    End Property

    Public Property x2() As Integer
        Get
            Return _x2
        End Get
        Set(ByVal Value As Integer)
            _x2 = Value
        End Set
    End Property
End Class
''' <summary>
''' Mutable holder for two Double coordinate pairs, (x1, y1) and (x2, y2), stored exactly as given
''' with no ordering or range check.
''' </summary>
Public Class clsSegment
    Protected _x1 As Double
    Protected _y1 As Double
    Protected _x2 As Double
    Protected _y2 As Double

    Public Sub New(ByVal xCoor1 As Double, ByVal yCoor1 As Double, ByVal xCoor2 As Double, ByVal yCoor2 As Double)
        _x1 = xCoor1
        _y1 = yCoor1
        _x2 = xCoor2
        _y2 = yCoor2
    End Sub
    Public Property x1() As Double
        Get
            Return _x1
        End Get
        Set(ByVal Value As Double)
            _x1 = Value
        End Set
    End Property

    Public Property y1() As Double
        Get
            ' Same return-by-name form as in clsRange.x1; the getter yields _y1 unchanged.
            y1 = _y1
        End Get
        Set(ByVal Value As Double)
            _y1 = Value
        End Set
    End Property

    Public Property x2() As Double
        Get
            Return _x2
        End Get
        Set(ByVal Value As Double)
            _x2 = Value
        End Set
    End Property

    Public Property y2() As Double
        Get
            Return _y2
        End Get
        Set(ByVal Value As Double)
            _y2 = Value
        End Set
    End Property

End Class
