Option Strict Off
Option Explicit On

Imports ICAOStandard
Imports CXAOCommon

Module Threads
    Public Const PI As Double = 3.14159265358979

' ---------------------------------------------------------------------------
' FUNCTION NAME:  DetermineThreads()
'
' DEFINITION:     This function controls tasks associated with finding the
'                 appropriate thread standards and designations based upon
'                 the selected diameter.
'
' ARGUMENTS:      ByRef Diameter As Double
'                     The current selected diameter to match to
'                     thread standards.
'                 ByRef pDlg As UIForm
'                     The dialog whose thread designations are updated.
'
' RETURN VALUES:  None
' ---------------------------------------------------------------------------

    Public Sub DetermineThreads(ByRef Diameter As Double, ByRef pDlg As UIForm)
        GetThreadTypes()
        Dim tsThreadStds As New ThreadingStandards

        'determine the threading units
        If pDlg.cboUnits.SelectedIndex = 1 Then
            tsThreadStds.Metric = True
        Else
            tsThreadStds.Metric = False
        End If

        'update information from dialog
        tsThreadStds.MajorDiameter = Diameter
        tsThreadStds.SetDesignations()

        'set private designations variable to private designations
        'variable in ThreadingStandards object
        pDlg.SetThreadingStandard(tsThreadStds)
        UIHelper.UpdateDesignationsFromStandard(tsThreadStds, pDlg, True)
    End Sub

    Public Sub DetermineDiameter(ByVal Designation As String, ByRef pDlg As UIForm)
        Dim tsThreadStds As New ThreadingStandards
        Dim nDiameter As Double, nIndex As Short

        'NOTE:  This function would only be called
        '       when the tap designations are altered
        '       and the outer diameter should follow
        '       base upon the original design

        'determine the threading units
        If pDlg.cboUnits.SelectedIndex = 1 Then
            tsThreadStds.Metric = True
        Else
            tsThreadStds.Metric = False
        End If

        nDiameter = tsThreadStds.GetDiameterFromDesignation(Designation)

        'convert the returned diameter according to the
        'working units before setting the diameter value
        If pDlg.cboUnits.SelectedIndex = 1 Then
            ' The diameter variable is held in centimetres: 10 mm becomes 1, and 0.25 in becomes
            ' 0.635.
            HoleVariables.Variable(1, 18).Value = nDiameter / 10
        Else
            HoleVariables.Variable(1, 18).Value = nDiameter * 2.54
        End If

        RefreshValues(pDlg)

        ' The thread list is emptied first; it is refilled only if the diameter is found below.
        pDlg.cboThreadType.Items.Clear()

        'find the diameter value in the drop down list for
        'hole diameters and set it so that the thread designations
        'will be accurately found in the drop down list.
        For nIndex = 0 To pDlg.cboHDiameter.Items.Count - 1
            ' This is an exact Double match; if no list entry matches, the threads are not rebuilt
            ' and the list stays empty.
            If nDiameter = CDbl(pDlg.cboHDiameter.Items(nIndex)) Then
                pDlg.cboHDiameter.SelectedIndex = nIndex

                DetermineThreads(nDiameter, pDlg)
                Exit For
            End If
        Next
        tsThreadStds = Nothing
    End Sub
    Public Sub SetThreadTexture(ByRef pHole As Object, ByRef strDesignation As String, Optional ByVal nHoleType As Integer = 0)
        Dim pLinkedHoles As Object
        Dim nThreadsPerInch As Double
        Dim j As Integer

        ' Get number of Threads per inch
        If HoleVariables.Variable(1, 15).Value <> -1 Then
            ' * Setting Tap thread texture to the tapped chamfer faces of the selected
            ' * hole.  Note that SetThreadImage sets additional thread texture to
            ' * each of the thread-relief bores, if they exist.
            objAppPage.Update()

            nThreadsPerInch = GetThreadsPerInch(strDesignation)
            SetThreadImage(pHole, nThreadsPerInch, nHoleType)

            ' * Setting Tap ThreadImages for all the planar links (CB/Spotface),
            ' * if any exists and if the relative Threaded Tap length is beyond the link
            pLinkedHoles = pHole.Links

            ' Linked counterbores and spotfaces get the same threads per inch and hole type as the
            ' main hole.
            For j = 1 To pLinkedHoles.Count
                SetThreadImage(pLinkedHoles.Item(j), nThreadsPerInch, nHoleType)
            Next j
        Else
            pHole.RemoveSurFinishFromShapeByCurveID(3)
            pHole.RemoveSurFinishFromShapeByCurveID(4)
        End If

    End Sub
    Public Function GetThreadsPerInch(ByRef strDesignation As String) As Double
        Dim bUserWantsRealThds As Boolean, nPitchStart As Integer
        Dim ndx As Integer, cPoint As String, nThreadsPerInch As Double
        Dim nPntNdx As Integer
        Dim strLower As String
        Dim bSearching As Boolean

        If HoleVariables.Variable(1, 14).Value = 0 Then ' Real Thds Flag
            bUserWantsRealThds = True
        End If

        If bUserWantsRealThds Then
            strLower = LCase(strDesignation)
            ' Real-thread mode reads inch designations: the threads-per-inch count sits between
            ' the last dash and the first "u" of the series name.
            nPntNdx = InStr(strLower, "u")
            ' A designation with no "u" falls back to 28 threads per inch.
            If nPntNdx = 0 Then ' Error Case
                nThreadsPerInch = 28
            Else
                ndx = nPntNdx - 1
                bSearching = True
                Do While bSearching
                    If ndx >= 1 Then
                        cPoint = Mid(strLower, ndx, 1)
                        If cPoint = "-" Then
                            nPitchStart = ndx + 1
                            bSearching = False
                        Else
                            ndx = ndx - 1
                        End If
                    Else
                        nThreadsPerInch = 28
                        bSearching = False
                    End If
                Loop
                nPntNdx = nPntNdx - 1

                ' Pitch text lies between the dash and the character before the "u", so the space
                ' is dropped: "1/4-20 UNC" gives "u" at 8, dash at 4, and Mid(s, 5, 2) = "20".
                If nPitchStart > 0 Then
                    cPoint = Mid(strLower, nPitchStart, nPntNdx - nPitchStart)
                    nThreadsPerInch = UIHelper.AfxCDbl(cPoint)
                End If
            End If
        ElseIf LCase(Left(strDesignation, 1)) = "m" Then
            strLower = LCase(strDesignation)

            ' Metric designations carry the pitch in millimetres after the "x": "M10x1.5" gives
            ' 25.4 / 1.5, about 16.93 threads per inch.
            nPntNdx = InStr(strLower, "x")
            If nPntNdx = 0 Then ' Error Case
                nThreadsPerInch = 28
            Else

                cPoint = Right(strLower, Len(strLower) - nPntNdx)
                ' A non-numeric pitch after the "x" falls back to 28.
                If IsNumeric(cPoint) Then
                    nThreadsPerInch = 25.4 / UIHelper.AfxCDbl(cPoint)
                Else
                    nThreadsPerInch = 28
                End If
            End If
        ElseIf (nHoleType = HoleData.EHoleTypes.HT_TaperThread) Then
            Dim nUnderTaperTapLoc As Integer
            Dim nThreadIndex As Integer
            Dim strTempThreadDesignations As String
            nUnderTaperTapLoc = InStr(1, strDesignation, My.Resources.IDS_DG_CHK_TAPER)
            ' strDesignation is ByRef, so the caller's string is also cut back to the part before
            ' the taper label.
            strDesignation = strDesignation.Substring(0, (nUnderTaperTapLoc - 1))
            For nThreadIndex = 1 To nCountOfTaperThread
                strTempThreadDesignations = TaperThreadTypes(nThreadIndex)
                strTempThreadDesignations = strTempThreadDesignations.Trim()
                If strDesignation <> String.Empty And strDesignation.Equals(strTempThreadDesignations) Then
                    ' Taper pitches are in millimetres; a zero or negative pitch falls back to 28
                    ' instead of dividing by it.
                    If TaperThreadPitch(nThreadIndex) > 0 Then
                        nThreadsPerInch = 25.4 / TaperThreadPitch(nThreadIndex)
                    Else
                        nThreadsPerInch = 28
                    End If
                    Exit For
                End If
            Next
        End If
        GetThreadsPerInch = nThreadsPerInch
    End Function
End Module
