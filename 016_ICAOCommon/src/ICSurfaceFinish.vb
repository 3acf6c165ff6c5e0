' Holds a set of surface-finish values for a late-bound shape object and copies them into that
' shape's surface-finish component. Setting Shape locates or creates the component and keeps it,
' and UpdateColor then writes all twelve fields into it in one pass. The constructor, the three
' Assign methods and GetFinishFromShape only fill the private fields. AssignDefaults,
' AssignPreviewDefaults and a recognised AssignCustomFinish also call UpdateColor, so Shape must
' already be set before any of them runs. Property setters store values only, and a change reaches
' the shape only when UpdateColor is called afterwards.
Imports System.Runtime.InteropServices
Imports System.Windows.Forms


<ProgId("ICAOCommon.ICSurfaceFinish"), _
Guid("43C69521-55A7-38FB-A4FE-0BA4AF78FB3E")> _
Public Class ICSurfaceFinish
    ''' <summary>
    ''' Preset numbers start at 1, so Aluminum through Nylon are 1 to 6, and each lpSurfaceFinish_
    ''' name is an alias with the same value.
    ''' </summary>
    Public Enum ICSurfaceFinishes
        Aluminum = 1
        Brass
        Bronze
        Copper
        Gold
        Nylon
        lpSurfaceFinish_Aluminum = Aluminum
        lpSurfaceFinish_Brass = Brass
        lpSurfaceFinish_Bronze = Bronze
        lpSurfaceFinish_Copper = Copper
        lpSurfaceFinish_Gold = Gold
        ''' <summary>
        ''' The Rubber alias has Nylon's value 6, so passing it to AssignCustomFinish selects the
        ''' Nylon preset.
        ''' </summary>
        lpSurfaceFinish_Rubber = Nylon
    End Enum

    ''' <summary>
    ''' These fields hold the working copy of the finish. Colours are packed RGB integers, so
    ''' RGB(192, 192, 192) is 192 + 192*256 + 192*65536 = 12632256.
    ''' </summary>
    Private dblAmbientIntensity As Double
    Private dblEdgeTransparency As Double
    Private bEdgeTransparencyOn As Boolean

    Private dblEmissionIntensity As Double
    Private lngHightlightsColor As Integer
    Private dblHighlightsIntensity As Double
    Private dblHightlightsShininess As Double
    Private dblIndexOfRefraction As Double
    Private bMetallic As Boolean
    Private lngSurfaceColor As Integer
    Private dblSurfaceColorIntensity As Double
    Private dblTransparency As Double

    ''' <summary>
    ''' Set only by the Shape setter. GetFinishFromShape's parameter has the same name and does not
    ''' change this field.
    ''' </summary>
    Private objShape As Object
    ''' <summary>
    ''' UpdateColor writes into this component object. It stays Nothing until Shape is assigned, and
    ''' every UpdateColor call needs it.
    ''' </summary>
    Private objShapeSurfaceFinish As Object


    ''' <summary>
    ''' Sets the same values as the constructor and then pushes them to the current shape.
    ''' </summary>
    Public Sub AssignDefaults()
        'Set default values
        dblAmbientIntensity = 100
        dblEdgeTransparency = 0
        bEdgeTransparencyOn = False

        dblEmissionIntensity = 0
        lngHightlightsColor = RGB(255, 255, 255)
        dblHighlightsIntensity = 90
        dblHightlightsShininess = 150
        dblIndexOfRefraction = 1.5
        bMetallic = False
        lngSurfaceColor = RGB(192, 192, 192)
        dblSurfaceColorIntensity = 80
        dblTransparency = 0

        UpdateColor()

    End Sub


    ''' <summary>
    ''' Differs from AssignDefaults only in a white surface colour and Transparency of 50 instead of
    ''' 0.
    ''' </summary>
    Public Sub AssignPreviewDefaults()
        'Set default values
        dblAmbientIntensity = 100
        dblEdgeTransparency = 0
        bEdgeTransparencyOn = False

        dblEmissionIntensity = 0
        lngHightlightsColor = RGB(255, 255, 255)
        dblHighlightsIntensity = 90
        dblHightlightsShininess = 150
        dblIndexOfRefraction = 1.5
        bMetallic = False
        lngSurfaceColor = RGB(255, 255, 255)
        dblSurfaceColorIntensity = 80
        dblTransparency = 50

        UpdateColor()
    End Sub


    ''' <summary>
    ''' Takes an Integer so callers can pass either enum names or raw numbers. A value outside 1 to
    ''' 6, such as 0 or 7, matches no case and leaves every field unchanged.
    ''' </summary>
    Public Sub AssignCustomFinish(ByVal intFinish As Integer)
        Dim blnValidFinish As Boolean

        blnValidFinish = False
        Select Case intFinish
            Case ICSurfaceFinishes.Aluminum
                blnValidFinish = True

                dblAmbientIntensity = 100
                dblEdgeTransparency = 0
                bEdgeTransparencyOn = False

                dblEmissionIntensity = 0
                lngHightlightsColor = RGB(255, 255, 255)
                dblHighlightsIntensity = 30
                dblHightlightsShininess = 150
                dblIndexOfRefraction = 1.5
                bMetallic = True
                lngSurfaceColor = RGB(255, 255, 255)
                dblSurfaceColorIntensity = 30
                dblTransparency = 0

            Case ICSurfaceFinishes.Brass
                blnValidFinish = True

                dblAmbientIntensity = 100
                dblEdgeTransparency = 0
                bEdgeTransparencyOn = False

                dblEmissionIntensity = 0
                lngHightlightsColor = RGB(255, 255, 255)
                dblHighlightsIntensity = 90
                dblHightlightsShininess = 150
                dblIndexOfRefraction = 1.5
                bMetallic = True
                lngSurfaceColor = RGB(255, 154, 43)
                dblSurfaceColorIntensity = 80
                dblTransparency = 0

            Case ICSurfaceFinishes.Bronze
                blnValidFinish = True

                dblAmbientIntensity = 100
                dblEdgeTransparency = 0
                bEdgeTransparencyOn = False

                dblEmissionIntensity = 10
                lngHightlightsColor = RGB(255, 255, 255)
                dblHighlightsIntensity = 50
                dblHightlightsShininess = 150
                dblIndexOfRefraction = 1.5
                bMetallic = True
                lngSurfaceColor = RGB(206, 112, 6)
                dblSurfaceColorIntensity = 80
                dblTransparency = 0

            Case ICSurfaceFinishes.Copper
                blnValidFinish = True

                dblAmbientIntensity = 100
                dblEdgeTransparency = 0
                bEdgeTransparencyOn = False

                dblEmissionIntensity = 0
                lngHightlightsColor = RGB(255, 255, 255)
                dblHighlightsIntensity = 90
                dblHightlightsShininess = 150
                dblIndexOfRefraction = 1.5
                bMetallic = True
                lngSurfaceColor = RGB(226, 174, 18)
                dblSurfaceColorIntensity = 80
                dblTransparency = 0

            Case ICSurfaceFinishes.Gold
                blnValidFinish = True

                dblAmbientIntensity = 100
                dblEdgeTransparency = 0
                bEdgeTransparencyOn = False

                dblEmissionIntensity = 0
                lngHightlightsColor = RGB(255, 255, 255)
                dblHighlightsIntensity = 90
                dblHightlightsShininess = 150
                dblIndexOfRefraction = 1.5
                bMetallic = True
                lngSurfaceColor = RGB(255, 217, 96)
                dblSurfaceColorIntensity = 80
                dblTransparency = 0

            Case ICSurfaceFinishes.Nylon
                blnValidFinish = True

                dblAmbientIntensity = 100
                dblEdgeTransparency = 0
                bEdgeTransparencyOn = False

                dblEmissionIntensity = 0
                lngHightlightsColor = RGB(255, 255, 255)
                dblHighlightsIntensity = 100
                dblHightlightsShininess = 150
                dblIndexOfRefraction = 1.5
                bMetallic = True
                lngSurfaceColor = RGB(255, 255, 255)
                dblSurfaceColorIntensity = 80
                dblTransparency = 0
        End Select

        ' Only a recognised preset is pushed to the shape, so an unknown number changes neither
        ' the fields nor the shape.
        If blnValidFinish = True Then
            UpdateColor()
        End If
    End Sub


    ''' <summary>
    ''' Uses the same values as AssignDefaults but does not call UpdateColor, because no shape is
    ''' attached yet.
    ''' </summary>
    Public Sub New()
        'Set default values
        dblAmbientIntensity = 100
        dblEdgeTransparency = 0
        bEdgeTransparencyOn = False

        dblEmissionIntensity = 0
        lngHightlightsColor = RGB(255, 255, 255)
        dblHighlightsIntensity = 90
        dblHightlightsShininess = 150
        dblIndexOfRefraction = 1.5
        bMetallic = False
        lngSurfaceColor = RGB(192, 192, 192)
        dblSurfaceColorIntensity = 80
        dblTransparency = 0
    End Sub


    ''' <summary>
    ''' Like the other value properties below, this setter only stores the value, so call
    ''' UpdateColor to apply it.
    ''' </summary>
    Public Property AmbientIntensity() As Double
        Get
            AmbientIntensity = dblAmbientIntensity
        End Get
        Set(ByVal Value As Double)
            dblAmbientIntensity = Value
        End Set
    End Property


    Public Property EdgeTransparency() As Double
        Get
            EdgeTransparency = dblEdgeTransparency
        End Get
        Set(ByVal Value As Double)
            dblEdgeTransparency = Value
        End Set
    End Property

    Public Property EdgeTransparencyOn() As Boolean
        Get
            EdgeTransparencyOn = bEdgeTransparencyOn
        End Get
        Set(ByVal Value As Boolean)
            bEdgeTransparencyOn = Value
        End Set
    End Property

    Public Property EmissionIntensity() As Double
        Get
            EmissionIntensity = dblEmissionIntensity
        End Get
        Set(ByVal Value As Double)
            dblEmissionIntensity = Value
        End Set
    End Property

    ''' <summary>
    ''' Backed by the field that UpdateColor writes to the shape's HighlightsColor, with a plural
    ''' name on the shape side.
    ''' </summary>
    Public Property HighlightColor() As Integer
        Get
            HighlightColor = lngHightlightsColor
        End Get
        Set(ByVal Value As Integer)
            lngHightlightsColor = Value
        End Set
    End Property

    Public Property HighlightIntensity() As Double
        Get
            HighlightIntensity = dblHighlightsIntensity
        End Get
        Set(ByVal Value As Double)
            dblHighlightsIntensity = Value
        End Set
    End Property

    Public Property HighlightShininess() As Double
        Get
            HighlightShininess = dblHightlightsShininess
        End Get
        Set(ByVal Value As Double)
            dblHightlightsShininess = Value
        End Set
    End Property

    Public Property IndexOfRefraction() As Double
        Get
            IndexOfRefraction = dblIndexOfRefraction
        End Get
        Set(ByVal Value As Double)
            dblIndexOfRefraction = Value
        End Set
    End Property

    Public Property Metallic() As Boolean
        Get
            Metallic = bMetallic
        End Get
        Set(ByVal Value As Boolean)
            bMetallic = Value
        End Set
    End Property

    Public Property SurfaceColor() As Integer
        Get
            SurfaceColor = lngSurfaceColor
        End Get
        Set(ByVal Value As Integer)
            lngSurfaceColor = Value
        End Set
    End Property

    Public Property SurfaceColorIntensity() As Double
        Get
            SurfaceColorIntensity = dblSurfaceColorIntensity
        End Get
        Set(ByVal Value As Double)
            dblSurfaceColorIntensity = Value
        End Set
    End Property

    Public Property Transparency() As Double
        Get
            Transparency = dblTransparency
        End Get
        Set(ByVal Value As Double)
            dblTransparency = Value
        End Set
    End Property

    ''' <summary>
    ''' Value must be a non-Nothing shape exposing Components. Assigning it does not push the
    ''' current values, so follow it with UpdateColor or an Assign method.
    ''' </summary>
    Public Property Shape() As Object
        Get
            Shape = objShape
        End Get
        Set(ByVal Value As Object)
            Dim objShapeSurfaceFinishes As Object

            objShape = Value
            ' Gets or creates the component: when the shape has no surface-finish component one is
            ' added, otherwise the first item, at index 1, is reused.
            If Value.Components(DordaTra.EyeShapeComponentTypes.ic_SurfaceFinish).Count = 0 Then
                objShapeSurfaceFinishes = Value.Components(DordaTra.EyeShapeComponentTypes.ic_SurfaceFinish).Add
            Else
                objShapeSurfaceFinishes = Value.Components(DordaTra.EyeShapeComponentTypes.ic_SurfaceFinish).Item(1)
            End If

            objShapeSurfaceFinish = objShapeSurfaceFinishes.SurfaceFinish

        End Set
    End Property


    ''' <summary>
    ''' Reads the shape's current finish into this object's fields and returns Me, so a call can be
    ''' chained straight into property reads.
    ''' </summary>
    Public Function GetFinishFromShape(ByRef objShape As Object) As ICSurfaceFinish
        Dim objShapeSurfaceFinishes As Object
        Dim objShapeSurfaceFinish As Object

        ' Uses the same get-or-create lookup as the Shape setter, so reading a shape that has no
        ' surface-finish component adds one to it.
        If objShape.Components(DordaTra.EyeShapeComponentTypes.ic_SurfaceFinish).Count = 0 Then
            objShapeSurfaceFinishes = objShape.Components(DordaTra.EyeShapeComponentTypes.ic_SurfaceFinish).Add
        Else
            objShapeSurfaceFinishes = objShape.Components(DordaTra.EyeShapeComponentTypes.ic_SurfaceFinish).Item(1)
        End If

        ' This local shadows the field, so the read never redirects where UpdateColor writes. That
        ' target stays whatever Shape last set.
        objShapeSurfaceFinish = objShapeSurfaceFinishes.SurfaceFinish

        dblAmbientIntensity = objShapeSurfaceFinish.AmbientIntensity
        dblEdgeTransparency = objShapeSurfaceFinish.EdgeTransparency
        bEdgeTransparencyOn = objShapeSurfaceFinish.EdgeTransparencyOn
        dblEmissionIntensity = objShapeSurfaceFinish.EmissionIntensity
        lngHightlightsColor = objShapeSurfaceFinish.HighlightsColor
        dblHighlightsIntensity = objShapeSurfaceFinish.HighlightsIntensity
        dblHightlightsShininess = objShapeSurfaceFinish.HighlightsShininess
        dblIndexOfRefraction = objShapeSurfaceFinish.IndexOfRefraction
        bMetallic = objShapeSurfaceFinish.Metallic
        lngSurfaceColor = objShapeSurfaceFinish.SurfaceColor
        dblSurfaceColorIntensity = objShapeSurfaceFinish.SurfaceColorIntensity
        dblTransparency = objShapeSurfaceFinish.Transparency

        GetFinishFromShape = Me
    End Function


    ''' <summary>
    ''' Copies all twelve fields in one pass. Shape names use Highlights where the class properties
    ''' use Highlight.
    ''' </summary>
    Public Sub UpdateColor()
        objShapeSurfaceFinish.AmbientIntensity = dblAmbientIntensity
        objShapeSurfaceFinish.EdgeTransparency = dblEdgeTransparency
        objShapeSurfaceFinish.EdgeTransparencyOn = bEdgeTransparencyOn

        objShapeSurfaceFinish.EmissionIntensity = dblEmissionIntensity
        objShapeSurfaceFinish.HighlightsColor = lngHightlightsColor
        objShapeSurfaceFinish.HighlightsIntensity = dblHighlightsIntensity
        objShapeSurfaceFinish.HighlightsShininess = dblHightlightsShininess
        objShapeSurfaceFinish.IndexOfRefraction = dblIndexOfRefraction
        objShapeSurfaceFinish.Metallic = bMetallic
        objShapeSurfaceFinish.SurfaceColor = lngSurfaceColor
        objShapeSurfaceFinish.SurfaceColorIntensity = dblSurfaceColorIntensity
        objShapeSurfaceFinish.Transparency = dblTransparency
    End Sub
End Class
