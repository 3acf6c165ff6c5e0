' Places a numeric dimension value as text on a drawing. The pair of CFSType and CFSDimensionType
' picks a fixed X and Y from hard-coded tables in XPos and YPos, and any pair the tables do not
' list gives 0. DrawText reads both positions at call time, formats Value as a string and measures
' it with the supplied Graphics and font. It then shifts the X for centred or right-aligned text
' and draws it. Callers set the type, dimension and value before each DrawText call.
Option Strict Off
Option Explicit On

Imports System.Runtime.InteropServices

Class TextPosition
    '尺寸标注类型
    Private m_lngCFSType As ICAOStandard.CFSStandards.CFSTypes = ICAOStandard.CFSStandards.CFSTypes.nType1

    '尺寸位置类型
    Private m_lngCFSDimension As ICAOStandard.CFSStandards.CFSDimensionTypes = ICAOStandard.CFSStandards.CFSDimensionTypes.nDimension1

    '尺寸值
    Private m_dblValue As Double = 0

    '设备环境
    Private m_hDC As Integer

    ''' <summary>
    ''' A new type only affects later DrawText calls; text already drawn stays where it is.
    ''' </summary>
    Public Property CFSType() As ICAOStandard.CFSStandards.CFSTypes
        Get
            CFSType = m_lngCFSType
        End Get
        Set(ByVal Value As ICAOStandard.CFSStandards.CFSTypes)
            m_lngCFSType = Value
        End Set
    End Property

    ''' <summary>
    ''' DrawText formats this with Double.ToString(), which follows the current culture. So 2.5 may
    ''' appear as "2.5" or "2,5", and whole numbers show no decimal part.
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

    ''' <summary>
    ''' No range check is made, so any value is accepted and an unlisted pair draws at (0, 0).
    ''' </summary>
    Public Property CFSDimensionType() As ICAOStandard.CFSStandards.CFSDimensionTypes
        Get
            CFSDimensionType = m_lngCFSDimension
        End Get
        Set(ByVal Value As ICAOStandard.CFSStandards.CFSDimensionTypes)
            m_lngCFSDimension = Value
        End Set
    End Property

    ''' <summary>
    ''' Looks up a fixed horizontal position, in the Graphics' units, for the current type and
    ''' dimension pair. Pairs missing from the tables fall through every Case and return the Integer
    ''' default 0. Examples are nType2 with nDimension5, and nDimension6 with any type except
    ''' nType3.
    ''' </summary>
    Public ReadOnly Property XPos() As Integer
        Get
            Select Case m_lngCFSType
                Case ICAOStandard.CFSStandards.CFSTypes.nType1 '(1)

                    Select Case m_lngCFSDimension
                        Case ICAOStandard.CFSStandards.CFSDimensionTypes.nDimension1
                            XPos = 103
                        Case ICAOStandard.CFSStandards.CFSDimensionTypes.nDimension2
                            XPos = 45
                        Case ICAOStandard.CFSStandards.CFSDimensionTypes.nDimension3
                            XPos = 48
                        Case ICAOStandard.CFSStandards.CFSDimensionTypes.nDimension4
                            XPos = 50
                        Case ICAOStandard.CFSStandards.CFSDimensionTypes.nDimension5
                            XPos = 53
                    End Select

                Case ICAOStandard.CFSStandards.CFSTypes.nType2 '(2)

                    Select Case m_lngCFSDimension
                        Case ICAOStandard.CFSStandards.CFSDimensionTypes.nDimension1
                            XPos = 89
                        Case ICAOStandard.CFSStandards.CFSDimensionTypes.nDimension2
                            XPos = 44
                        Case ICAOStandard.CFSStandards.CFSDimensionTypes.nDimension3
                            XPos = 56
                        Case ICAOStandard.CFSStandards.CFSDimensionTypes.nDimension4
                            XPos = 62
                    End Select

                Case ICAOStandard.CFSStandards.CFSTypes.nType3 '(3)

                    Select Case m_lngCFSDimension
                        Case ICAOStandard.CFSStandards.CFSDimensionTypes.nDimension1
                            XPos = 114
                        Case ICAOStandard.CFSStandards.CFSDimensionTypes.nDimension2
                            XPos = 77
                        Case ICAOStandard.CFSStandards.CFSDimensionTypes.nDimension3
                            XPos = 83
                        Case ICAOStandard.CFSStandards.CFSDimensionTypes.nDimension4
                            ' A negative X such as -5 puts the text's left edge left of the
                            ' drawing surface's origin.
                            XPos = -5
                        Case ICAOStandard.CFSStandards.CFSDimensionTypes.nDimension5
                            XPos = 45
                        Case ICAOStandard.CFSStandards.CFSDimensionTypes.nDimension6
                            XPos = 25
                    End Select

                Case ICAOStandard.CFSStandards.CFSTypes.nType4 '(4)

                    Select Case m_lngCFSDimension
                        Case ICAOStandard.CFSStandards.CFSDimensionTypes.nDimension1
                            XPos = 95
                        Case ICAOStandard.CFSStandards.CFSDimensionTypes.nDimension2
                            XPos = 58
                        Case ICAOStandard.CFSStandards.CFSDimensionTypes.nDimension3
                            XPos = 0
                        Case ICAOStandard.CFSStandards.CFSDimensionTypes.nDimension4
                            XPos = -12
                    End Select


                Case ICAOStandard.CFSStandards.CFSTypes.nType5 '(5)

                    Select Case m_lngCFSDimension
                        Case ICAOStandard.CFSStandards.CFSDimensionTypes.nDimension1
                            XPos = 5
                        Case ICAOStandard.CFSStandards.CFSDimensionTypes.nDimension2
                            XPos = 62
                        Case ICAOStandard.CFSStandards.CFSDimensionTypes.nDimension3
                            XPos = 55
                        Case ICAOStandard.CFSStandards.CFSDimensionTypes.nDimension4
                            XPos = 67
                        Case ICAOStandard.CFSStandards.CFSDimensionTypes.nDimension5
                            XPos = 28
                    End Select

                ' nType6 repeats the first four X values of nType5, and YPos does the same for Y.
                ' It has no nDimension5 entry, so that pair gives 0.
                Case ICAOStandard.CFSStandards.CFSTypes.nType6

                    Select Case m_lngCFSDimension
                        Case ICAOStandard.CFSStandards.CFSDimensionTypes.nDimension1
                            XPos = 5
                        Case ICAOStandard.CFSStandards.CFSDimensionTypes.nDimension2
                            XPos = 62
                        Case ICAOStandard.CFSStandards.CFSDimensionTypes.nDimension3
                            XPos = 55
                        Case ICAOStandard.CFSStandards.CFSDimensionTypes.nDimension4
                            XPos = 67
                    End Select

                Case ICAOStandard.CFSStandards.CFSTypes.nType7 '(6)

                    Select Case m_lngCFSDimension
                        Case ICAOStandard.CFSStandards.CFSDimensionTypes.nDimension1
                            XPos = 51
                        Case ICAOStandard.CFSStandards.CFSDimensionTypes.nDimension2
                            XPos = 0
                        Case ICAOStandard.CFSStandards.CFSDimensionTypes.nDimension3
                            XPos = 73
                        Case ICAOStandard.CFSStandards.CFSDimensionTypes.nDimension4
                            XPos = 10
                        Case ICAOStandard.CFSStandards.CFSDimensionTypes.nDimension5
                            XPos = 102
                    End Select

                ' nType8 starts at 103 like nType1, but its other X values differ by one or two.
                ' In YPos its first four values match nType1 exactly.
                Case ICAOStandard.CFSStandards.CFSTypes.nType8  'nType8

                    Select Case m_lngCFSDimension
                        Case ICAOStandard.CFSStandards.CFSDimensionTypes.nDimension1
                            XPos = 103
                        Case ICAOStandard.CFSStandards.CFSDimensionTypes.nDimension2
                            XPos = 44
                        Case ICAOStandard.CFSStandards.CFSDimensionTypes.nDimension3
                            XPos = 47
                        Case ICAOStandard.CFSStandards.CFSDimensionTypes.nDimension4
                            XPos = 52

                    End Select
            End Select

        End Get
    End Property

    ''' <summary>
    ''' Works like XPos for vertical positions, with the same pair lookup and 0 for unlisted pairs.
    ''' DrawText uses it as the top edge of the text. For the first four dimensions, nType2 and
    ''' nType8 return the same values as nType1.
    ''' </summary>
    Public ReadOnly Property YPos() As Integer
        Get
            Select Case m_lngCFSType
                Case ICAOStandard.CFSStandards.CFSTypes.nType1

                    Select Case m_lngCFSDimension
                        Case ICAOStandard.CFSStandards.CFSDimensionTypes.nDimension1
                            YPos = 71
                        Case ICAOStandard.CFSStandards.CFSDimensionTypes.nDimension2
                            YPos = 136
                        Case ICAOStandard.CFSStandards.CFSDimensionTypes.nDimension3
                            YPos = 47
                        Case ICAOStandard.CFSStandards.CFSDimensionTypes.nDimension4
                            YPos = 106
                        Case ICAOStandard.CFSStandards.CFSDimensionTypes.nDimension5
                            YPos = 2
                    End Select

                Case ICAOStandard.CFSStandards.CFSTypes.nType2

                    Select Case m_lngCFSDimension
                        Case ICAOStandard.CFSStandards.CFSDimensionTypes.nDimension1
                            YPos = 71
                        Case ICAOStandard.CFSStandards.CFSDimensionTypes.nDimension2
                            YPos = 136
                        Case ICAOStandard.CFSStandards.CFSDimensionTypes.nDimension3
                            YPos = 47
                        Case ICAOStandard.CFSStandards.CFSDimensionTypes.nDimension4
                            YPos = 106
                    End Select

                Case ICAOStandard.CFSStandards.CFSTypes.nType3 '(3)

                    Select Case m_lngCFSDimension
                        Case ICAOStandard.CFSStandards.CFSDimensionTypes.nDimension1
                            YPos = 74
                        Case ICAOStandard.CFSStandards.CFSDimensionTypes.nDimension2
                            YPos = 141
                        Case ICAOStandard.CFSStandards.CFSDimensionTypes.nDimension3
                            YPos = 50
                        Case ICAOStandard.CFSStandards.CFSDimensionTypes.nDimension4
                            YPos = 90
                        Case ICAOStandard.CFSStandards.CFSDimensionTypes.nDimension5
                            YPos = 7
                        Case ICAOStandard.CFSStandards.CFSDimensionTypes.nDimension6
                            YPos = 106
                    End Select


                ' Here nDimension2 has a Y of 0, and in XPos nDimension3 has an X of 0. Both are
                ' set explicitly, yet draw the same as an unlisted pair would on that axis.
                Case ICAOStandard.CFSStandards.CFSTypes.nType4

                    Select Case m_lngCFSDimension
                        Case ICAOStandard.CFSStandards.CFSDimensionTypes.nDimension1
                            YPos = 74
                        Case ICAOStandard.CFSStandards.CFSDimensionTypes.nDimension2
                            YPos = 0
                        Case ICAOStandard.CFSStandards.CFSDimensionTypes.nDimension3
                            YPos = 50
                        Case ICAOStandard.CFSStandards.CFSDimensionTypes.nDimension4
                            YPos = 103
                    End Select

                Case ICAOStandard.CFSStandards.CFSTypes.nType5

                    Select Case m_lngCFSDimension
                        Case ICAOStandard.CFSStandards.CFSDimensionTypes.nDimension1
                            YPos = 75
                        Case ICAOStandard.CFSStandards.CFSDimensionTypes.nDimension2
                            YPos = 135
                        Case ICAOStandard.CFSStandards.CFSDimensionTypes.nDimension3
                            YPos = 55
                        Case ICAOStandard.CFSStandards.CFSDimensionTypes.nDimension4
                            YPos = 98
                        Case ICAOStandard.CFSStandards.CFSDimensionTypes.nDimension5
                            YPos = 7
                    End Select

                Case ICAOStandard.CFSStandards.CFSTypes.nType6

                    Select Case m_lngCFSDimension
                        Case ICAOStandard.CFSStandards.CFSDimensionTypes.nDimension1
                            YPos = 75
                        Case ICAOStandard.CFSStandards.CFSDimensionTypes.nDimension2
                            YPos = 135
                        Case ICAOStandard.CFSStandards.CFSDimensionTypes.nDimension3
                            YPos = 55
                        Case ICAOStandard.CFSStandards.CFSDimensionTypes.nDimension4
                            YPos = 98
                    End Select

                Case ICAOStandard.CFSStandards.CFSTypes.nType7

                    Select Case m_lngCFSDimension
                        Case ICAOStandard.CFSStandards.CFSDimensionTypes.nDimension1
                            YPos = 138
                        Case ICAOStandard.CFSStandards.CFSDimensionTypes.nDimension2
                            YPos = 68
                        Case ICAOStandard.CFSStandards.CFSDimensionTypes.nDimension3
                            YPos = 51
                        Case ICAOStandard.CFSStandards.CFSDimensionTypes.nDimension4
                            YPos = 12
                        Case ICAOStandard.CFSStandards.CFSDimensionTypes.nDimension5
                            YPos = 113
                    End Select

                Case ICAOStandard.CFSStandards.CFSTypes.nType8

                    Select Case m_lngCFSDimension
                        Case ICAOStandard.CFSStandards.CFSDimensionTypes.nDimension1
                            YPos = 71

                        Case ICAOStandard.CFSStandards.CFSDimensionTypes.nDimension2
                            YPos = 136

                        Case ICAOStandard.CFSStandards.CFSDimensionTypes.nDimension3
                            YPos = 47

                        Case ICAOStandard.CFSStandards.CFSDimensionTypes.nDimension4
                            YPos = 106

                    End Select
            End Select
        End Get
    End Property

    ''' <summary>
    ''' Draws Value at the position chosen by CFSType and CFSDimensionType as they stand when
    ''' called. An iJustify of 1 centres the text in a 36-unit span starting at XPos, and 2
    ''' right-aligns it to a 42-unit span. Any other value, including the default 0, left-aligns at
    ''' XPos. The Graphics, brush and font belong to the caller and are not disposed here.
    ''' </summary>
    Public Sub DrawText(ByRef gr As Graphics, ByRef tb As SolidBrush, ByRef font As Font, Optional ByRef iJustify As [Object] = 0)

        Dim strValue As String
        Dim iCount As Integer
        Dim ix As Integer
        Dim iy As Integer
        Dim textSize As SizeF

        strValue = m_dblValue.ToString()
        iCount = strValue.Length
        ix = XPos
        iy = YPos

        ' MeasureString reports the width in the same units as the drawing coordinates, so the
        ' offsets below can mix it with the fixed span widths.
        textSize = gr.MeasureString(strValue, font)
        If iJustify = 1 Then  '居中

            ' For example, XPos 103 and a width of 21 give 103 + 7.5 = 110.5, which the conversion
            ' to Integer rounds to the even 110. Text wider than 36 gives a negative offset and
            ' starts left of XPos.
            ix = ix + (36 - textSize.Width) / 2

        ElseIf iJustify = 2 Then
            ' For example, XPos 45 and a width of 12 give 45 + 30 = 75, so the text ends at 87,
            ' which is 42 units past XPos. A fractional width is rounded when stored in ix.
            ix = ix + (42 - textSize.Width)
        End If

        ' DrawString gets the rounded integer coordinates, with iy as the top edge of the text.
        gr.DrawString(strValue, font, tb, ix, iy)


    End Sub

End Class
