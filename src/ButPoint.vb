' Holds a name, a point geometry and a numeric position together, with each property reading and
' writing one protected field directly.
Imports System.Drawing
Imports ESRI.ArcGIS.ADF.CATIDs
Imports ESRI.ArcGIS.ADF
Imports ESRI.ArcGIS.Framework
Imports ESRI.ArcGIS.ArcMapUI
Imports ESRI.ArcGIS.Carto
Imports ESRI.ArcGIS.Geodatabase
Imports ESRI.ArcGIS.Geometry
Imports ESRI.ArcGIS.Editor
Imports ESRI.ArcGIS.esriSystem


Public Class ButPoint
    ' Defines ButPoint.

    Protected _name As String
    ''' <summary>
    ''' The constructor and setter store the reference they are given, not a copy, so later changes
    ''' to that IPoint object show here too.
    ''' </summary>
    Protected _point As IPoint
    ''' <summary>
    ''' No range is enforced, so any Double, including negative or NaN, is kept as given.
    ''' </summary>
    Protected _pos As Double

    ''' <summary>
    ''' Leaves name and point as Nothing and pos as 0 until the properties are set.
    ''' </summary>
    Public Sub New()
        ' Constructor
    End Sub

    Public Sub New(ByVal name As String, ByVal point As IPoint, ByVal pos As Double)
        ' Constructor
        _name = name
        _point = point
        _pos = pos
    End Sub

    Public Property name() As String
        Get
            name = _name
        End Get
        Set(ByVal Value As String)
            _name = Value
        End Set
    End Property

    Public Property point() As IPoint
        Get
            point = _point
        End Get
        Set(ByVal Value As IPoint)
            _point = Value
        End Set
    End Property


    Public Property pos() As Double
        Get
            pos = _pos
        End Get
        Set(ByVal Value As Double)
            _pos = Value
        End Set
    End Property

End Class
