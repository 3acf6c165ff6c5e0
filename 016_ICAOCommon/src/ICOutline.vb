' Holds an outline as a growing array of ICCurve objects, plus a start point, a closed flag, a
' construction value and an untyped path component object. AddLineTo and AddEllipse both go
' through AddCurve, which appends a new curve and hands it back for the caller to fill in.
' GetCurve reads curves back using the same 1-based index.
Imports System.Runtime.InteropServices
<Guid("0525FD04-9B97-3C0E-B505-48A814EC9AE4"), ProgId("ICAOCommon.ICOutline")> _
Public Class ICOutline
#Region "| Private data members: |"

  ''' <summary>
  ''' Curves sit in slots 1 through lngNumberOfCurves; slot 0 is never filled because AddCurve
  ''' raises the count before storing.
  ''' </summary>
  Private cCurves() As ICCurve
  Private dblStartX As Double, dblStartY As Double
  ''' <summary>
  ''' Also the highest used index into cCurves.
  ''' </summary>
  Private lngNumberOfCurves As Integer
  Private lngConstruction As Integer
  Private bClosed As Boolean
  Private m_pPathSC As Object = Nothing

#End Region

#Region "| Public properties: |"
  Public Property PathComponent() As Object
    Get
      Return Me.m_pPathSC
    End Get
    Set(ByVal value As Object)
      Me.m_pPathSC = value
    End Set
  End Property
  Public Property StartPointX() As Double
    Set(ByVal Value As Double)
      dblStartX = Value
    End Set
    Get
      StartPointX = dblStartX
    End Get
  End Property

  Public Property StartPointY() As Double
    Set(ByVal Value As Double)
      dblStartY = Value
    End Set
    Get
      StartPointY = dblStartY
    End Get
  End Property

  Public Property Construction() As Integer
    Set(ByVal Value As Integer)
      lngConstruction = Value
    End Set
    Get
      Construction = lngConstruction
    End Get
  End Property

  Public Property Closed() As Boolean
    Set(ByVal Value As Boolean)
      bClosed = Value
    End Set
    Get
      Closed = bClosed
    End Get
  End Property

  Public ReadOnly Property NumberOfCurves() As Integer
    Get
      Return lngNumberOfCurves
    End Get
  End Property

#End Region

#Region "| Public methods: |"

  Public Function AddLineTo(ByVal X As Double, ByVal Y As Double) As ICCurve
    Dim iCurve As ICCurve

    iCurve = Me.AddCurve(1)
    ' Writing to the returned curve changes the one already stored in the outline.
    iCurve.X = X : iCurve.Y = Y

    AddLineTo = iCurve
  End Function

  Public Function AddEllipse(ByVal CenterX As Double, ByVal CenterY As Double, _
      ByVal Radius As Double, Optional ByVal XPtOnEllipse As Double = 0, _
      Optional ByVal YPtOnEllipse As Double = 0) As ICCurve
    Dim iCurve As ICCurve

    iCurve = Me.AddCurve(4)
    iCurve.X = CenterX : iCurve.Y = CenterY
    ' If both optional point values are left at zero, MinorHeight becomes -1 and the point is
    ' (Radius, 0); for example, AddEllipse(5, 5, 2) stores the point (2, 0).
    If XPtOnEllipse = 0 And YPtOnEllipse = 0 Then
      iCurve.MinorHeight = -1.0# : iCurve.XPtOnCurve = Radius : iCurve.YPtOnCurve = 0
    Else
      iCurve.MinorHeight = Radius : iCurve.XPtOnCurve = XPtOnEllipse
      iCurve.YPtOnCurve = YPtOnEllipse
    End If

    AddEllipse = iCurve
  End Function

  Public Function AddCurve(Optional ByVal lngType As Integer = 0) As ICCurve
    Dim iCurve As ICCurve

    iCurve = New ICCurve

    Me.lngNumberOfCurves += 1
    ' The first call raises the count to 1 and sizes the array to bounds 0..1; Preserve keeps the
    ' earlier curves.
    ReDim Preserve Me.cCurves(Me.lngNumberOfCurves)
    ' A type of 0 leaves the CurveType that the new ICCurve starts with.
    If lngType <> 0 Then iCurve.CurveType = lngType
    Me.cCurves(Me.lngNumberOfCurves) = iCurve
    AddCurve = Me.cCurves(Me.lngNumberOfCurves)
  End Function

  Public Function GetCurve(ByVal lngIndex As Integer) As ICCurve
    ' Valid indexes run from 1 to NumberOfCurves; a larger index returns Nothing.
    If lngIndex <= Me.lngNumberOfCurves Then
      GetCurve = Me.cCurves(lngIndex)
    Else
      GetCurve = Nothing
    End If
  End Function

#End Region

End Class
