' Sets up a gear-building dialog when a placeholder shape is dropped and fills its tabs with
' default spur, helical, bevel, worm and rack gear parameters. OnDrop takes the application and
' page from the dropped shape, records its position and parent, removes it from that parent's
' shape history, then shows the form modally. InitializeForm writes defaults into the module-level
' gear data structures and then copies them into the form's fields. Its length defaults are
' converted into the working units of objPage, so objPage must be set first, as OnDrop does before
' the dialog appears.
Option Strict Off
Option Explicit On

Imports ICAOCommon
Imports ICAOCommon.UnitUtils
Imports ICAOCommon.ICSystemUtils
Imports ICAOCommon.ICStructures
Imports ICAOCommon.SceneUtils
Imports ICAOCommon.SheetMetalUtils
Imports ICAOCommon.ICStructures.ICCADCommands



Partial Module GearMod

    ''' <summary>
    ''' The bInitializing flag is checked and set before any work, so a nested call made while
    ''' initialization runs returns at once without touching the data or the form.
    ''' </summary>
    Public Sub InitializeForm()
        Dim objUnit As UnitUtils = New UnitUtils


        If bInitializing = False Then
            bInitializing = True

            'initialize form
            m_objForm.ctlTab.SelectedIndex = TabIndices.Spur


            ' Lengths are given in the default unit and converted into the page's model working
            ' units, so the stored and displayed values scale with the document's units; counts
            ' and angles are not converted.
            typSpurGearData.dblGearThickness = objUnit.ConvertUnits(objPage, 0.8, ICUnit.ICDefault, ICUnit.ICModelWorkingUnits)
            typSpurGearData.dblHoleRadius = objUnit.ConvertUnits(objPage, 1.8, ICUnit.ICDefault, ICUnit.ICModelWorkingUnits)
            typSpurGearData.dblPitchRadius = objUnit.ConvertUnits(objPage, 2.5, ICUnit.ICDefault, ICUnit.ICModelWorkingUnits)
            typSpurGearData.intNumberTeeth = 24
            typSpurGearData.lngToothProfile = 0
            typSpurGearData.dblPressureAngle = 20
            typSpurGearData.bFilletTeeth = False
            typSpurGearData.bInternal = False


            'Calculate outside and root diameter of the gear
            'assumption: addendum = m and dedendum = 1.25 * m (m = module)
            typSpurGearData.dblOutsideRadius = typSpurGearData.dblPitchRadius + 1 / (typSpurGearData.intNumberTeeth / (2 * typSpurGearData.dblPitchRadius))
            ' The module is 2 * pitch radius / teeth. With a pitch radius of 2.5 working units and
            ' 24 teeth it is 5 / 24 ≈ 0.2083, giving an outside radius of about 2.7083 and a root
            ' radius of 2.5 - 0.2604 ≈ 2.2396.
            typSpurGearData.dblRootRadius = typSpurGearData.dblPitchRadius - 1.25 / (typSpurGearData.intNumberTeeth / (2 * typSpurGearData.dblPitchRadius))


            m_objForm.SetFieldValue(FIELD_SPURGEAR_THICKNESS, typSpurGearData.dblGearThickness)
            m_objForm.SetFieldValue(FIELD_SPURGEAR_BORERADIUS, typSpurGearData.dblHoleRadius)
            ' Index 1 is selected on the radius-type list of every gear tab that has one, before
            ' the radius values are written.
            m_objForm.cboSpurRadiusType.SelectedIndex = 1
            m_objForm.SetFieldValue(FIELD_SPURGEAR_OUTSIDERADIUS, typSpurGearData.dblOutsideRadius)
            m_objForm.SetFieldValue(FIELD_SPURGEAR_ROOTRADIUS, typSpurGearData.dblRootRadius)
            m_objForm.SetFieldValue(FIELD_SPURGEAR_PITCHRADIUS, typSpurGearData.dblPitchRadius)
            ' The integer tooth count goes through CDbl so that every numeric field is handed a
            ' Double.
            m_objForm.SetFieldValue(FIELD_SPURGEAR_NUMBERTEETH, CDbl(typSpurGearData.intNumberTeeth))
            m_objForm.cboSpurToothProfile.SelectedIndex = typSpurGearData.lngToothProfile
            m_objForm.SetFieldValue(FIELD_SPURGEAR_PRESSUREANGLE, typSpurGearData.dblPressureAngle)
            ' In VB, CShort(True) is -1 and CShort(False) is 0, so Math.Abs maps the Boolean to 1
            ' (Checked) or 0 (Unchecked); Option Strict Off allows the implicit conversion to
            ' CheckState.
            m_objForm.chkSpurFilletTeeth.CheckState = Math.Abs(CShort(typSpurGearData.bFilletTeeth))
            m_objForm.chkSpurInternal.CheckState = Math.Abs(CShort(typSpurGearData.bInternal))


            ' The helical defaults match the spur ones, except for a thicker blank (3 instead of
            ' 0.8) and the extra helix, groove and stagger values.
            typHelicalGearData.dblGearThickness = objUnit.ConvertUnits(objPage, 3, ICUnit.ICDefault, ICUnit.ICModelWorkingUnits)
            typHelicalGearData.dblHoleRadius = objUnit.ConvertUnits(objPage, 1.8, ICUnit.ICDefault, ICUnit.ICModelWorkingUnits)
            typHelicalGearData.dblPitchRadius = objUnit.ConvertUnits(objPage, 2.5, ICUnit.ICDefault, ICUnit.ICModelWorkingUnits)
            typHelicalGearData.intNumberTeeth = 24
            typHelicalGearData.lngToothProfile = 0
            typHelicalGearData.dblPressureAngle = 20
            typHelicalGearData.dblHelixAngle = 15
            typHelicalGearData.lngHelicalGearType = 0
            typHelicalGearData.dblGrooveWidth = objUnit.ConvertUnits(objPage, 0.5, ICUnit.ICDefault, ICUnit.ICModelWorkingUnits)
            typHelicalGearData.dblStaggerRatio = 0.5
            typHelicalGearData.bFilletTeeth = False
            typHelicalGearData.bInternal = False

            'Calculate outside and root diameter of the gear
            'assumption: addendum = m and dedendum = 1.25 * m (m = module)
            typHelicalGearData.dblOutsideRadius = typHelicalGearData.dblPitchRadius + 1 / (typHelicalGearData.intNumberTeeth / (2 * typHelicalGearData.dblPitchRadius))
            ' The pitch radius and tooth count are the same as the spur defaults, so the same
            ' radii result: about 2.7083 outside and 2.2396 root when the working unit equals the
            ' default unit.
            typHelicalGearData.dblRootRadius = typHelicalGearData.dblPitchRadius - 1.25 / (typHelicalGearData.intNumberTeeth / (2 * typHelicalGearData.dblPitchRadius))

            m_objForm.SetFieldValue(FIELD_HELICALGEAR_THICKNESS, typHelicalGearData.dblGearThickness)
            m_objForm.SetFieldValue(FIELD_HELICALGEAR_BORERADIUS, typHelicalGearData.dblHoleRadius)
            m_objForm.cboHelicalRadiusType.SelectedIndex = 1
            m_objForm.SetFieldValue(FIELD_HELICALGEAR_OUTSIDERADIUS, typHelicalGearData.dblOutsideRadius)
            m_objForm.SetFieldValue(FIELD_HELICALGEAR_ROOTRADIUS, typHelicalGearData.dblRootRadius)
            m_objForm.SetFieldValue(FIELD_HELICALGEAR_PITCHRADIUS, typHelicalGearData.dblPitchRadius)
            m_objForm.SetFieldValue(FIELD_HELICALGEAR_NUMBERTEETH, CDbl(typHelicalGearData.intNumberTeeth))
            m_objForm.cboHelicalToothProfile.SelectedIndex = typHelicalGearData.lngToothProfile
            m_objForm.SetFieldValue(FIELD_HELICALGEAR_PRESSUREANGLE, typHelicalGearData.dblPressureAngle)
            m_objForm.SetFieldValue(FIELD_HELICALGEAR_HELIXANGLE, typHelicalGearData.dblHelixAngle)
            m_objForm.cboHelicalType.SelectedIndex = typHelicalGearData.lngHelicalGearType
            m_objForm.SetFieldValue(FIELD_HELICALGEAR_GROOVEWIDTH, typHelicalGearData.dblGrooveWidth)
            m_objForm.SetFieldValue(FIELD_HELICALGEAR_STAGGERRATIO, typHelicalGearData.dblStaggerRatio)
            ' The groove width and stagger ratio are filled in but their labels and text boxes are
            ' disabled, matching the default helical type index 0.
            m_objForm.lblHelicalGrooveWidth.Enabled = False
            m_objForm.lblHelicalStaggerRatio.Enabled = False
            m_objForm.txtHelicalGrooveWidth.Enabled = False
            m_objForm.txtHelicalStaggerRatio.Enabled = False
            m_objForm.chkHelicalFilletTeeth.CheckState = Math.Abs(CShort(typHelicalGearData.bFilletTeeth))
            m_objForm.chkHelicalInternal.CheckState = Math.Abs(CShort(typHelicalGearData.bInternal))


            ' No bevel thickness is set here, because it is derived below from the other bevel
            ' values.
            typBevelGearData.dblHoleRadius = objUnit.ConvertUnits(objPage, 0.75, ICUnit.ICDefault, ICUnit.ICModelWorkingUnits)
            typBevelGearData.dblPitchRadius = objUnit.ConvertUnits(objPage, 2.5, ICUnit.ICDefault, ICUnit.ICModelWorkingUnits)
            typBevelGearData.intNumberTeeth = 24
            typBevelGearData.lngToothProfile = 0
            typBevelGearData.dblPressureAngle = 20
            typBevelGearData.dblPitchAngle = 45
            typBevelGearData.lngBevelGearType = 0
            typBevelGearData.dblSkewAngle = 10
            typBevelGearData.dblZerolAngle = 2
            typBevelGearData.bFilletTeeth = False

            'calculate thickness, outside and root diameter of the gear
            typBevelGearData.dblGearThickness = CalculateBevelSizes(1)
            ' These calls come after every other bevel default has been assigned. As the
            ' assignments show, selector 1 yields the thickness, 3 the outside radius and 4 the
            ' root radius.
            typBevelGearData.dblOutsideRadius = CalculateBevelSizes(3)
            typBevelGearData.dblRootRadius = CalculateBevelSizes(4)


            m_objForm.SetFieldValue(FIELD_BEVELGEAR_BORERADIUS, typBevelGearData.dblHoleRadius)
            m_objForm.cboBevelRadiusType.SelectedIndex = 1
            m_objForm.SetFieldValue(FIELD_BEVELGEAR_OUTSIDERADIUS, typBevelGearData.dblOutsideRadius)
            m_objForm.SetFieldValue(FIELD_BEVELGEAR_ROOTRADIUS, typBevelGearData.dblRootRadius)
            m_objForm.SetFieldValue(FIELD_BEVELGEAR_PITCHRADIUS, typBevelGearData.dblPitchRadius)
            m_objForm.SetFieldValue(FIELD_BEVELGEAR_NUMBERTEETH, CDbl(typBevelGearData.intNumberTeeth))
            m_objForm.cboBevelToothProfile.SelectedIndex = typBevelGearData.lngToothProfile
            m_objForm.SetFieldValue(FIELD_BEVELGEAR_PRESSUREANGLE, typBevelGearData.dblPressureAngle)
            m_objForm.SetFieldValue(FIELD_BEVELGEAR_PITCHANGLE, typBevelGearData.dblPitchAngle)
            m_objForm.cboBevelType.SelectedIndex = typBevelGearData.lngBevelGearType
            m_objForm.SetFieldValue(FIELD_BEVELGEAR_SKEWANGLE, typBevelGearData.dblSkewAngle)
            m_objForm.SetFieldValue(FIELD_BEVELGEAR_ZEROLANGLE, typBevelGearData.dblZerolAngle)
            ' The skew and zerol angle controls start disabled, while their values are still
            ' written, matching the default bevel type index 0.
            m_objForm.lblBevelSkewAngle.Enabled = False
            m_objForm.txtBevelSkewAngle.Enabled = False
            m_objForm.lblBevelZerolAngle.Enabled = False
            m_objForm.txtBevelZerolAngle.Enabled = False
            m_objForm.chkBevelFilletTeeth.CheckState = Math.Abs(CShort(typBevelGearData.bFilletTeeth))


            ' The bevel thickness is written to its field after all other bevel fields and
            ' controls have been set.
            m_objForm.SetFieldValue(FIELD_BEVELGEAR_THICKNESS, typBevelGearData.dblGearThickness)


            typWormData.dblWormLength = objUnit.ConvertUnits(objPage, 5, ICUnit.ICDefault, ICUnit.ICModelWorkingUnits)
            typWormData.dblShaftLength = objUnit.ConvertUnits(objPage, 8, ICUnit.ICDefault, ICUnit.ICModelWorkingUnits)
            typWormData.dblPitchRadius = objUnit.ConvertUnits(objPage, 2.5, ICUnit.ICDefault, ICUnit.ICModelWorkingUnits)
            typWormData.intNumberCoils = 4
            typWormData.dblPressureAngle = 20

            'Calculate outside and root diameter of the gear
            'assumption: addendum = m and dedendum = 1.25 * m (m = module)
            typWormData.dblOutsideRadius = typWormData.dblPitchRadius + 1 / ((typWormData.intNumberCoils + 1.4) / (2 * typWormData.dblPitchRadius))
            ' The worm uses the coil count plus 1.4 in place of a tooth count. With 4 coils and a
            ' pitch radius of 2.5, the module is 5 / 5.4 ≈ 0.9259, so the outside radius ≈ 3.4259
            ' and the root radius ≈ 2.5 - 1.1574 = 1.3426.
            typWormData.dblRootRadius = typWormData.dblPitchRadius - 1.25 / ((typWormData.intNumberCoils + 1.4) / (2 * typWormData.dblPitchRadius))


            m_objForm.SetFieldValue(FIELD_WORM_THREADEDLENGTH, typWormData.dblWormLength)
            m_objForm.SetFieldValue(FIELD_WORM_SHAFTLENGTH, typWormData.dblShaftLength)
            m_objForm.cboWormRadiusType.SelectedIndex = 1
            m_objForm.SetFieldValue(FIELD_WORM_OUTSIDERADIUS, typWormData.dblOutsideRadius)
            m_objForm.SetFieldValue(FIELD_WORM_ROOTRADIUS, typWormData.dblRootRadius)
            m_objForm.SetFieldValue(FIELD_WORM_PITCHRADIUS, typWormData.dblPitchRadius)
            m_objForm.SetFieldValue(FIELD_WORM_NUMBERCOILS, CDbl(typWormData.intNumberCoils))
            m_objForm.SetFieldValue(FIELD_WORM_PRESSUREANGLE, typWormData.dblPressureAngle)


            ' The rack has no radii; its thickness, length and base height are converted lengths,
            ' and it defaults to 12 teeth.
            typRackGearData.dblRackThickness = objUnit.ConvertUnits(objPage, 0.8, ICUnit.ICDefault, ICUnit.ICModelWorkingUnits)
            typRackGearData.dblRackLength = objUnit.ConvertUnits(objPage, 5, ICUnit.ICDefault, ICUnit.ICModelWorkingUnits)
            typRackGearData.dblBaseHeight = objUnit.ConvertUnits(objPage, 1, ICUnit.ICDefault, ICUnit.ICModelWorkingUnits)
            typRackGearData.intNumberTeeth = 12
            typRackGearData.lngToothProfile = 0
            typRackGearData.dblPressureAngle = 20
            typRackGearData.bFilletTeeth = False


            m_objForm.SetFieldValue(FIELD_RACKGEAR_THICKNESS, typRackGearData.dblRackThickness)
            m_objForm.SetFieldValue(FIELD_RACKGEAR_LENGTH, typRackGearData.dblRackLength)
            m_objForm.SetFieldValue(FIELD_RACKGEAR_BASEHEIGHT, typRackGearData.dblBaseHeight)
            m_objForm.SetFieldValue(FIELD_RACKGEAR_NUMBERTEETH, CDbl(typRackGearData.intNumberTeeth))
            m_objForm.cboRackToothProfile.SelectedIndex = typRackGearData.lngToothProfile
            m_objForm.SetFieldValue(FIELD_RACKGEAR_PRESSUREANGLE, typRackGearData.dblPressureAngle)
            m_objForm.chkRackFilletTeeth.CheckState = Math.Abs(CShort(typRackGearData.bFilletTeeth))


            ' The flag is cleared only after every tab has been filled, so a later call runs the
            ' full initialization again.
            bInitializing = False
        End If

        ' Runs whether or not initialization was skipped, releasing the helper on both paths.
        objUnit = Nothing
    End Sub

    ''' <summary>
    ''' Handles the drop of a placeholder shape. It captures the application and page, records where
    ''' the shape was dropped, detaches it from its parent's history, and then blocks in the modal
    ''' dialog.
    ''' </summary>
    Public Sub OnDrop(objDummyShape As Object)
        ' The UI culture is set before the form is constructed on the next lines.
        SetUiCulture()

        Dim objScene As SceneUtils = New SceneUtils

        m_objForm = New UIForm

        ' objDummyShape is typed Object, so Application and ActivePage are resolved late-bound at
        ' run time, which Option Strict Off permits; objPage is what later unit conversions read.
        objApp = objDummyShape.Application
        objPage = objApp.ActivePage

        ' The position is read from the shape while it is still in the scene, before it is removed
        ' below.
        cGearPosition.Shape = objDummyShape
        cGearPosition.GetShapePosition()

        ' The parent is looked up from the shape itself, so this must happen before the shape is
        ' removed from the parent's history.
        objDropParent = objScene.GetShapeParent(objDummyShape)

        ' The placeholder is removed from the parent's shape history, so it is not kept as part of
        ' that history.
        objScene.GetShapeHistory(objDropParent).Shapes.Remove(objDummyShape)

        m_objForm.InitializeServers()
        ' ShowDialog is modal, so OnDrop returns only after the dialog closes, with the globals
        ' set above still in place for the form's use.
        m_objForm.ShowDialog()
    End Sub
End Module
