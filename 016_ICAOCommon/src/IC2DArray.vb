' Stores a grid of doubles addressed from 1. The row and column counts are kept apart from the
' backing array, which is one larger in each dimension so that index 0 goes unused. A count can be
' set before any storage exists: setting Rows while Columns is 0 only stores the number, and the
' array is allocated once both counts are positive. GetValue and SetValue check against the
' counts, and Copy, AddRow and AddColumn build on them.
Option Strict Off
Option Explicit On
<Runtime.InteropServices.Guid("853CBF10-F6B3-312B-9120-E61937B134E9"), _
Runtime.InteropServices.ProgId("ICAOCommon.IC2DArray")> _
Public Class IC2DArray

    Dim m_dValues(,) As Double
    Dim m_lRows As Integer = 0
    Dim m_lCols As Integer = 0

    Public Property Rows() As Integer
        Get
            Rows = m_lRows
        End Get
        Set(ByVal Value As Integer)
            ' For example, setting Rows=3 and then Columns=2 allocates a 4 by 3 array on the
            ' second assignment, keeping existing values.
            If (m_lCols > 0 And Value > 0) Then
                Call SetDimensions(Rows:=Value, _
                                   Columns:=m_lCols, _
                                   PreserveValues:=True)
            End If
            m_lRows = Value
        End Set
    End Property

    Public Property Columns() As Integer
        Get
            Columns = m_lCols
        End Get
        Set(ByVal Value As Integer)
            If (m_lRows > 0 And Value > 0) Then
                Call SetDimensions(Rows:=m_lRows, _
                                   Columns:=Value, _
                                   PreserveValues:=True)
            End If
            m_lCols = Value
        End Set
    End Property

    Public Function GetValue(ByRef Row As Integer, _
                           ByRef Column As Integer) _
    As Double
        ' Any index outside the counts, including every index while a count is 0, reads as 0
        ' instead of raising an error.
        If ((Row <= m_lRows) And (Row >= 1) And _
            (Column <= m_lCols) And (Column >= 1)) Then
            GetValue = m_dValues(Row, Column)
        Else
            GetValue = 0.0#
        End If
    End Function

    Public Sub SetValue(ByRef Row As Integer, _
                      ByRef Column As Integer, _
                      ByRef Value As Double)
        ' Writes outside the counts are dropped, which lets Copy clip a larger source.
        If ((Row <= m_lRows) And (Row >= 1) And _
            (Column <= m_lCols) And (Column >= 1)) Then
            m_dValues(Row, Column) = Value
        End If
    End Sub

    Public Sub SetDimensions(ByRef Rows As Integer, _
                      ByRef Columns As Integer, _
                      ByRef PreserveValues As Boolean)
        m_lRows = Rows
        m_lCols = Columns
        If (PreserveValues) Then
            ' ReDim Preserve can only resize the last dimension, so copy by hand.
            Dim dOld(,) As Double = m_dValues
            ' ReDim clears every cell, so the old array is held in dOld and the overlapping block,
            ' index 0 included, is copied back. Shrinking loses the cells past the new bounds.
            ReDim m_dValues(Rows, Columns)
            If (dOld IsNot Nothing) Then
                For lRow As Integer = 0 To Math.Min(Rows, dOld.GetUpperBound(0))
                    For lCol As Integer = 0 To Math.Min(Columns, dOld.GetUpperBound(1))
                        m_dValues(lRow, lCol) = dOld(lRow, lCol)
                    Next
                Next
            End If
        Else
            ReDim m_dValues(Rows, Columns)
        End If
    End Sub

    Public Function CopyFromIUnknown(ByRef Array2D As Object) As Boolean
        Dim lRow, lCol As Integer
        Dim lNumRows, lNumCols As Integer

        CopyFromIUnknown = True
        ' Errors from the late-bound calls on Array2D are skipped and the loops carry on; any
        ' error raised makes the result False.
        On Error Resume Next

        Call SetDimensions(Rows:=Array2D.Rows(), _
                           Columns:=Array2D.Columns(), _
                           PreserveValues:=False)

        lNumRows = Array2D.Rows
        For lRow = 1 To lNumRows
            lNumCols = Array2D.Columns
            For lCol = 1 To lNumCols
                Call SetValue(Row:=lRow, _
                              Column:=lCol, _
                              Value:=Array2D.GetValue(lRow, lCol))
            Next
        Next

        If (Err.Number <> 0) Then CopyFromIUnknown = False
        On Error GoTo 0
    End Function

    Public Sub Copy(ByRef Array2D As IC2DArray)
        Dim lRow, lCol As Integer
        Dim lNumRows, lNumCols As Integer

        ' Nothing is resized: source cells beyond this array's counts are dropped, and cells the
        ' source does not cover keep their values.
        lNumRows = Array2D.Rows
        For lRow = 1 To lNumRows
            lNumCols = Array2D.Columns
            For lCol = 1 To lNumCols
                Call SetValue(Row:=lRow, _
                              Column:=lCol, _
                              Value:=Array2D.GetValue(lRow, lCol))
            Next
        Next
    End Sub

    Public Function AddRow() As Integer
        ' The snapshot is needed because the ReDim below clears the array. A 2 by 3 array becomes
        ' 3 by 3 with row 3 all zeros; an empty one becomes 1 by 1 holding 0.
        Dim oTemp As New IC2DArray
        If (Rows > 0 And Columns > 0) Then
            Call oTemp.SetDimensions(Rows:=Rows, _
                                 Columns:=Columns, _
                                 PreserveValues:=False)
            Call oTemp.Copy(Me)
        End If
        m_lRows += 1
        If m_lCols = 0 Then m_lCols = 1
        ReDim m_dValues(m_lRows, m_lCols)
        Call Copy(oTemp)
        oTemp = Nothing
        AddRow = m_lRows
    End Function

    Public Function AddColumn()
        ' Mirrors AddRow for a column and returns the new column count.
        Dim oTemp As New IC2DArray
        If (Rows > 0 And Columns > 0) Then
            Call oTemp.SetDimensions(Rows:=Rows, _
                                 Columns:=Columns, _
                                 PreserveValues:=False)
            Call oTemp.Copy(Me)
        End If
        m_lCols += 1
        If m_lRows = 0 Then m_lRows = 1
        ReDim m_dValues(m_lRows, m_lCols)
        Call Copy(oTemp)
        oTemp = Nothing
        Return m_lCols
    End Function
End Class
