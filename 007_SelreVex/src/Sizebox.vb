'''<summary>
''' Module managing the ways the sizebox updates must be handled
'''</summary>
Module Sizebox

    ''' <summary>
    ''' Module-level sizebox object handle, kept between calls like the other globals here.
    ''' </summary>
    Public g_objSizebox As Object
    ''' <summary>
    ''' Height scale factor, written by OnSizeboxUpdate and read by SizeboxHandlingAutospace and
    ''' SizeboxHandlingAutofill. Because it is module-level, it keeps its previous value whenever
    ''' OnSizeboxUpdate skips assigning it.
    ''' </summary>
    Public g_dblHeightRatio As Double
    ''' <summary>
    ''' Radius scale factor, written by OnSizeboxUpdate in the non-default branch and read by the
    ''' Autospace and Autofill handlers.
    ''' </summary>
    Public g_dblRadiusRatio As Double
    ''' <summary>
    ''' New sizebox extents, indexed by ICSizeboxExtension (height, base radius, final radius).
    ''' OnSizeboxUpdate reads them as already set and only raises entries that fall below the
    ''' profile size.
    ''' </summary>
    Public g_dblNewSizeboxDims(0 To 3) As Double

    '''<summary>
    ''' Function called when an update is detected on the helix sizebox
    '''</summary>
    ''' <param name="objHelix">The helix to be updated</param>
    Public Sub OnSizeboxUpdate(ByRef objHelix As Object)
        Dim tNewHelix As CHelixData
        Dim dblBaseDim As Double
        Dim dblMovingDim As Double
        Dim dblMovingDimRatio As Double

        ' Marks that the current helix work comes from a sizebox edit, not from the selection
        ' callback.
        eHelixContext = ICHelix_Contexts.ICContext_Sizebox

        ' cEditHelix is a fresh read of the helix. Its SizeboxDimension values serve as the old
        ' sizebox sizes in the ratio denominators, and it is passed to DispatchHelix beside the
        ' modified copy.
        cEditHelix = New CHelixData
        cEditHelix.GetDataFromHelix(objHelix, tApp.objPage)
        cEditHelix.Helix = objHelix

        ' tNewHelix is a second, independent read of the same helix. The handlers scale this copy
        ' and then dispatch it.
        tNewHelix = New CHelixData
        tNewHelix.GetDataFromHelix(objHelix, tApp.objPage)
        tNewHelix.Helix = objHelix


        ' The Default behaviour needs no ratios, so this whole computation is skipped and
        ' g_dblHeightRatio and g_dblRadiusRatio keep their earlier values.
        If cEditHelix.SizeboxBehavior <> ICSizeboxHandling.ICSizeboxHandlingDefault Then

            'in case of a custom cross section:
            'it may happen that the values for the base and maximum are the old ones
            'so pick the values from the new helix object again to compute dblBaseDim and dblMovingDim
            If cEditHelix.CrossSectionType <> CHelixData.ICHelix_CrossSections.ICCrossSection_Custom Then
                ' Profile data is re-read from the helix only when the cross section is not
                ' Custom. The Custom profile box is taken as already stored.
                tNewHelix.GetProfileDataFromHelix(tNewHelix.Helix, tApp.objPage)
            End If

            ' The vertical extent of the profile is the floor for the sizebox height, and its
            ' horizontal extent (next line) is the floor for the radii.
            dblBaseDim = tNewHelix.ProfileBoundingBox(CHelixData.ICHelix_CustXSecDims.ICHelixDim_YMax) - tNewHelix.ProfileBoundingBox(CHelixData.ICHelix_CustXSecDims.ICHelixDim_YMin)
            dblMovingDim = tNewHelix.ProfileBoundingBox(CHelixData.ICHelix_CustXSecDims.ICHelixDim_XMax) - tNewHelix.ProfileBoundingBox(CHelixData.ICHelix_CustXSecDims.ICHelixDim_XMin)

            'compute the ratios
            'dblBaseDim and dblMovingDim are always positive
            'However if the bounding box is smaller than the moving dimension, we will have
            'g_dblNewSizeboxDims(Y) < g_dblNewSizeboxDims(X)
            'That's not possible, so ajust tPreviousSizeboxDims.dblSizeboxHeight
            'IMPORTANT -> The new extensions (the one modified and used from now on) has already been
            'copied to PreviousSizeboxDims.
            If g_dblNewSizeboxDims(CHelixData.ICSizeboxExtension.ICSizeboxHeight) < dblBaseDim Then
                ' The height is raised to the profile height so the numerator below cannot go
                ' negative.
                g_dblNewSizeboxDims(CHelixData.ICSizeboxExtension.ICSizeboxHeight) = dblBaseDim
            End If
            ' Only the part of the height above the profile is scaled. For example, new height 30,
            ' profile 10 and old height 20 give (30-10)/(20-10) = 2.
            dblMovingDimRatio = (g_dblNewSizeboxDims(CHelixData.ICSizeboxExtension.ICSizeboxHeight) - dblBaseDim) / (cEditHelix.SizeboxDimension(CHelixData.ICSizeboxExtension.ICSizeboxHeight) - dblBaseDim)

            'if the ratio is too small, abort
            If System.Math.Abs(dblMovingDimRatio) > 0.00001 Then
                ' A near-zero ratio would collapse the helix, so in that case the previous
                ' g_dblHeightRatio is kept.
                g_dblHeightRatio = dblMovingDimRatio
            End If

            'Is Radius_Base or Radius_Final vary
            If g_dblNewSizeboxDims(CHelixData.ICSizeboxExtension.ICSizeboxRadius_Base) > g_dblNewSizeboxDims(CHelixData.ICSizeboxExtension.ICSizeboxRadius_Final) Then
                'same fix for the moving dimension
                If g_dblNewSizeboxDims(CHelixData.ICSizeboxExtension.ICSizeboxRadius_Base) < dblMovingDim Then
                    ' The larger radius is the one that drives scaling. It is clamped to the
                    ' profile width the same way the height is.
                    g_dblNewSizeboxDims(CHelixData.ICSizeboxExtension.ICSizeboxRadius_Base) = dblMovingDim
                End If
                ' Works like the height ratio. For example, new base 12, profile width 2 and old
                ' base 7 give (12-2)/(7-2) = 2.
                g_dblRadiusRatio = (g_dblNewSizeboxDims(CHelixData.ICSizeboxExtension.ICSizeboxRadius_Base) - dblMovingDim) / (cEditHelix.SizeboxDimension(CHelixData.ICSizeboxExtension.ICSizeboxRadius_Base) - dblMovingDim)
            Else
                'same fix for the moving dimension
                If g_dblNewSizeboxDims(CHelixData.ICSizeboxExtension.ICSizeboxRadius_Final) < dblMovingDim Then
                    ' When the final radius is the larger one, or the two are equal, it is the one
                    ' clamped and used.
                    g_dblNewSizeboxDims(CHelixData.ICSizeboxExtension.ICSizeboxRadius_Final) = dblMovingDim
                End If
                g_dblRadiusRatio = (g_dblNewSizeboxDims(CHelixData.ICSizeboxExtension.ICSizeboxRadius_Final) - dblMovingDim) / (cEditHelix.SizeboxDimension(CHelixData.ICSizeboxExtension.ICSizeboxRadius_Final) - dblMovingDim)
            End If


            ' Absolute values keep the later multiplications from flipping the sign of heights,
            ' pitches or radii.
            g_dblHeightRatio = System.Math.Abs(g_dblHeightRatio)
            g_dblRadiusRatio = System.Math.Abs(g_dblRadiusRatio)
        End If


        ' Any SizeboxBehavior value not listed falls through with no update.
        Select Case cEditHelix.SizeboxBehavior

            Case ICSizeboxHandling.ICSizeboxHandlingDefault
                ' Receives the unscaled copy, since Default does not use the ratios.
                Call SizeboxHandlingDefault(tNewHelix)
            Case ICSizeboxHandling.ICSizeboxHandlingAutofill
                Call SizeboxHandlingAutofill(tNewHelix)
            Case ICSizeboxHandling.ICSizeboxHandlingAutospace
                Call SizeboxHandlingAutospace(tNewHelix)
        End Select

    End Sub

    '''<summary>
    ''' Function called when an update is detected on the helix sizebox
    ''' and which behavior is "Default"
    '''</summary>
    ''' <param name="cNewHelix">The new helix (after the update)</param>
    Public Sub SizeboxHandlingDefault(ByRef cNewHelix As CHelixData)
        ' The helix is updated first, so the sizebox dimensions recorded next reflect the updated
        ' shape before the data is stored on the page.
        Call cNewHelix.Helix.Update()

        Call cNewHelix.UpdateSizeboxDimensions
        Call cNewHelix.SetDataLocally(tApp.objPage)

    End Sub

    '''<summary>
    ''' Function called when an update is detected on the helix sizebox
    ''' and which behavior is "Autospace"
    '''</summary>
    ''' <param name="cNewHelix">The new helix (after the update)</param>
    Public Sub SizeboxHandlingAutospace(ByRef cNewHelix As CHelixData)

        ' The status form stays open across DispatchHelix and is closed once it returns.
        Call CreateStatusFormInstance()

        ' Height and both pitches share one factor, so the height-to-pitch proportion stays the
        ' same and the turns spread out or close up.
        cNewHelix.Height = cNewHelix.Height * g_dblHeightRatio
        cNewHelix.Pitch(SelreVex.CHelixData.ICHelix_Pitches.ICPitch_Initial) = cNewHelix.Pitch(SelreVex.CHelixData.ICHelix_Pitches.ICPitch_Initial) * g_dblHeightRatio
        cNewHelix.Pitch(SelreVex.CHelixData.ICHelix_Pitches.ICPitch_Final) = cNewHelix.Pitch(SelreVex.CHelixData.ICHelix_Pitches.ICPitch_Final) * g_dblHeightRatio

        Dim strError As String

        Dim dblTaper As Double
        Dim dblNewRadiusFinal As Double
        ' How the radii scale depends on which two quantities define the radius.
        Select Case cNewHelix.RadiusCalculation
            Case SelreVex.CHelixData.ICRadiusCalculation.ICRadiusCalculation_BaseFinal
                cNewHelix.Radius(SelreVex.CHelixData.ICHelix_Radii.ICRadius_Base) = cNewHelix.Radius(SelreVex.CHelixData.ICHelix_Radii.ICRadius_Base) * g_dblRadiusRatio
                cNewHelix.Radius(SelreVex.CHelixData.ICHelix_Radii.ICRadius_Final) = cNewHelix.Radius(SelreVex.CHelixData.ICHelix_Radii.ICRadius_Final) * g_dblRadiusRatio

            Case SelreVex.CHelixData.ICRadiusCalculation.ICRadiusCalculation_BaseAngle

                ' In base-plus-angle mode only the larger of the two radii is scaled by the ratio.
                If cNewHelix.Radius(SelreVex.CHelixData.ICHelix_Radii.ICRadius_Base) > cNewHelix.Radius(SelreVex.CHelixData.ICHelix_Radii.ICRadius_Final) Then
                    cNewHelix.Radius(SelreVex.CHelixData.ICHelix_Radii.ICRadius_Base) = cNewHelix.Radius(SelreVex.CHelixData.ICHelix_Radii.ICRadius_Base) * g_dblRadiusRatio
                Else
                    cNewHelix.Radius(SelreVex.CHelixData.ICHelix_Radii.ICRadius_Final) = cNewHelix.Radius(SelreVex.CHelixData.ICHelix_Radii.ICRadius_Final) * g_dblRadiusRatio
                End If
            Case SelreVex.CHelixData.ICRadiusCalculation.ICRadiusCalculation_FinalAngle
                ' The cone angle is converted to an offset from vertical, in radians.
                dblTaper = (cNewHelix.RadiusAngle - 90) * System.Math.PI / 180
                ' Despite its name, this variable holds the scaled base radius.
                dblNewRadiusFinal = cNewHelix.Radius(SelreVex.CHelixData.ICHelix_Radii.ICRadius_Base) * g_dblRadiusRatio
                ' The final radius is base minus height times tan(angle-90°). For example, angle
                ' 45, base 8 and height 10 give 8+10 = 18. Angle 135 gives 8-10 = -2, which leads
                ' to the fallback below. Height here is already scaled.
                dblTaper = dblNewRadiusFinal - cNewHelix.Height * System.Math.Tan(dblTaper)

                ' A zero or negative final radius cannot be built, so the helix becomes a cylinder
                ' at the scaled base radius and the user is told.
                If dblTaper <= 0 Then
                    cNewHelix.RadiusCalculation = SelreVex.CHelixData.ICRadiusCalculation.ICRadiusCalculation_BaseFinal
                    cNewHelix.Radius(SelreVex.CHelixData.ICHelix_Radii.ICRadius_Base) = dblNewRadiusFinal
                    cNewHelix.Radius(SelreVex.CHelixData.ICHelix_Radii.ICRadius_Final) = dblNewRadiusFinal

                    strError = My.Resources.IDS_MB_SIZEBOX_HANDLING_OVERLAP_1 & Environment.NewLine &
                        My.Resources.IDS_MB_SIZEBOX_HANDLING_OVERLAP_2 & Environment.NewLine &
                        My.Resources.IDS_MB_SIZEBOX_HANDLING_OVERLAP_3 & Environment.NewLine &
                        My.Resources.IDS_MB_SIZEBOX_HANDLING_OVERLAP_4
                    DisplaySizeboxMessage(strError)
                Else
                    cNewHelix.Radius(SelreVex.CHelixData.ICHelix_Radii.ICRadius_Base) = dblNewRadiusFinal
                    cNewHelix.Radius(SelreVex.CHelixData.ICHelix_Radii.ICRadius_Final) = dblTaper
                End If
        End Select

        ' Any real height change switches the height definition to initial-plus-final.
        If g_dblHeightRatio <> 1 Then
            cNewHelix.HeightCalculation = SelreVex.CHelixData.ICHeightCalculation.ICHeightCalculation_InitialFinal
        End If

        ' The scaled copy and the earlier read are dispatched together.
        Call DispatchHelix(cNewHelix, cEditHelix)
        Call DestructStatusFormInstance()

    End Sub

    '''<summary>
    ''' Function called when an update is detected on the helix sizebox
    ''' and which behavior is "Autofill"
    '''</summary>
    ''' <param name="cNewHelix">The new helix (after the update)</param>
    Public Sub SizeboxHandlingAutofill(ByRef cNewHelix As CHelixData)

        Call CreateStatusFormInstance()


        ' Autofill scales only the height and leaves the pitches unchanged, so the number of turns
        ' follows the new height. A near-zero ratio leaves the height as it is.
        If g_dblHeightRatio > 0.00001 Then

            cNewHelix.Height = cNewHelix.Height * g_dblHeightRatio

        End If

        Dim strError As String

        Dim dblTaper As Double
        Dim dblNewRadiusFinal As Double
        Select Case cNewHelix.RadiusCalculation
            Case SelreVex.CHelixData.ICRadiusCalculation.ICRadiusCalculation_BaseFinal
                cNewHelix.Radius(SelreVex.CHelixData.ICHelix_Radii.ICRadius_Base) = cNewHelix.Radius(SelreVex.CHelixData.ICHelix_Radii.ICRadius_Base) * g_dblRadiusRatio
                cNewHelix.Radius(SelreVex.CHelixData.ICHelix_Radii.ICRadius_Final) = cNewHelix.Radius(SelreVex.CHelixData.ICHelix_Radii.ICRadius_Final) * g_dblRadiusRatio

            Case SelreVex.CHelixData.ICRadiusCalculation.ICRadiusCalculation_BaseAngle

                ' Same rule as in Autospace: only the larger radius is scaled.
                If cNewHelix.Radius(SelreVex.CHelixData.ICHelix_Radii.ICRadius_Base) > cNewHelix.Radius(SelreVex.CHelixData.ICHelix_Radii.ICRadius_Final) Then
                    cNewHelix.Radius(SelreVex.CHelixData.ICHelix_Radii.ICRadius_Base) = cNewHelix.Radius(SelreVex.CHelixData.ICHelix_Radii.ICRadius_Base) * g_dblRadiusRatio
                Else
                    cNewHelix.Radius(SelreVex.CHelixData.ICHelix_Radii.ICRadius_Final) = cNewHelix.Radius(SelreVex.CHelixData.ICHelix_Radii.ICRadius_Final) * g_dblRadiusRatio
                End If
            Case SelreVex.CHelixData.ICRadiusCalculation.ICRadiusCalculation_FinalAngle
                dblTaper = (cNewHelix.RadiusAngle - 90) * System.Math.PI / 180
                dblNewRadiusFinal = cNewHelix.Radius(SelreVex.CHelixData.ICHelix_Radii.ICRadius_Base) * g_dblRadiusRatio
                ' Uses the height after the optional scaling above. For example, angle 90 gives
                ' tan 0, so both radii equal the scaled base.
                dblTaper = dblNewRadiusFinal - cNewHelix.Height * System.Math.Tan(dblTaper)

                ' Same cylinder fallback and message as in Autospace when the computed final
                ' radius is not positive.
                If dblTaper <= 0 Then
                    cNewHelix.RadiusCalculation = SelreVex.CHelixData.ICRadiusCalculation.ICRadiusCalculation_BaseFinal
                    cNewHelix.Radius(SelreVex.CHelixData.ICHelix_Radii.ICRadius_Base) = dblNewRadiusFinal
                    cNewHelix.Radius(SelreVex.CHelixData.ICHelix_Radii.ICRadius_Final) = dblNewRadiusFinal

                    strError = My.Resources.IDS_MB_SIZEBOX_HANDLING_OVERLAP_1 & Environment.NewLine &
                        My.Resources.IDS_MB_SIZEBOX_HANDLING_OVERLAP_2 & Environment.NewLine &
                        My.Resources.IDS_MB_SIZEBOX_HANDLING_OVERLAP_3 & Environment.NewLine &
                        My.Resources.IDS_MB_SIZEBOX_HANDLING_OVERLAP_4
                    DisplaySizeboxMessage(strError)
                Else
                    cNewHelix.Radius(SelreVex.CHelixData.ICHelix_Radii.ICRadius_Base) = dblNewRadiusFinal
                    cNewHelix.Radius(SelreVex.CHelixData.ICHelix_Radii.ICRadius_Final) = dblTaper
                End If

            Case SelreVex.CHelixData.ICRadiusCalculation.ICRadiusCalculation_FinalLimit
        End Select


        If g_dblHeightRatio <> 1 Then
            ' Unlike Autospace, a height change here switches the height definition to initial
            ' only.
            cNewHelix.HeightCalculation = SelreVex.CHelixData.ICHeightCalculation.ICHeightCalculation_Initial
        End If


        Call DispatchHelix(cNewHelix, cEditHelix)

        Call DestructStatusFormInstance()

    End Sub

    '''<summary>
    ''' Function called displaying an error message
    '''</summary>
    ''' <param name="strMessage">The message to be displayed</param>
    Public Sub DisplaySizeboxMessage(ByRef strMessage As String)

        ' Shows a single OK box with an information icon under the sizebox title. It blocks until
        ' the user closes it.
        Call MessageBox.Show(strMessage, My.Resources.IDS_MB_SIZEBOX_HANDLING_TITLE, MessageBoxButtons.OK,
                             MessageBoxIcon.Information)

    End Sub


    Public Sub SetUpdateDenied(ByRef objHelix As Object)
        ' Writes 1 into tool variable 21 of the helix. SetUpdateAllowed writes 0 into the same
        ' slot.
        Call SetVariable(objHelix, 21, 1)
    End Sub

    Public Sub SetUpdateAllowed(ByRef objHelix As Object)
        Call SetVariable(objHelix, 21, 0)
    End Sub

    '************************************************************************
    ' Function sets variable through config tool
    '************************************************************************
    Private Sub SetVariable(ByRef objShape As Object,
                                  ByRef lngVariableIndex As Integer,
                                  ByRef dblValue As Double)
        ' Shapes without a tool component are left untouched, and no error is raised.
        If objShape.Components(DordaTra.EyeShapeComponentTypes.EyeShapeComponentTool).Count > 0 Then
            ' Only the first tool component is written, at row 1 of the variable table.
            objShape.Components(DordaTra.EyeShapeComponentTypes.EyeShapeComponentTool).Item(1).Variable(1, lngVariableIndex).Value = dblValue
        End If

    End Sub

End Module
