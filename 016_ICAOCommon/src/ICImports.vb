' Imports a B-spline from a text file of numbers into the first selected profile on the host
' application's active page. ImportBSpline shows a file form, and the form's IsFileValid event is
' answered here. The file is read line by line by GetBSplineDataFromFile, and
' SetBSplineDataTo2DArray splits each line into a new row of an IC2DArray. The rows are checked
' against a coordinate limit after unit scaling, and then SetBSplineDataToProfile builds the
' curve. All host objects are reached late-bound through Object variables.
Imports System.IO
Imports System.Globalization
Imports System.Runtime.InteropServices

<Guid("6AD57179-FCBF-3C7C-A1D0-AC6B1B5E4232"), ProgId("ICAOCommon.ICImports")> _
Public Class ICImports

#Region "   Constants"
    ''' <summary>
    ''' Limit on the absolute value of each imported X and Y after multiplying by the active page's
    ''' units scale; one point over it rejects the whole import.
    ''' </summary>
    Const MAX_COORD_VALUE As Short = 1000
#End Region

#Region "   Member Variables"
    ''' <summary>
    ''' Declared WithEvents so the form's IsFileValid event reaches the handler below; a new form is
    ''' created on each import.
    ''' </summary>
    WithEvents m_cBSplineForm As frmImportBSpline
#End Region

