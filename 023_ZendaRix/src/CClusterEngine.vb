' Computes a grid of hole positions and hands each one to listeners through
' ClusterPositionCalculated instead of returning them. Callers set the row and column counts,
' spacings, indent and centering through the properties, then call Cluster. Only those settings
' are kept between calls.
Option Strict Off
Option Explicit On
<System.Runtime.InteropServices.Guid("25B2E9CC-31AB-4C91-A58B-8651AB800BEB"), System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None), System.Runtime.InteropServices.ProgId("ZendaRix.CClusterEngine")> Public Class CClusterEngine
	''' <summary>
	''' Raised once per grid cell, in row-major order, with 1-based Row and Column.
	''' </summary>
	Event ClusterPositionCalculated(ByRef X As Double, ByRef Y As Double, ByRef Row As Integer, ByRef Column As Integer)
	
	Private m_bCentered As Boolean
	Private m_lRows As Integer
	Private m_lCols As Integer
	Private m_dRowSpacing As Double
	Private m_dColSpacing As Double
	Private m_dIndent As Double

    Sub Cluster()
        Dim nX As Double
        Dim nY As Double
        Dim nRow As Integer
        Dim nCol As Integer
        Dim Width As Double
        Dim Height As Double

        'Find the total occupied width/height
        Width = (m_lCols - 1) * m_dColSpacing
        ' Width and Height run from the first centre to the last, not between outer edges. With 3
        ' columns at spacing 10, Width is 20, so centering turns X values 0, 10, 20 into -10, 0,
        ' 10.
        Height = (m_lRows - 1) * m_dRowSpacing

        ' Odd rows start at X 0 and even rows are shifted right by Indent. Centering ignores
        ' Indent, so indented rows stay offset by it. Row or column counts of zero or less skip
        ' the loops, so no events are raised.
        For nRow = 1 To m_lRows
            For nCol = 1 To m_lCols
                'Init X value
                If ((nRow + 1) Mod 2) <> 0 Then
                    'Bump X over by the indent
                    nX = ((nCol - 1) * m_dColSpacing) + m_dIndent
                Else
                    nX = (nCol - 1) * m_dColSpacing
                End If

                'Set Y value
                nY = (nRow - 1) * m_dRowSpacing

                'Center array if specified
                If m_bCentered Then
                    nX = nX - (Width / 2)
                    nY = nY - (Height / 2)
                End If

                'Fire an event
                RaiseEvent ClusterPositionCalculated(nX, nY, nRow, nCol)

            Next nCol
        Next nRow
    End Sub
    Property Centered() As Boolean
        Get
            Centered = m_bCentered
        End Get
        Set(ByVal Value As Boolean)
            m_bCentered = Value
        End Set
    End Property
    Property Indent() As Double
        Get
            Indent = m_dIndent
        End Get
        Set(ByVal Value As Double)
            m_dIndent = Value
        End Set
    End Property
    Property ColSpacing() As Double
        Get

            ColSpacing = m_dColSpacing
        End Get
        Set(ByVal Value As Double)

            m_dColSpacing = Value
        End Set
    End Property
    Property RowSpacing() As Double
        Get

            RowSpacing = m_dRowSpacing
        End Get
        Set(ByVal Value As Double)

            m_dRowSpacing = Value
        End Set
    End Property
    Property Columns() As Integer
        Get

            Columns = m_lCols
        End Get
        Set(ByVal Value As Integer)

            m_lCols = Value
        End Set
    End Property
    Property Rows() As Integer
        Get

            Rows = m_lRows
        End Get
        Set(ByVal Value As Integer)

            m_lRows = Value
        End Set
    End Property
End Class
