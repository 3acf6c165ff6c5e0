' Builds a gear shape inside objDropParent from the values held in the per-tab data structures,
' and on OK picks the gear class from the selected tab, copies the matching fields into it and
' calls Create. When an existing gear is edited, AnyValuesChanged compares the current data with
' the typOld copies. A thickness-only change on the spur or rack tab is applied in place by
' ChangeThickness. Any other change deletes objOldGear through DeleteShape and rebuilds through
' OnCmdOK. The methods share module-level state (m_objForm, objDropParent, objEditShape,
' objOldGear, objPage, lngOldTab), and Option Strict Off is what allows the late-bound calls on
' the Object variables.
Option Strict Off
Option Explicit On

Imports ICAOCommon
Imports DordaTra

Partial Module GearMod

    '-------------------------------------------------------------------------------
    ' CXOK
    '
    ' Figures out which tab is selected and calls the appropriate gear class
    ' to do all the work.
    '-------------------------------------------------------------------------------
    Public Sub OnCmdOK()
        ' Only the five listed tab indices do anything; any other selected index falls through the
        ' Select without creating a gear.
        Select Case m_objForm.ctlTab.SelectedIndex
            Case TabIndices.Spur ' This is a spur gear.
                Dim SpurGearObj As New SpurGear
                With SpurGearObj
                    ' Every property comes from typSpurGearData, which must already hold the
                    ' dialog's values before OK is handled; nothing here reads the edit boxes
                    ' directly.
                    .Internal = typSpurGearData.bInternal
                    .GearThickness = typSpurGearData.dblGearThickness
                    .HoleRadius = typSpurGearData.dblHoleRadius
                    .PitchRadius = typSpurGearData.dblPitchRadius
                    .NumberOfTeeth = typSpurGearData.intNumberTeeth
                    .ToothProfile = typSpurGearData.lngToothProfile
                    .PressureAngle = typSpurGearData.dblPressureAngle
                    .FilletTeeth = typSpurGearData.bFilletTeeth

                    ' On Error Resume Next turns a failure inside Create into a nonzero Err.Number
                    ' that is tested next, instead of an exception leaving the Sub.
                    On Error Resume Next
                    .Create(objDropParent)
                    ' Under Option Strict Off a nonzero Err.Number is treated as True, so any
                    ' error code, positive or negative, takes the cleanup branch.
                    If Err.Number Then
                        ' Removes the shape referenced by ICSpurGear from the Shapes of the first
                        ' group component of objDropParent, so the failed gear is taken out before
                        ' the error message appears.
                        objDropParent.Components(DordaTra.EyeShapeComponentTypes.eyeGroup).Item(1).Shapes.Remove(SpurGearObj.ICSpurGear)
                        MessageBox.Show(My.Resources.IDS_MB_ERROR_UNABLE_TO_CREATE_SPUR_GEAR, My.Resources.IDS_MB_ERROR_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        ' Both branches restore normal error handling so that later errors in this
                        ' Sub are raised rather than silently skipped.
                        On Error GoTo 0
                    Else
                        On Error GoTo 0
                    End If
                End With
                ' Dropping the reference ends this method's hold on the gear object; the shape it
                ' created stays in the scene.
                SpurGearObj = Nothing
            Case TabIndices.Helical ' This is a helical gear.
                Dim HelicalGearObj As New HelicalGear
                With HelicalGearObj
                    .GearThickness = typHelicalGearData.dblGearThickness
                    .HoleRadius = typHelicalGearData.dblHoleRadius
                    .PitchRadius = typHelicalGearData.dblPitchRadius
                    .NumberOfTeeth = typHelicalGearData.intNumberTeeth
                    ' The stored profile is a Long code, and CType turns it into the
                    ' Gear.ToothProfiles enum; the spur case assigns the same kind of value
                    ' without a cast and relies on implicit conversion.
                    .ToothProfile = CType(typHelicalGearData.lngToothProfile, Gear.ToothProfiles)
                    .PressureAngle = typHelicalGearData.dblPressureAngle
                    .HelixAngle = typHelicalGearData.dblHelixAngle
                    ' The helical type code (0 to 3, the same codes LoadGearPicture uses for its
                    ' bitmaps) becomes a Gear.HelicalGearTypes value here.
                    .HelicalGearType = CType(typHelicalGearData.lngHelicalGearType, Gear.HelicalGearTypes)
                    .GrooveWidth = typHelicalGearData.dblGrooveWidth
                    .StaggerRatio = typHelicalGearData.dblStaggerRatio
                    .FilletTeeth = typHelicalGearData.bFilletTeeth
                    ' Helical sets Internal last and the spur case sets it first; both set it
                    ' before Create, which is the only point where it can take effect.
                    .Internal = typHelicalGearData.bInternal
                    On Error Resume Next
                    .Create(objDropParent)
                    If Err.Number Then
                        objDropParent.Components(DordaTra.EyeShapeComponentTypes.eyeGroup).Item(1).Shapes.Remove(HelicalGearObj.ICHelicalGear)
                        MessageBox.Show(My.Resources.IDS_MB_ERROR_UNABLE_TO_CREATE_HELICAL_GEAR, My.Resources.IDS_MB_ERROR_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        On Error GoTo 0
                    Else
                        On Error GoTo 0
                    End If
                End With
                HelicalGearObj = Nothing
            Case TabIndices.Bevel ' This is a bevel gear.
                ' The bevel case sets no Internal flag, and AnyValuesChanged compares no internal
                ' field for bevels either.
                Dim BevelGearObj As New BevelGear
                With BevelGearObj
                    .GearThickness = typBevelGearData.dblGearThickness
                    .HoleRadius = typBevelGearData.dblHoleRadius
                    .PitchRadius = typBevelGearData.dblPitchRadius
                    .NumberOfTeeth = typBevelGearData.intNumberTeeth
                    .ToothProfile = CType(typBevelGearData.lngToothProfile, Gear.ToothProfiles)
                    .PressureAngle = typBevelGearData.dblPressureAngle
                    .PitchAngle = typBevelGearData.dblPitchAngle
                    ' The bevel type code (0 to 3, matching the picture choices in
                    ' LoadGearPicture) is cast to Gear.BevelGearTypes.
                    .BevelGearType = CType(typBevelGearData.lngBevelGearType, Gear.BevelGearTypes)
                    .SkewAngle = typBevelGearData.dblSkewAngle
                    .ZerolAngle = typBevelGearData.dblZerolAngle
                    .FilletTeeth = typBevelGearData.bFilletTeeth
                    On Error Resume Next
                    .Create(objDropParent)
                    If Err.Number Then
                        objDropParent.Components(DordaTra.EyeShapeComponentTypes.eyeGroup).Item(1).Shapes.Remove(BevelGearObj.ICBevelGear)
                        MessageBox.Show(My.Resources.IDS_MB_ERROR_UNABLE_TO_CREATE_BEVEL_GEAR, My.Resources.IDS_MB_ERROR_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        On Error GoTo 0
                    Else
                        On Error GoTo 0
                    End If
                End With
                BevelGearObj = Nothing
            Case TabIndices.Worm ' This is a worm.
                ' A worm uses coils, lengths and pressure angle only; it has no tooth profile,
                ' fillet or hole radius to copy.
                Dim WormObj As New Worm
                With WormObj
                    .WormLength = typWormData.dblWormLength
                    .ShaftLength = typWormData.dblShaftLength
                    .PitchRadius = typWormData.dblPitchRadius
                    .NumberOfCoils = typWormData.intNumberCoils
                    .PressureAngle = typWormData.dblPressureAngle
                    On Error Resume Next
                    .Create(objDropParent)
                    If Err.Number Then
                        objDropParent.Components(DordaTra.EyeShapeComponentTypes.eyeGroup).Item(1).Shapes.Remove(WormObj.ICWorm)
                        MessageBox.Show(My.Resources.IDS_MB_ERROR_UNABLE_TO_CREATE_WORM, My.Resources.IDS_MB_ERROR_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        On Error GoTo 0
                    Else
                        On Error GoTo 0
                    End If
                End With
                WormObj = Nothing
            Case TabIndices.Rack ' This is a rack gear.
                Dim RackGearObj As New RackGear
                With RackGearObj
                    .RackThickness = typRackGearData.dblRackThickness
                    .RackLength = typRackGearData.dblRackLength
                    .BaseHeight = typRackGearData.dblBaseHeight
                    ' This CShort runs before On Error Resume Next is turned on, so a tooth count
                    ' outside Short range raises its error here instead of reaching the Err.Number
                    ' check.
                    .NumberOfTeeth = CShort(typRackGearData.intNumberTeeth)
                    .ToothProfile = CType(typRackGearData.lngToothProfile, Gear.ToothProfiles)
                    .PressureAngle = typRackGearData.dblPressureAngle
                    .FilletTeeth = typRackGearData.bFilletTeeth
                    On Error Resume Next
                    .Create(objDropParent)
                    If Err.Number Then
                        objDropParent.Components(DordaTra.EyeShapeComponentTypes.eyeGroup).Item(1).Shapes.Remove(RackGearObj.ICRackGear)
                        MessageBox.Show(My.Resources.IDS_MB_ERROR_UNABLE_TO_CREATE_RACK_GEAR, My.Resources.IDS_MB_ERROR_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        On Error GoTo 0
                    Else
                        On Error GoTo 0
                    End If
                End With
                RackGearObj = Nothing
        End Select
    End Sub

    '-------------------------------------------------------------------------------
    ' CXOK_Edit
    '
    ' Figures out which tab is selected and calls the appropriate gear class
    ' to do all the work.....when an OK is pressed and an instance is being
    ' "Edited".
    '-------------------------------------------------------------------------------
    Public Sub OnCmdOKEdit()
        ' Set by reference inside AnyValuesChanged; it starts False, so it stays False unless a
        ' spur or rack thickness difference is found.
        Dim bJustThicknessChanged As Boolean
        Dim bAnyValuesChanged As Boolean
        ' Did anything change ?  If so, just update.
        bAnyValuesChanged = AnyValuesChanged(bJustThicknessChanged)
        ' When nothing differs from the saved values the edit ends with the existing gear
        ' untouched.
        If bAnyValuesChanged Then
            ' Only the spur and rack comparisons ever set this flag, so the other gear types
            ' always go through delete and rebuild.
            If bJustThicknessChanged = True Then
                ChangeThickness()
                Exit Sub
            End If
            ' The old gear is removed before the new one is built, so a Create failure inside
            ' OnCmdOK leaves neither gear in the scene.
            DeleteShape(objOldGear)
            Call OnCmdOK()
            Exit Sub
        End If
    End Sub

    '-------------------------------------------------------------------------------
    ' CXAnyValuesChanged
    '
    ' Figure out if any of the important values in the fields changed.
    '-------------------------------------------------------------------------------
    Public Function AnyValuesChanged(Optional ByRef bJustThicknessChanged As Boolean = False) As Boolean
        ' If the tab has changed, then save that it has just as if it did

        If m_objForm.ctlTab.SelectedIndex <> lngOldTab Then
            ' A tab switch counts as a change at once and skips all field comparisons; the flag is
            ' not touched, so the caller rebuilds rather than resizing.
            AnyValuesChanged = True
            Exit Function
        End If

        ' the tab stayed the same, is this an update of an old gear (then compare values with the old values
        ' if not, there are no old values to compare new ones with, so don't bother

        Select Case m_objForm.ctlTab.SelectedIndex
            ' See which tab is selected.
            Case TabIndices.Spur ' This is a spur gear.
                ' All comparisons are exact inequality on Doubles, so even a tiny difference from
                ' the saved value counts as a change.
                If typSpurGearData.dblGearThickness <> typOldSpurGearData.dblGearThickness Then
                    AnyValuesChanged = True
                    bJustThicknessChanged = True
                End If
                ' Any non-thickness difference forces a full rebuild. Example: thickness 10 to 12
                ' with 20 teeth kept gives True and True (resize only), while thickness 10 to 12
                ' plus 20 to 24 teeth gives True and False.
                If typSpurGearData.dblHoleRadius <> typOldSpurGearData.dblHoleRadius Or _
                    typSpurGearData.dblOutsideRadius <> typOldSpurGearData.dblOutsideRadius Or _
                    typSpurGearData.dblPitchRadius <> typOldSpurGearData.dblPitchRadius Or _
                    typSpurGearData.dblRootRadius <> typOldSpurGearData.dblRootRadius Or _
                    typSpurGearData.intNumberTeeth <> typOldSpurGearData.intNumberTeeth Or _
                    typSpurGearData.lngToothProfile <> typOldSpurGearData.lngToothProfile Or _
                    typSpurGearData.dblPressureAngle <> typOldSpurGearData.dblPressureAngle Or _
                    typSpurGearData.bFilletTeeth <> typOldSpurGearData.bFilletTeeth Or _
                    typSpurGearData.bInternal <> typOldSpurGearData.bInternal Then
                    AnyValuesChanged = True
                    ' The reset is needed because the thickness test above may already have set
                    ' the flag, and a resize alone cannot apply the other changes.
                    bJustThicknessChanged = False
                End If
            Case TabIndices.Helical ' This is a helical gear.
                ' Helical thickness is lumped in with the other fields, so a thickness-only
                ' helical change still rebuilds the whole gear.
                If typHelicalGearData.dblGearThickness <> typOldHelicalGearData.dblGearThickness Or _
                    typHelicalGearData.dblHoleRadius <> typOldHelicalGearData.dblHoleRadius Or _
                    typHelicalGearData.dblOutsideRadius <> typOldHelicalGearData.dblOutsideRadius Or _
                    typHelicalGearData.dblPitchRadius <> typOldHelicalGearData.dblPitchRadius Or _
                    typHelicalGearData.dblRootRadius <> typOldHelicalGearData.dblRootRadius Or _
                    typHelicalGearData.intNumberTeeth <> typOldHelicalGearData.intNumberTeeth Or _
                    typHelicalGearData.lngToothProfile <> typOldHelicalGearData.lngToothProfile Or _
                    typHelicalGearData.dblPressureAngle <> typOldHelicalGearData.dblPressureAngle Or _
                    typHelicalGearData.dblHelixAngle <> typOldHelicalGearData.dblHelixAngle Or _
                    typHelicalGearData.lngHelicalGearType <> typOldHelicalGearData.lngHelicalGearType Or _
                    typHelicalGearData.dblGrooveWidth <> typOldHelicalGearData.dblGrooveWidth Or _
                    typHelicalGearData.dblStaggerRatio <> typOldHelicalGearData.dblStaggerRatio Or _
                    typHelicalGearData.bFilletTeeth <> typOldHelicalGearData.bFilletTeeth Or _
                    typHelicalGearData.bInternal <> typOldHelicalGearData.bInternal Then
                    AnyValuesChanged = True
                End If
            Case TabIndices.Bevel ' This is a bevel gear.
                ' The bevel comparison has no internal field, matching the bevel creation path,
                ' which sets no Internal property.
                If typBevelGearData.dblGearThickness <> typOldBevelGearData.dblGearThickness Or _
                    typBevelGearData.dblHoleRadius <> typOldBevelGearData.dblHoleRadius Or _
                    typBevelGearData.dblOutsideRadius <> typOldBevelGearData.dblOutsideRadius Or _
                    typBevelGearData.dblPitchRadius <> typOldBevelGearData.dblPitchRadius Or _
                    typBevelGearData.dblRootRadius <> typOldBevelGearData.dblRootRadius Or _
                    typBevelGearData.intNumberTeeth <> typOldBevelGearData.intNumberTeeth Or _
                    typBevelGearData.lngToothProfile <> typOldBevelGearData.lngToothProfile Or _
                    typBevelGearData.dblPressureAngle <> typOldBevelGearData.dblPressureAngle Or _
                    typBevelGearData.dblPitchAngle <> typOldBevelGearData.dblPitchAngle Or _
                    typBevelGearData.lngBevelGearType <> typOldBevelGearData.lngBevelGearType Or _
                    typBevelGearData.dblSkewAngle <> typOldBevelGearData.dblSkewAngle Or _
                    typBevelGearData.dblZerolAngle <> typOldBevelGearData.dblZerolAngle Or _
                    typBevelGearData.bFilletTeeth <> typOldBevelGearData.bFilletTeeth Then
                    AnyValuesChanged = True
                End If
            Case TabIndices.Worm ' This is a worm.
                ' For the worm no field is treated as a thickness, so any difference leads to a
                ' full rebuild.
                If typWormData.dblWormLength <> typOldWormData.dblWormLength Or _
                    typWormData.dblShaftLength <> typOldWormData.dblShaftLength Or _
                    typWormData.dblOutsideRadius <> typOldWormData.dblOutsideRadius Or _
                    typWormData.dblPitchRadius <> typOldWormData.dblPitchRadius Or _
                    typWormData.dblRootRadius <> typOldWormData.dblRootRadius Or _
                    typWormData.intNumberCoils <> typOldWormData.intNumberCoils Or _
                    typWormData.dblPressureAngle <> typOldWormData.dblPressureAngle Then
                    AnyValuesChanged = True
                End If
            Case TabIndices.Rack ' This is a rack gear.
                ' Rack thickness plays the role gear thickness plays for spurs and allows the
                ' in-place resize path.
                If typRackGearData.dblRackThickness <> typOldRackGearData.dblRackThickness Then
                    AnyValuesChanged = True
                    bJustThicknessChanged = True
                End If
                If typRackGearData.dblRackLength <> typOldRackGearData.dblRackLength Or _
                   typRackGearData.dblBaseHeight <> typOldRackGearData.dblBaseHeight Or _
                   typRackGearData.intNumberTeeth <> typOldRackGearData.intNumberTeeth Or _
                   typRackGearData.lngToothProfile <> typOldRackGearData.lngToothProfile Or _
                   typRackGearData.dblPressureAngle <> typOldRackGearData.dblPressureAngle Or _
                   typRackGearData.bFilletTeeth <> typOldRackGearData.bFilletTeeth Then
                    AnyValuesChanged = True
                    ' As with spurs, any other rack difference overrides a thickness-only result
                    ' so the rack is rebuilt.
                    bJustThicknessChanged = False
                End If
        End Select
    End Function

    '-------------------------------------------------------------------------------
    ' CXChangeThickness
    '
    ' When thickness is changed, the procedure smartly changes the size of the
    ' gear without rebuilding it.
    '-------------------------------------------------------------------------------
    Public Sub ChangeThickness()
        Dim objSceneUtils As SceneUtils = New SceneUtils

        ' These are declared as Object so their members are resolved at run time, which depends on
        ' Option Strict Off.
        Dim objGearHistory As Object
        Dim objGearPart As Object
        Dim objGearShape As Object
        Dim objGearZSizebox As Object

        Dim objUnitUtils As New UnitUtils

        ' Any failure while finding or updating the shapes is caught and shown in a message box,
        ' leaving the status bar at its last message.
        Try
            ' The status bar shows progress only while the form is visible (see SetDisplayText).
            SetDisplayText(My.Resources.IDS_SB_CHANGING_THE_THICKNESS)

            ' Get the history of the gear part.
            objGearHistory = objSceneUtils.GetShapeHistory(objDropParent)

            ' A gear being edited is resized through objEditShape; otherwise the first hexahedron
            ' shape in the drop parent's history is taken as the gear part.
            If objEditShape Is Nothing Then
                objGearPart = objGearHistory.Shapes(DordaTra.EyeShapeTypes.eyeHexahedron).Item(1)
            Else
                objGearPart = objEditShape
            End If
            ' The history is fetched again for the chosen part, because the shapes to change sit
            ' inside the part, not inside the drop parent.
            objGearHistory = objSceneUtils.GetShapeHistory(objGearPart)

            ' Get the 5th shape composite from the bottom of the part.
            objGearShape = objGearHistory.Shapes(DordaTra.EyeShapeTypes.eyeEllipsoid).Item(1)

            'Most gears have a solid component to change.

            ' Get the Z sizebox instance of the gear part.
            objGearZSizebox = objGearShape.Components(DordaTra.EyeShapeComponentTypes.eyeCylinder).Item(1)

            ' Determine which tab is selected and then begin checking for changes in the edit
            ' boxes.
            Select Case m_objForm.ctlTab.SelectedIndex

                ' Only spur and rack are handled, matching the only tabs for which
                ' AnyValuesChanged can report a thickness-only change; other tabs reach the Update
                ' calls without any value changed.
                Case TabIndices.Spur ' This is a spur gear.

                        ' The solid component variable and the sizebox height (Z, which the stored
                        ' data reads as the thickness) both receive the thickness so that the two
                        ' stay equal.
                        objGearZSizebox.Variable(CType(55, DordaTra.EyeSolidComponentVariables)).Value = typSpurGearData.dblGearThickness
                        objGearShape.Components(DordaTra.EyeShapeComponentTypes.eyeSizebox).Item(1).Variable(DordaTra.EyeSizeboxComponentVariables.eyeSizeboxZLength).Value = _
                                typSpurGearData.dblGearThickness
                        SetDisplayText(My.Resources.IDS_SB_UPDATING_SPUR_GEAR)

                Case TabIndices.Rack ' This is a rack gear.

                        ' The rack path writes dblRackThickness to the same two variables the spur
                        ' path uses, so both gear types share one resize mechanism.
                        objGearZSizebox.Variable(CType(55, DordaTra.EyeSolidComponentVariables)).Value = typRackGearData.dblRackThickness
                        objGearShape.Components(DordaTra.EyeShapeComponentTypes.eyeSizebox).Item(1).Variable(DordaTra.EyeSizeboxComponentVariables.eyeSizeboxZLength).Value = _
                            typRackGearData.dblRackThickness
                        SetDisplayText(My.Resources.IDS_SB_UPDATING_RACK_GEAR)
            End Select

            ' The shape is updated first so its geometry is recomputed from the new values, then
            ' the page is updated so the display shows it.
            objGearShape.Update()
            objPage.Update()
        Catch ex As Exception
            ' Only the exception message is shown; values already written before the failure are
            ' not rolled back.
            MessageBox.Show(ex.Message, My.Resources.IDS_MB_ERROR_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    '-------------------------------------------------------------------------------
    ' CXDeleteShape
    '
    ' This function is called when "Edit" is pressed on a previously created ICAO
    ' Gear.  It deletes the existing gear shape from the scene.
    '-------------------------------------------------------------------------------
    Public Sub DeleteShape(ByVal objShape As Object)
        Dim objSceneUtils As SceneUtils = New SceneUtils
        Dim objParent As Object

        ' objOldGear may be Nothing when no earlier gear is known; the Sub then removes nothing
        ' and the caller still builds a new gear.
        If objShape Is Nothing Then Exit Sub

        ' The parent is looked up so the shape can be removed from the history that actually
        ' contains it, whatever its depth in the scene.
        objParent = objSceneUtils.GetShapeParent(objShape)

        ' Removal goes through the parent's history Shapes collection, the same kind of collection
        ' ChangeThickness reads shapes from.
        objSceneUtils.GetShapeHistory(objParent).Shapes.Remove(objShape)
    End Sub

    '-------------------------------------------------------------------------------
    ' CXLoadGearPicture
    '
    ' Load the correct bitmap into the tab's picture box.
    '-------------------------------------------------------------------------------
    Public Sub LoadGearPicture(ByVal lngTab As Utils.TabIndices)
        ' Only the spur, helical and bevel tabs have pictures here; for worm and rack the picture
        ' boxes are left as they are.
        Select Case lngTab
            Case Utils.TabIndices.Spur
                ' Spur pictures depend only on the internal flag, so this should be called again
                ' after bInternal changes to keep the preview in step.
                If typSpurGearData.bInternal = False Then
                    m_objForm.PictureBoxSpur.Image = My.Resources.bmp101
                Else
                    m_objForm.PictureBoxSpur.Image = My.Resources.bmp102
                End If

            Case Utils.TabIndices.Helical
                ' Type codes outside 0 to 3 match no case and leave the current helical picture in
                ' place.
                Select Case typHelicalGearData.lngHelicalGearType
                    Case 0 ' 0 = eyeStraightTeeth
                        ' Each helical type has an external and an internal bitmap, so four types
                        ' and two flags give eight possible images.
                        If typHelicalGearData.bInternal = False Then
                            m_objForm.PictureBoxHelical.Image = My.Resources.bmp103
                        Else
                            m_objForm.PictureBoxHelical.Image = My.Resources.bmp104
                        End If
                    Case 1 ' 1 = eyeV_Tooth
                        If typHelicalGearData.bInternal = False Then
                            m_objForm.PictureBoxHelical.Image = My.Resources.bmp105
                        Else
                            m_objForm.PictureBoxHelical.Image = My.Resources.bmp106
                        End If
                    Case 2 ' 2 = eyeDoubleHelical
                        If typHelicalGearData.bInternal = False Then
                            m_objForm.PictureBoxHelical.Image = My.Resources.bmp107
                        Else
                            m_objForm.PictureBoxHelical.Image = My.Resources.bmp108
                        End If
                    Case 3 ' 3 = eyeVGrooved
                        If typHelicalGearData.bInternal = False Then
                            m_objForm.PictureBoxHelical.Image = My.Resources.bmp109
                        Else
                            m_objForm.PictureBoxHelical.Image = My.Resources.bmp110
                        End If
                End Select

            Case Utils.TabIndices.Bevel

                ' Bevel pictures depend only on the bevel type; bInternal is not consulted because
                ' bevels carry no internal option.
                Select Case typBevelGearData.lngBevelGearType
                    Case 0 ' 0 = eyeStraightToothBevel
                        m_objForm.PictureBoxBevel.Image = My.Resources.bmp111
                    Case 1 ' 1 = eyeSkewToothBevel
                        m_objForm.PictureBoxBevel.Image = My.Resources.bmp112
                    Case 2 ' 2 = eyeSpiralToothBevel
                        m_objForm.PictureBoxBevel.Image = My.Resources.bmp113
                    Case 3 ' 3 = eyeHypoid
                        m_objForm.PictureBoxBevel.Image = My.Resources.bmp114
                End Select

        End Select
    End Sub

    '-------------------------------------------------------------------------------
    ' CXSetDisplayText
    '
    ' Sets the status bar's display text for the parent application.
    '-------------------------------------------------------------------------------
    Public Sub SetDisplayText(ByVal strText As String)
        ' Status text is dropped while the form is hidden, so calls made during ChangeThickness
        ' before the form is shown have no effect.
        If Not m_objForm.Visible Then Exit Sub
        ' Only the first status bar item is written; the explicit Refresh makes the text appear
        ' even while a long operation keeps the message loop busy.
        m_objForm.StatusBar.Items.Item(0).Text = strText
        m_objForm.StatusBar.Refresh()
    End Sub
End Module
