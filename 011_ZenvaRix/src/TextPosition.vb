' Draws one numeric dimension label onto a cross-section drawing, placed by a fixed lookup keyed
' on section type and dimension kind. Callers set CFSType, CFSDimensionType and Value, then call
' DrawText with a Graphics, brush and font. DrawText reads XPos and YPos, which each select a
' hard-coded coordinate from those two stored settings. It can then shift the X coordinate to
' centre or right-align the text before drawing. The object keeps its settings between calls, so
' one instance can be reused by changing the dimension and value before each DrawText.
Imports ICAOStandard.CFSStandards

Class TextPosition
    ''' <summary>
    ''' Outer key of both position tables; together with m_lngCFSDimension it fully decides where
    ''' the label lands.
    ''' </summary>
    Private m_lngCFSType As CFSTypes
    ''' <summary>
    ''' Inner key of the position tables; which members are meaningful depends on m_lngCFSType,
    ''' since each section type lists its own set of dimension cases.
    ''' </summary>
    Private m_lngCFSDimension As CFSDimensionTypes
    ''' <summary>
    ''' Number rendered as the label text; it is formatted fresh on every DrawText call.
    ''' </summary>
    Private m_dblValue As Double
    Private m_hDC As Integer

    ''' <summary>
    ''' With these defaults an unconfigured instance draws "0" at (103, 71), the UChannel/Height
    ''' entry in both tables.
    ''' </summary>
    Public Sub New()
        m_lngCFSType = CFSTypes.UChannel
        m_lngCFSDimension = CFSDimensionTypes.Height
        m_dblValue = 0
    End Sub

    Public Property CFSType() As CFSTypes
        Get
            CFSType = m_lngCFSType
        End Get
        Set(ByVal Value As CFSTypes)
            m_lngCFSType = Value
        End Set
    End Property

    ''' <summary>
    ''' Only the displayed number; changing it never moves the label, because position depends
    ''' solely on type and dimension.
    ''' </summary>
    Public Property Value() As Double
        Get
            Value = m_dblValue
        End Get
        Set(ByVal Value As Double)
            m_dblValue = Value
        End Set
    End Property

    Public Property hDC() As Integer
        Get
            hDC = m_hDC
        End Get
        Set(ByVal Value As Integer)
            m_hDC = Value
        End Set
    End Property

    Public Property CFSDimensionType() As CFSDimensionTypes
        Get
            CFSDimensionType = m_lngCFSDimension
        End Get
        Set(ByVal Value As CFSDimensionTypes)
            m_lngCFSDimension = Value
        End Set
    End Property

    ''' <summary>
    ''' Nested Select lookup returning the label's left edge. Any type/dimension pair without a case
    ''' falls through and returns the Integer default 0; AngleTypeWest with Thickness is one such
    ''' pair. Negative entries place text to the left of the drawing origin.
    ''' </summary>
    ReadOnly Property XPos() As Integer
        Get
            Select Case m_lngCFSType
                Case CFSTypes.UChannel
                    Select Case m_lngCFSDimension
                        Case CFSDimensionTypes.Height
                            XPos = 103
                        Case CFSDimensionTypes.Flange
                            XPos = 45
                        Case CFSDimensionTypes.Lip
                            XPos = 48
                        Case CFSDimensionTypes.Radius
                            XPos = 50
                        Case CFSDimensionTypes.Thickness
                            XPos = 53
                    End Select
                Case CFSTypes.GirtChannel
                    Select Case m_lngCFSDimension
                        ' These cases compare the enum against raw integers 1 to 4, so a match
                        ' depends on the enum's underlying numeric values rather than member
                        ' names; renumbering CFSDimensionTypes would silently move or drop these
                        ' labels.
                        Case 1
                            XPos = 89
                        Case 2
                            XPos = 44
                        Case 3
                            XPos = 56
                        Case 4
                            XPos = 62
                    End Select
                Case CFSTypes.ZSection
                    Select Case m_lngCFSDimension
                        Case CFSDimensionTypes.Height
                            XPos = 114
                        Case CFSDimensionTypes.FlangeOut
                            XPos = 77
                        Case CFSDimensionTypes.FlangeIn
                            XPos = 83
                        Case CFSDimensionTypes.Radius
                            XPos = -5
                        ' Cases 5 and 6 are also raw integers matched against the enum's numeric
                        ' values, next to the named cases above.
                        Case 5
                            XPos = 45
                        Case 6
                            XPos = 25
                    End Select
                Case CFSTypes.EAASubChannel
                    Select Case m_lngCFSDimension
                        Case CFSDimensionTypes.HeightEAA
                            XPos = 95
                        Case CFSDimensionTypes.FlangeEAA
                            XPos = 58
                        Case CFSDimensionTypes.ThicknessEAA
                            XPos = 0
                        Case CFSDimensionTypes.RadiusEAA
                            XPos = -12
                    End Select
                ' Uses the EAA-specific dimension members rather than the plain ones, so setting a
                ' plain member such as Height here gives 0 unless it shares a numeric value with
                ' an EAA member.
                Case CFSTypes.EAARemainderChannel
                    Select Case m_lngCFSDimension
                        Case CFSDimensionTypes.HeightEAA
                            XPos = 5
                        Case CFSDimensionTypes.FlangeEAA
                            XPos = 62
                        Case CFSDimensionTypes.ThicknessEAA
                            XPos = 55
                        Case CFSDimensionTypes.RadiusEAA
                            XPos = 67
                        Case 5
                            XPos = 28
                    End Select
                ' Same coordinates as EAARemainderChannel except that it has no case 5, so that
                ' value yields 0 for this type.
                Case CFSTypes.EAARemainderChannelWLip
                    Select Case m_lngCFSDimension
                        Case CFSDimensionTypes.HeightEAA
                            XPos = 5
                        Case CFSDimensionTypes.FlangeEAA
                            XPos = 62
                        Case CFSDimensionTypes.ThicknessEAA
                            XPos = 55
                        Case CFSDimensionTypes.RadiusEAA
                            XPos = 67
                    End Select
                Case CFSTypes.AngleTypeEast
                    Select Case m_lngCFSDimension
                        Case CFSDimensionTypes.Height
                            XPos = 51
                        Case CFSDimensionTypes.Flange
                            XPos = 0
                        Case CFSDimensionTypes.Lip
                            XPos = 73
                        Case CFSDimensionTypes.Radius
                            XPos = 10
                        Case CFSDimensionTypes.Thickness
                            XPos = 102
                    End Select
                Case CFSTypes.AngleTypeWest
                    Select Case m_lngCFSDimension
                        Case CFSDimensionTypes.Height
                            XPos = 103
                        Case CFSDimensionTypes.Flange
                            XPos = 44
                        Case CFSDimensionTypes.Lip
                            XPos = 47
                        Case CFSDimensionTypes.Radius
                            XPos = 52
                    End Select
            End Select
        End Get
    End Property

    ''' <summary>
    ''' Mirrors XPos case for case and returns the label's top edge, again 0 for unlisted pairs.
    ''' Both tables must be edited together; a pair added to only one of them gives text with one
    ''' real coordinate and one zero.
    ''' </summary>
    ReadOnly Property YPos() As Integer
        Get
            Select Case m_lngCFSType
                Case CFSTypes.UChannel
                    Select Case m_lngCFSDimension
                        Case CFSDimensionTypes.Height
                            YPos = 71
                        Case CFSDimensionTypes.Flange
                            YPos = 136
                        Case CFSDimensionTypes.Lip
                            YPos = 47
                        Case CFSDimensionTypes.Radius
                            YPos = 106
                        Case CFSDimensionTypes.Thickness
                            YPos = 2
                    End Select
                Case CFSTypes.GirtChannel
                    Select Case m_lngCFSDimension
                        Case 1
                            YPos = 71
                        Case 2
                            YPos = 136
                        Case 3
                            YPos = 47
                        Case 4
                            YPos = 106
                    End Select
                Case CFSTypes.ZSection
                    Select Case m_lngCFSDimension
                        Case CFSDimensionTypes.Height
                            YPos = 74
                        Case CFSDimensionTypes.FlangeOut
                            YPos = 141
                        Case CFSDimensionTypes.FlangeIn
                            YPos = 50
                        Case CFSDimensionTypes.Radius
                            YPos = 90
                        Case 5
                            YPos = 7
                        Case 6
                            YPos = 106
                    End Select
                Case CFSTypes.EAASubChannel
                    Select Case m_lngCFSDimension
                        Case CFSDimensionTypes.HeightEAA
                            YPos = 74
                        Case CFSDimensionTypes.FlangeEAA
                            YPos = 0
                        Case CFSDimensionTypes.ThicknessEAA
                            YPos = 50
                        Case CFSDimensionTypes.RadiusEAA
                            YPos = 103
                    End Select
                Case CFSTypes.EAARemainderChannel
                    Select Case m_lngCFSDimension
                        Case CFSDimensionTypes.HeightEAA
                            YPos = 75
                        Case CFSDimensionTypes.FlangeEAA
                            YPos = 135
                        Case CFSDimensionTypes.ThicknessEAA
                            YPos = 55
                        Case CFSDimensionTypes.RadiusEAA
                            YPos = 98
                        Case 5
                            YPos = 7
                    End Select
                Case CFSTypes.EAARemainderChannelWLip
                    Select Case m_lngCFSDimension
                        Case CFSDimensionTypes.HeightEAA
                            YPos = 75
                        Case CFSDimensionTypes.FlangeEAA
                            YPos = 135
                        Case CFSDimensionTypes.ThicknessEAA
                            YPos = 55
                        Case CFSDimensionTypes.RadiusEAA
                            YPos = 98
                    End Select
                Case CFSTypes.AngleTypeEast
                    Select Case m_lngCFSDimension
                        Case CFSDimensionTypes.Height
                            YPos = 138
                        Case CFSDimensionTypes.Flange
                            YPos = 68
                        Case CFSDimensionTypes.Lip
                            YPos = 51
                        Case CFSDimensionTypes.Radius
                            YPos = 12
                        Case CFSDimensionTypes.Thickness
                            YPos = 113
                    End Select
                Case CFSTypes.AngleTypeWest
                    Select Case m_lngCFSDimension
                        Case CFSDimensionTypes.Height
                            YPos = 71
                        Case CFSDimensionTypes.Flange
                            YPos = 136
                        Case CFSDimensionTypes.Lip
                            YPos = 47
                        Case CFSDimensionTypes.Radius
                            YPos = 106
                    End Select
            End Select
        End Get
    End Property

    ''' <summary>
    ''' iJustify is an Object compared with = against integers, so the comparison is resolved at run
    ''' time; 1 centres and 2 right-aligns, and any other value, including the default 0, leaves the
    ''' text left-aligned at XPos.
    ''' </summary>
    Sub DrawText(ByRef gr As System.Drawing.Graphics, ByRef tb As System.Drawing.SolidBrush, ByRef font As Font, Optional ByRef iJustify As Object = 0)
        Dim strText As String
        ' Default ToString formatting follows the current culture, so the decimal separator and
        ' the measured width can differ between machines.
        strText = m_dblValue.ToString()
        Dim length As Integer
        length = strText.Length
        Dim yPosition As Integer
        Dim xPosition As Integer
        xPosition = XPos
        yPosition = YPos
        Dim stringsize As New SizeF
        ' The measured width is in the Graphics object's current units and depends on the font
        ' passed in; the justification arithmetic below assumes those units match the table
        ' coordinates.
        stringsize = gr.MeasureString(strText, font)
        ' Centres the text in a 36-unit slot starting at XPos. Example: XPos 103 and width 20
        ' gives 103 + (36 − 20) / 2 = 111; width 21 gives 110.5, which CInt rounds to the even
        ' 110.
        If iJustify = 1 Then
            xPosition = CInt(xPosition + (36 - stringsize.Width) / 2)
        ElseIf iJustify = 2 Then
            xPosition = CInt(xPosition + (42 - stringsize.Width))
        End If
        ' The computed point is the top-left corner of the text's layout box, not its baseline.
        gr.DrawString(strText, font, tb, xPosition, yPosition)
    End Sub
End Class