#Region "   Public Methods"
    ''' <summary>
    ''' Runs the whole import against the late-bound host object. Each failure path shows a warning
    ''' and returns without changing the page. When nothing is selected, the data is read and
    ''' checked, but no curve is added and no message is shown.
    ''' </summary>
    Public Sub ImportBSpline(ByRef objApplication As Object)
        Dim BSplineData As IC2DArray
        Dim Profile As Object
        Dim bSizeOK As Boolean
        Dim i As Integer
        Dim dScaleUnit As Double

        If objApplication.Pages.Count = 0 Then
            AfxMessageBox(My.Resources.IDS_MB_IMPORT_BSPLINE_NO_SCENE_OPEN)
            Exit Sub
        End If

        m_cBSplineForm = New frmImportBSpline
        m_cBSplineForm.ShowDialog()

        If m_cBSplineForm.NotCanceled = True Then
            ' Nothing comes back only when reading threw; a missing file yields an empty array
            ' instead.
            BSplineData = GetBSplineDataFromFile(m_cBSplineForm.Filename)
            If BSplineData Is Nothing Then
                AfxMessageBox(My.Resources.IDS_MB_IMPORT_BSPLINE_BAD_FILE)
                Exit Sub
            End If

            bSizeOK = True
            dScaleUnit = objApplication.ActivePage.UnitsScale(CType(2, DordaTra.EyeUnitTypes))

            ' Only columns 1 and 2 are tested. For example, with a scale of 10 a value of 100.5
            ' gives 1005, which exceeds 1000 and stops the loop.
            For i = 1 To BSplineData.Rows
                If ((Math.Abs(BSplineData.GetValue(i, 1) * dScaleUnit) > MAX_COORD_VALUE) Or _
                    (Math.Abs(BSplineData.GetValue(i, 2) * dScaleUnit) > MAX_COORD_VALUE)) Then
                    bSizeOK = False
                    Exit For
                End If
            Next i

            If bSizeOK = True Then
                If objApplication.ActivePage.SelectedItems.Count > 0 Then
                    ' The first selected item becomes the target profile; SelectedItems is indexed
                    ' from 1 here.
                    Profile = objApplication.ActivePage.SelectedItems.Item(1)
                    SetBSplineDataToProfile(Profile, BSplineData)

                    BSplineData = Nothing
                    Profile = Nothing
                End If
            Else
                AfxMessageBox(My.Resources.IDS_MB_BSPLINE_COORDS_TOO_LARGE_1 + Environment.NewLine + _
                              My.Resources.IDS_MB_BSPLINE_COORDS_TOO_LARGE_2)
            End If
        End If
    End Sub
#End Region

#Region "   Private Methods"
    ''' <summary>
    ''' The warnings from this class go through here, with the import title and a warning icon; the
    ''' success notice does not.
    ''' </summary>
    Private Sub AfxMessageBox(ByRef Message As String)
        MessageBox.Show(Message, My.Resources.IDS_MB_IMPORT_BSPLINE_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Warning)
    End Sub

    ''' <summary>
    ''' Answers the form through ByRef FileOK. A file whose reading threw fails with no message. A
    ''' file parsed to fewer than 2 rows or 2 columns shows the bad-file message; a missing file
    ''' parses to 0 rows and so takes this message path.
    ''' </summary>
    Private Sub m_cBSplineForm_IsFileValid(ByRef Filename As String, ByRef FileOK As Boolean) Handles m_cBSplineForm.IsFileValid
        Dim BSplineData As IC2DArray
        Dim bRV As Boolean = True

        'Open file and check that at least 2 points are present
        BSplineData = GetBSplineDataFromFile(Filename)
        If Not BSplineData Is Nothing Then
            If BSplineData.Rows < 2 Or BSplineData.Columns < 2 Then
                AfxMessageBox(My.Resources.IDS_MB_IMPORT_BSPLINE_BAD_FILE)
                bRV = False
            End If
        Else
            bRV = False
        End If

        FileOK = bRV
    End Sub

    'Load a BSpline import file into an IC2DArray
    Private Function GetBSplineDataFromFile(ByVal Filename As String) As IC2DArray
        Dim sLineIn As String
        Dim reader As StreamReader = Nothing
        Dim BSplineData As New IC2DArray

        ' A missing file skips reading and returns the empty array. Any exception while opening,
        ' reading or parsing closes the reader and returns Nothing, discarding rows already read.
        Try
            If File.Exists(Filename) Then
                reader = New StreamReader(Filename)

                ' Peek returns -1 at end of stream, so every line, blank ones included, is passed
                ' on; blank lines add no row.
                While reader.Peek() <> -1
                    sLineIn = reader.ReadLine()
                    SetBSplineDataTo2DArray(sLineIn, BSplineData)
                End While

                reader.Close()
            End If
        Catch ex As Exception
            If reader IsNot Nothing Then
                reader.Close()
            End If
            BSplineData = Nothing
        End Try

        Return BSplineData
    End Function

    'Set BSplineData to the IC2DArray
    Private Sub SetBSplineDataTo2DArray(ByVal Line As String, ByRef Array2D As IC2DArray)
        Dim bRowStarted As Boolean
        Dim i As Integer
        Dim col As Integer
        Dim char_pos As Integer
        Dim end_pos As Integer
        Dim num_str As String
        Dim decimal_character As String

        ' i is the 1-based start of the next token and also the loop flag: 0 ends the loop, so an
        ' empty line never enters it.
        If Len(Line) > 0 Then
            i = 1
            bRowStarted = False   'Flag which indicates whether new line is required
            col = 0
        Else
            i = 0
        End If

        ' A comma counts as a separator only when the current culture does not use it as the
        ' decimal separator; in such a culture "1,5 2,5" is read as two numbers split by the
        ' space.
        decimal_character = CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator

        While (i)
            ' Separators are tried in the order tab, comma, space, each searched from i to the end
            ' of the line, so a tab anywhere later wins over an earlier comma. Example "1.5,2.5"
            ' in a decimal-point culture: the comma at 4 gives token "1.5" into column 1, then i=5
            ' finds no separator, and the end branch puts "2.5" into column 2.
            end_pos = InStr(i, Line, vbTab)
            If (end_pos = 0) And (decimal_character <> ",") Then end_pos = InStr(i, Line, ","c)
            If (end_pos = 0) Then end_pos = InStr(i, Line, " "c)
            If (end_pos) Then
                num_str = Mid(Line, i, (end_pos - i))
                ' Empty tokens from doubled separators and non-numeric tokens are skipped without
                ' using up a column. A row is added only at the first numeric token, so a line of
                ' pure text adds nothing.
                If (IsNumeric(num_str)) Then
                    If (Not bRowStarted) Then
                        'New line - Setup new row
                        Array2D.AddRow()
                        bRowStarted = True
                    End If
                    col = col + 1
                    ' Columns grow to fit the widest line read so far.
                    While (col > Array2D.Columns)
                        Array2D.AddColumn()
                    End While
                    Array2D.SetValue(Array2D.Rows, col, CDbl(num_str))
                End If
                i = end_pos + 1
            Else
                'End of line
                num_str = Mid(Line, i, ((Len(Line) + 1) - i))
                If (IsNumeric(num_str)) Then
                    If (Not bRowStarted) Then
                        'New line - Setup new row
                        Array2D.AddRow()
                        bRowStarted = True
                    End If
                    col = col + 1
                    While (col > Array2D.Columns)
                        Array2D.AddColumn()
                    End While
                    Array2D.SetValue(Array2D.Rows, col, CDbl(num_str))
                End If
                i = 0
            End If
        End While
    End Sub

    ''' <summary>
    ''' Needs at least 2 rows and 2 columns. Adds a new component of type 3 to the profile, starts
    ''' it at row 1 and ends it at the last row, then defines its shape with every row as a fit
    ''' point.
    ''' </summary>
    Private Sub SetBSplineDataToProfile(ByRef Profile As Object, ByRef Array2D As IC2DArray)
        Dim BSpline As Object
        Dim BSplineCurve As Object
        Dim dX1 As Double
        Dim dY1 As Double
        Dim dX2 As Double
        Dim dY2 As Double
        Dim bClosed As Boolean
        Dim dFitPnts(,) As Double
        Dim ii As Integer

        'First curve will be either an open or closed bspline
        BSpline = Profile.Components(CType(3, DordaTra.EyeShapeComponentTypes)).Add
        dX1 = Array2D.GetValue(1, 1)
        dY1 = Array2D.GetValue(1, 2)
        BSpline.SetStartPoint(dX1, dY1)
        dX2 = Array2D.GetValue(Array2D.Rows, 1)
        dY2 = Array2D.GetValue(Array2D.Rows, 2)
        BSplineCurve = BSpline.AddBSplineTo(dX2, dY2)

        ' The curve counts as closed only when the first and last points match exactly, with no
        ' tolerance.
        If dX1 = dX2 And dY1 = dY2 Then bClosed = True

        ' Fit-point rows are 0-based, so file row ii goes to ii-1, and only columns 1 and 2 are
        ' filled; column 0 stays 0.
        ReDim dFitPnts(Array2D.Rows - 1, 2)

        For ii = 1 To Array2D.Rows
            dX1 = Array2D.GetValue(ii, 1)
            dY1 = Array2D.GetValue(ii, 2)
            dFitPnts(ii - 1, 1) = dX1
            dFitPnts(ii - 1, 2) = dY1
        Next ii

        BSplineCurve.SetDefinitionByFitPoints(3, False, bClosed, dFitPnts, Nothing, Nothing)
        BSpline.Closed = bClosed

        ' Refreshes the page so the new curve shows, then confirms with an information box.
        Profile.Application.ActivePage.Update()
        MessageBox.Show(My.Resources.IDS_MB_IMPORT_BSPLINE_SUCCESSFUL, My.Resources.IDS_MB_IMPORT_BSPLINE_TITLE, MessageBoxButtons.OK, _
                        MessageBoxIcon.Information)
    End Sub
#End Region

End Class
