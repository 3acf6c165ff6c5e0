' Builds one shared dimension table for a family of self-clinching fasteners and hands it out
' column by column. Each Set...Dimensions function chooses inch or metric values, sizes the table
' through RedimDimensionsForSMFasteners, then fills it a row at a time with SetRowValues. Callers
' then read a column with GetDimensionTableColumn. The table is indexed (column, row) from 1, and
' the module fields hold its size so filling and reading agree. Only one fastener's table exists
' at a time, because each Set call replaces the previous contents and CleanUpValues empties it.
Option Explicit On
' HISTORY:
'
' 04/11/2000
'    Added module level variable | m_lColumns; removed Resize constant.
'    You can not use ReDim Preserve to change both | rows | and | columns |
'    at the same time.  Modifed the way the | RedimDimensionsForSMFasteners | and
'    | SetRowValues | functions worked. (19373, 19509)

Module SMFasteners
    'KETOS DIMENSIONS
    '
    'KETOS TABLE 4-37 and 4-39
    'For Table 4-37: A=2, B=3, S=4, M=5, H=6
    'For Table 4-39: A=7 (used in public function; not in the table)
    Public Const KSCS_A As Short = 2, KSCS_B As Short = 3, KSCS_S As Short = 4, KSCS_M As Short = 5, KSCS_H As Short = 6, KSCS_D As Short = 7
    'KETOS TABLE 4-38
    Public Const SCFHS_S As Short = 2, SCFHS_H As Short = 3
    'KETOS TABLE 4-40
    Public Const SCTSS_T As Short = 2, SCTSS_S As Short = 3, SCTSS_H As Short = 4
    'KETOS TABLE 4-41
    Public Const SCHSS_T As Short = 2, SCHSS_S As Short = 3, SCHSS_H As Short = 4
    'KETOS TABLE 4-43
    Public Const SCDPS_B As Short = 2, SCDPS_E As Short = 3, SCDPS_C As Short = 4, SCDPS_H As Short = 5
    'KETOS TABLE 4-57
    Public Const SCLDS_S As Short = 2, SCLDS_H As Short = 3

    'Derive the dimension table values for the insert fastener
    '
    Private m_lRows As Integer
    ''' <summary>
    ''' Column count set by RedimDimensionsForSMFasteners. SetRowValues uses it to reject rows of
    ''' the wrong width, and a zero here makes GetDimensionTableColumn report that no table is
    ''' loaded.
    ''' </summary>
    Private m_lColumns As Integer
    '
    Public Function GetDimensionTableColumn(ByRef Column As Integer, ByRef dValues() As Double) As Boolean
        Dim I As Integer
        GetDimensionTableColumn = True
        ' Both counts must be positive for the read to happen. After CleanUpValues the column
        ' count is zero, so this returns False even though m_lRows keeps its last value.
        If m_lRows > 0 And m_lColumns > 0 Then
            ReDim dValues(m_lRows)
            For I = 1 To m_lRows
                ' Column is not checked against m_lColumns, so a column past the redimensioned
                ' width raises an out-of-range exception.
                dValues(I) = dblDimensionsTable(Column, I)
            Next
        Else
            GetDimensionTableColumn = False
        End If
    End Function
    '
    Public Sub CleanUpValues()
        ' The table is freed and the column count cleared. Any later read fails until a Set
        ' function sizes the table again.
        Erase dblDimensionsTable
        m_lColumns = 0
    End Sub
    Public Sub RedimDimensionsForSMFasteners(ByRef Rows As Integer, ByRef Columns As Integer)
        ' The first bound is the column and the second the row, matching the (column, row)
        ' indexing used everywhere else. A plain ReDim discards earlier contents, and each
        ' dimension starts at 0, so index 0 stays unused.
        ReDim dblDimensionsTable(Columns, Rows)   ' Change order for Dimensions.txt;
        m_lColumns = Columns
        m_lRows = Rows
    End Sub

    '
    Public Sub SetRowValues(ByRef Row As Integer, ParamArray Values() As Object)
        Dim I As Integer
        Dim lLBound As Integer = 0
        Dim lUBound As Integer = 0
        '
        lLBound = LBound(Values)
        lUBound = UBound(Values)
        ' A row is written only when the number of values equals the column count. Otherwise the
        ' call does nothing and raises no error. For SetRowValues(1, 0.086, 0.08, 0.112) on a
        ' 3-column table, LBound 0 and UBound 2 give 3 values, written to columns 1, 2 and 3 of
        ' row 1.
        If lUBound - lLBound + 1 = m_lColumns Then
            For I = lLBound To lUBound
                ' I - lLBound + 1 shifts the 0-based argument position to a 1-based column, and
                ' each Object value is converted to Double when stored. Row is not range-checked.
                dblDimensionsTable(I - lLBound + 1, Row) = Values(I)
            Next
        End If
    End Sub
    '
    ' NOTE: all the rows for this sub must follow
    '   those specified for the ICAOStandard Config file
    '   (FASTENERS.ICF).
    '   All dimensions are in inches.
    '
    Public Function SetSelfClinchingLowDisplacementHeadStudDimensions(ByRef Metric As Boolean) As Boolean
        Dim Rows As Integer
        Dim Columns As Integer
        ' Every Set function follows this shape: size the table, then write rows 1 to n in order.
        ' The Rows variable serves first as the table height and then as the current row number.
        If Not Metric Then
            Rows = 5
            Columns = 3
            RedimDimensionsForSMFasteners(Rows, Columns)
            Rows = 1
            ' The first column rises from row to row (0.086 up to 0.19 in this branch), so the row
            ' number orders the entries by that first value.
            SetRowValues(Rows, 0.086, 0.08, 0.112)
            Rows = 2
            SetRowValues(Rows, 0.112, 0.085, 0.138)
            Rows = 3
            SetRowValues(Rows, 0.138, 0.09, 0.164)
            Rows = 4
            SetRowValues(Rows, 0.164, 0.09, 0.19)
            Rows = 5
            SetRowValues(Rows, 0.19, 0.1, 0.225)
        Else
            Rows = 5
            Columns = 3
            RedimDimensionsForSMFasteners(Rows, Columns)
            Rows = 1
            SetRowValues(Rows, 2.5, 2.1, 3.15)
            Rows = 2
            SetRowValues(Rows, 3.0, 2.1, 3.65)
            Rows = 3
            SetRowValues(Rows, 3.5, 2.3, 4.15)
            Rows = 4
            SetRowValues(Rows, 4.0, 2.4, 4.65)
            Rows = 5
            SetRowValues(Rows, 5.0, 2.7, 5.9)
        End If
        ' Set to True on both branches, since no path in this function reports failure.
        SetSelfClinchingLowDisplacementHeadStudDimensions = True
    End Function

    Public Function SetSelfClinchingDogPointStudDimensions(ByRef Metric As Boolean) As Boolean
        Dim Rows As Integer
        Dim Columns As Integer
        '
        If Not Metric Then
            ' Five values per row here, so each SetRowValues call must pass exactly five or that
            ' row stays at zero.
            Rows = 6
            Columns = 5
            RedimDimensionsForSMFasteners(Rows, Columns)
            Rows = 1
            SetRowValues(Rows, 0.138, 0.098, 0.05, 0.086, 0.172)
            Rows = 2
            SetRowValues(Rows, 0.164, 0.099, 0.055, 0.111, 0.222)
            Rows = 3
            SetRowValues(Rows, 0.19, 0.127, 0.065, 0.124, 0.248)
            Rows = 4
            SetRowValues(Rows, 0.25, 0.149, 0.085, 0.173, 0.346)
            Rows = 5
            SetRowValues(Rows, 0.313, 0.164, 0.105, 0.228, 0.456)
            Rows = 6
            SetRowValues(Rows, 0.375, 0.182, 0.125, 0.285, 0.57)
            '
        Else
            Rows = 6
            Columns = 5
            RedimDimensionsForSMFasteners(Rows, Columns)
            Rows = 1
            SetRowValues(Rows, 3.5, 1.88, 1.27, 2.4, 4.8)
            Rows = 2
            SetRowValues(Rows, 4.0, 2.26, 1.4, 2.79, 5.58)
            Rows = 3
            SetRowValues(Rows, 5.0, 2.48, 1.78, 3.66, 7.32)
            Rows = 4
            SetRowValues(Rows, 6.0, 3.05, 2.03, 4.37, 8.74)
            Rows = 5
            SetRowValues(Rows, 8.0, 3.73, 2.67, 6.05, 12.1)
            Rows = 6
            SetRowValues(Rows, 10.0, 4.37, 3.43, 7.72, 15.44)
        End If
        ' Always True, whichever branch ran.
        SetSelfClinchingDogPointStudDimensions = True
    End Function

    Public Function SetSelfClinchingHighStrengthStudDimensions(ByRef Metric As Boolean) As Boolean
        Dim Rows As Integer
        Dim Columns As Integer
        '
        If Not Metric Then
            ' Both unit branches give four rows of four values, so a column read returns the same
            ' length either way.
            Rows = 4
            Columns = 4
            RedimDimensionsForSMFasteners(Rows, Columns)
            Rows = 1
            SetRowValues(Rows, 0.19, 0.04, 0.105, 0.3)
            Rows = 2
            SetRowValues(Rows, 0.25, 0.05, 0.125, 0.38)
            Rows = 3
            SetRowValues(Rows, 0.313, 0.07, 0.14, 0.48)
            Rows = 4
            SetRowValues(Rows, 0.375, 0.085, 0.155, 0.58)
        Else
            Rows = 4
            Columns = 4
            RedimDimensionsForSMFasteners(Rows, Columns)
            Rows = 1
            SetRowValues(Rows, 5.0, 1.14, 2.7, 7.8)
            Rows = 2
            SetRowValues(Rows, 6.0, 1.27, 2.8, 9.4)
            Rows = 3
            SetRowValues(Rows, 8.0, 1.78, 3.5, 12.5)
            Rows = 4
            SetRowValues(Rows, 10.0, 2.29, 4.1, 15.7)
        End If
        Return True
    End Function

    Public Function SetSelfClinchingThinSheetStudDimensions(ByRef Metric As Boolean) As Boolean
        Dim Rows As Integer
        Dim Columns As Integer
        If Not Metric Then
            Rows = 5
            Columns = 4
            RedimDimensionsForSMFasteners(Rows, Columns)
            Rows = 1
            SetRowValues(Rows, 0.086, 0.025, 0.07, 0.141)
            Rows = 2
            SetRowValues(Rows, 0.112, 0.025, 0.07, 0.176)
            Rows = 3
            SetRowValues(Rows, 0.138, 0.025, 0.07, 0.203)
            Rows = 4
            SetRowValues(Rows, 0.164, 0.025, 0.07, 0.234)
            Rows = 5
            SetRowValues(Rows, 0.19, 0.025, 0.09, 0.25)
        Else
            ' The metric table has three rows against five for inch sizes. Callers must take the
            ' row count from the returned column rather than assume the inch length.
            Rows = 3
            Columns = 4
            RedimDimensionsForSMFasteners(Rows, Columns)
            Rows = 1
            SetRowValues(Rows, 3.0, 0.64, 1.8, 4.5)
            Rows = 2
            SetRowValues(Rows, 4.0, 0.64, 1.8, 5.8)
            Rows = 3
            SetRowValues(Rows, 5.0, 0.64, 2.3, 6.4)

        End If
        Return True
    End Function


    '
    Public Function SetSelfClinchingFlushHeadStudDimensions(ByRef Metric As Boolean) As Boolean
        Dim Rows As Integer
        Dim Columns As Integer
        '
        If Not Metric Then
            ' Seven rows of three values in both branches, so each column read returns seven
            ' entries.
            Rows = 7
            Columns = 3
            RedimDimensionsForSMFasteners(Rows, Columns)
            Rows = 1
            SetRowValues(Rows, 0.086, 0.075, 0.144)
            Rows = 2
            SetRowValues(Rows, 0.112, 0.085, 0.176)
            Rows = 3
            SetRowValues(Rows, 0.138, 0.09, 0.206)
            Rows = 4
            SetRowValues(Rows, 0.164, 0.09, 0.237)
            Rows = 5
            SetRowValues(Rows, 0.19, 0.1, 0.256)
            Rows = 6
            SetRowValues(Rows, 0.25, 0.135, 0.337)
            Rows = 7
            SetRowValues(Rows, 0.313, 0.16, 0.376)
            '
        Else
            Rows = 7
            Columns = 3
            RedimDimensionsForSMFasteners(Rows, Columns)
            Rows = 1
            SetRowValues(Rows, 2.5, 1.95, 4.1)
            Rows = 2
            SetRowValues(Rows, 3.0, 2.1, 4.6)
            Rows = 3
            SetRowValues(Rows, 3.5, 2.25, 5.3)
            Rows = 4
            SetRowValues(Rows, 4.0, 2.4, 5.9)
            Rows = 5
            SetRowValues(Rows, 5.0, 2.7, 6.5)
            Rows = 6
            SetRowValues(Rows, 6.0, 3.0, 8.2)
            Rows = 7
            SetRowValues(Rows, 8.0, 3.7, 9.6)
        End If
        Return True

    End Function
    '--------------------------------------------------

    Public Function SetKeyholeSelfClinchingStandoffDimensions(ByRef Metric As Boolean) As Boolean
        Dim Rows As Integer
        Dim Columns As Integer
        '
        If Not Metric Then
            ' A single row of seven values, so GetDimensionTableColumn returns one entry, at index
            ' 1, for any column from 1 to 7.
            Rows = 1
            Columns = 7
            RedimDimensionsForSMFasteners(Rows, Columns)
            Rows = 1
            SetRowValues(Rows, 0.212, 0.099, 0.177, 0.068, 0.108, 0.25, 0.216)
        Else
            Rows = 1
            Columns = 7
            RedimDimensionsForSMFasteners(Rows, Columns)
            Rows = 1
            SetRowValues(Rows, 5.38, 2.5, 4.5, 1.72, 2.75, 6.35, 5.5)

        End If
        ' As with the other Set functions, success is reported unconditionally.
        Return True
    End Function

End Module
