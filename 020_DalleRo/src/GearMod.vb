' Replaces the visible text of the gear dialog's window title, tab captions, frame captions,
' labels, checkboxes, combo box entries and OK/Cancel buttons with strings from the project
' resources. One routine does all of this by writing into the form held in Utils.m_objForm, so
' that form must exist and be built before the call. Every assignment goes through that shared
' form reference, and none depends on another, so the statements can be run in any order. Option
' Strict Off keeps member access on the form loosely checked at compile time, so a misnamed
' control may only fail when this code runs.
Option Strict Off
Option Explicit On

Imports IRONCADLib
Imports System.Windows.Forms
Imports System

Partial Module GearMod

    ' Purpose: This sub will set the strings on the dialog
    '          to the string defined in the string resource.
    Public Sub SetTextOnControls()

        ' The caption is read from My.Resources, so the text the user sees depends on the resource
        ' set that matches the current UI culture.
        Utils.m_objForm.Text = My.Resources.IDS_DG_WINDOW_TITLE


        ' The tab pages are addressed by position, not by name, so the tab control must hold at
        ' least five pages in the order spur, helical, bevel, worm, rack. With fewer pages the
        ' TabPages indexer throws, and if the pages are reordered in the designer they get the
        ' wrong captions.
        Utils.m_objForm.ctlTab.TabPages().Item(0).Text = My.Resources.IDS_DG_TAB_SPUR
        Utils.m_objForm.ctlTab.TabPages().Item(1).Text = My.Resources.IDS_DG_TAB_HELICAL
        Utils.m_objForm.ctlTab.TabPages().Item(2).Text = My.Resources.IDS_DG_TAB_BEVEL
        Utils.m_objForm.ctlTab.TabPages().Item(3).Text = My.Resources.IDS_DG_TAB_WORM
        Utils.m_objForm.ctlTab.TabPages().Item(4).Text = My.Resources.IDS_DG_TAB_RACK


        ' The size and teeth frame captions on all five tabs share the same two resource strings.
        ' Editing one of those resources changes every tab at once.
        Utils.m_objForm.frameSpurSizeProperties.Text = My.Resources.IDS_DG_FRAME_SIZE_PROPERTIES

        Utils.m_objForm.frameSpurTeethProperties.Text = My.Resources.IDS_DG_FRAME_TEETH_PROPERTIES

        Utils.m_objForm.frameHelicalSizeProperties.Text = My.Resources.IDS_DG_FRAME_SIZE_PROPERTIES

        Utils.m_objForm.frameHelicalTeethProperties.Text = My.Resources.IDS_DG_FRAME_TEETH_PROPERTIES

        Utils.m_objForm.frameHelicalType.Text = My.Resources.IDS_DG_FRAME_HELICAL_TYPE

        Utils.m_objForm.frameBevelSizeProperties.Text = My.Resources.IDS_DG_FRAME_SIZE_PROPERTIES

        Utils.m_objForm.frameBevelTeethProperties.Text = My.Resources.IDS_DG_FRAME_TEETH_PROPERTIES

        Utils.m_objForm.frameBevelType.Text = My.Resources.IDS_DG_FRAME_BEVEL_TYPE

        Utils.m_objForm.frameWormSizeProperties.Text = My.Resources.IDS_DG_FRAME_SIZE_PROPERTIES

        Utils.m_objForm.frameWormTeethProperties.Text = My.Resources.IDS_DG_FRAME_TEETH_PROPERTIES

        Utils.m_objForm.frameRackSizeProperties.Text = My.Resources.IDS_DG_FRAME_SIZE_PROPERTIES

        Utils.m_objForm.frameRackTeethProperties.Text = My.Resources.IDS_DG_FRAME_TEETH_PROPERTIES

        ' The label assignments are grouped by tab, and each group repeats the same shared
        ' resources under control names prefixed Spur, Helical, Bevel, Worm or Rack.
        Utils.m_objForm.lblSpurThickness.Text = My.Resources.IDS_DG_LBL_THICKNESS

        ' The colon is added in code rather than taken from the resource. Every bore radius label
        ' in this routine is built the same way, so the resource text should not carry its own
        ' trailing colon.
        Utils.m_objForm.lblSpurBoreRadius.Text = My.Resources.IDS_DG_LBL_BORE_RADIUS & ":"

        ' Setting Items.Item(n) replaces an entry that is already in the combo box, so the box
        ' must be filled in the designer with at least three entries beforehand. If index 2 does
        ' not exist, the ObjectCollection indexer throws ArgumentOutOfRangeException. The order is
        ' outside, pitch, root.
        Utils.m_objForm.cboSpurRadiusType.Items.Item(0) = My.Resources.IDS_DG_CBO_RADIUS_TYPE_OUTSIDE_RADIUS
        Utils.m_objForm.cboSpurRadiusType.Items.Item(1) = My.Resources.IDS_DG_CBO_RADIUS_TYPE_PITCH_RADIUS
        Utils.m_objForm.cboSpurRadiusType.Items.Item(2) = My.Resources.IDS_DG_CBO_RADIUS_TYPE_ROOT_RADIUS

        Utils.m_objForm.lblSpurNumberTeeth.Text = My.Resources.IDS_DG_LBL_NUMBER_TEETH

        Utils.m_objForm.lblSpurToothProfile.Text = My.Resources.IDS_DG_LBL_TOOTH_PROFILE

        ' The spur profile list takes six entries, indices 0 through 5, and involute is last.
        ' Inserting a new profile in the middle would shift every later index by one.
        Utils.m_objForm.cboSpurToothProfile.Items.Item(0) = My.Resources.IDS_DG_CBO_TOOTH_PROFILE_STRAIGHT
        Utils.m_objForm.cboSpurToothProfile.Items.Item(1) = My.Resources.IDS_DG_CBO_TOOTH_PROFILE_ARC
        Utils.m_objForm.cboSpurToothProfile.Items.Item(2) = My.Resources.IDS_DG_CBO_TOOTH_PROFILE_SPLINE
        Utils.m_objForm.cboSpurToothProfile.Items.Item(3) = My.Resources.IDS_DG_CBO_TOOTH_PROFILE_RATCHET
        Utils.m_objForm.cboSpurToothProfile.Items.Item(4) = My.Resources.IDS_DG_CBO_TOOTH_PROFILE_HYPOID
        Utils.m_objForm.cboSpurToothProfile.Items.Item(5) = My.Resources.IDS_DG_CBO_TOOTH_PROFILE_INVOLUTE

        Utils.m_objForm.lblSpurPressureAngle.Text = My.Resources.IDS_DG_LBL_PRESSURE_ANGLE

        ' The degree-unit label sits next to each angle input. The helical and bevel tabs have
        ' more than one angle, so they use numbered labels that all take this same resource.
        Utils.m_objForm.lblSpurDeg.Text = My.Resources.IDS_DG_LBL_DEG

        Utils.m_objForm.chkSpurFilletTeeth.Text = My.Resources.IDS_DG_CHK_FILLET_BASE_OF_TEETH

        Utils.m_objForm.chkSpurInternal.Text = My.Resources.IDS_DG_CHK_MAKE_INTERNAL_SPUR_GEAR

        Utils.m_objForm.lblHelicalThickness.Text = My.Resources.IDS_DG_LBL_THICKNESS

        Utils.m_objForm.lblHelicalBoreRadius.Text = My.Resources.IDS_DG_LBL_BORE_RADIUS & ":"

        Utils.m_objForm.cboHelicalRadiusType.Items.Item(0) = My.Resources.IDS_DG_CBO_RADIUS_TYPE_OUTSIDE_RADIUS
        Utils.m_objForm.cboHelicalRadiusType.Items.Item(1) = My.Resources.IDS_DG_CBO_RADIUS_TYPE_PITCH_RADIUS
        Utils.m_objForm.cboHelicalRadiusType.Items.Item(2) = My.Resources.IDS_DG_CBO_RADIUS_TYPE_ROOT_RADIUS

        Utils.m_objForm.lblHelicalNumberTeeth.Text = My.Resources.IDS_DG_LBL_NUMBER_TEETH

        Utils.m_objForm.lblHelicalToothProfile.Text = My.Resources.IDS_DG_LBL_TOOTH_PROFILE

        Utils.m_objForm.cboHelicalToothProfile.Items.Item(0) = My.Resources.IDS_DG_CBO_TOOTH_PROFILE_STRAIGHT
        Utils.m_objForm.cboHelicalToothProfile.Items.Item(1) = My.Resources.IDS_DG_CBO_TOOTH_PROFILE_ARC
        Utils.m_objForm.cboHelicalToothProfile.Items.Item(2) = My.Resources.IDS_DG_CBO_TOOTH_PROFILE_SPLINE
        Utils.m_objForm.cboHelicalToothProfile.Items.Item(3) = My.Resources.IDS_DG_CBO_TOOTH_PROFILE_RATCHET
        Utils.m_objForm.cboHelicalToothProfile.Items.Item(4) = My.Resources.IDS_DG_CBO_TOOTH_PROFILE_HYPOID
        Utils.m_objForm.cboHelicalToothProfile.Items.Item(5) = My.Resources.IDS_DG_CBO_TOOTH_PROFILE_INVOLUTE

        Utils.m_objForm.lblHelicalPressureAngle.Text = My.Resources.IDS_DG_LBL_PRESSURE_ANGLE

        Utils.m_objForm.lblHelicalDeg1.Text = My.Resources.IDS_DG_LBL_DEG

        ' The helical tab has a second angle field, and lblHelicalDeg2 is its unit label.
        Utils.m_objForm.lblHelicalHelixAngle.Text = My.Resources.IDS_DG_LBL_HELIX_ANGLE

        Utils.m_objForm.lblHelicalDeg2.Text = My.Resources.IDS_DG_LBL_DEG

        ' The four helical type entries are in the order single, double conventional, double
        ' staggered, double continuous, at indices 0 to 3. The combo box must already hold four
        ' entries.
        Utils.m_objForm.cboHelicalType.Items.Item(0) = My.Resources.IDS_DG_CBO_HELICAL_TYPE_SINGLE
        Utils.m_objForm.cboHelicalType.Items.Item(1) = My.Resources.IDS_DG_CBO_HELICAL_TYPE_DOUBLE_CONVENTIONAL
        Utils.m_objForm.cboHelicalType.Items.Item(2) = My.Resources.IDS_DG_CBO_HELICAL_TYPE_DOUBLE_STAGGERED
        Utils.m_objForm.cboHelicalType.Items.Item(3) = My.Resources.IDS_DG_CBO_HELICAL_TYPE_DOUBLE_CONTINUOUS

        Utils.m_objForm.lblHelicalGrooveWidth.Text = My.Resources.IDS_DG_LBL_GROOVE_WIDTH

        Utils.m_objForm.lblHelicalStaggerRatio.Text = My.Resources.IDS_DG_LBL_STAGGER_RATIO

        ' This label shows its text directly from the resource. The limits it describes are not
        ' checked anywhere in this routine.
        Utils.m_objForm.lblHelicalStaggerRatioLimits.Text = My.Resources.IDS_DG_LBL_STAGGER_RATIO_LIMITS

        Utils.m_objForm.chkHelicalFilletTeeth.Text = My.Resources.IDS_DG_CHK_FILLET_BASE_OF_TEETH

        Utils.m_objForm.chkHelicalInternal.Text = My.Resources.IDS_DG_CHK_MAKE_INTERNAL_HELICAL_GEAR

        Utils.m_objForm.lblBevelThickness.Text = My.Resources.IDS_DG_LBL_THICKNESS

        Utils.m_objForm.lblBevelBoreRadius.Text = My.Resources.IDS_DG_LBL_BORE_RADIUS & ":"

        Utils.m_objForm.cboBevelRadiusType.Items.Item(0) = My.Resources.IDS_DG_CBO_RADIUS_TYPE_OUTSIDE_RADIUS
        Utils.m_objForm.cboBevelRadiusType.Items.Item(1) = My.Resources.IDS_DG_CBO_RADIUS_TYPE_PITCH_RADIUS
        Utils.m_objForm.cboBevelRadiusType.Items.Item(2) = My.Resources.IDS_DG_CBO_RADIUS_TYPE_ROOT_RADIUS

        Utils.m_objForm.lblBevelNumberTeeth.Text = My.Resources.IDS_DG_LBL_NUMBER_TEETH

        Utils.m_objForm.lblBevelToothProfile.Text = My.Resources.IDS_DG_LBL_TOOTH_PROFILE

        ' The bevel profile list sets only indices 0 to 4, without the involute entry used on the
        ' spur and helical tabs. A fifth item already in this combo box would keep whatever text
        ' it had.
        Utils.m_objForm.cboBevelToothProfile.Items.Item(0) = My.Resources.IDS_DG_CBO_TOOTH_PROFILE_STRAIGHT
        Utils.m_objForm.cboBevelToothProfile.Items.Item(1) = My.Resources.IDS_DG_CBO_TOOTH_PROFILE_ARC
        Utils.m_objForm.cboBevelToothProfile.Items.Item(2) = My.Resources.IDS_DG_CBO_TOOTH_PROFILE_SPLINE
        Utils.m_objForm.cboBevelToothProfile.Items.Item(3) = My.Resources.IDS_DG_CBO_TOOTH_PROFILE_RATCHET
        Utils.m_objForm.cboBevelToothProfile.Items.Item(4) = My.Resources.IDS_DG_CBO_TOOTH_PROFILE_HYPOID

        Utils.m_objForm.lblBevelPressureAngle.Text = My.Resources.IDS_DG_LBL_PRESSURE_ANGLE

        Utils.m_objForm.lblBevelDeg1.Text = My.Resources.IDS_DG_LBL_DEG

        Utils.m_objForm.lblBevelPitchAngle.Text = My.Resources.IDS_DG_LBL_PITCH_ANGLE

        Utils.m_objForm.lblBevelDeg2.Text = My.Resources.IDS_DG_LBL_DEG

        ' The bevel type entries run straight, skew, zerol, spiral. The skew and zerol angle
        ' labels below take their text from their own resources, whose names are used exactly as
        ' they stand.
        Utils.m_objForm.cboBevelType.Items.Item(0) = My.Resources.IDS_DG_CBO_BEVEL_TYPE_STRAIGHT
        Utils.m_objForm.cboBevelType.Items.Item(1) = My.Resources.IDS_DG_CBO_BEVEL_TYPE_SKEW
        Utils.m_objForm.cboBevelType.Items.Item(2) = My.Resources.IDS_DG_CBO_BEVEL_TYPE_ZEROL
        Utils.m_objForm.cboBevelType.Items.Item(3) = My.Resources.IDS_DG_CBO_BEVEL_TYPE_SPIRAL

        Utils.m_objForm.lblBevelSkewAngle.Text = My.Resources.IDS_DG_LBL_SKEW_ANLGE

        Utils.m_objForm.lblBevelDeg3.Text = My.Resources.IDS_DG_LBL_DEG

        Utils.m_objForm.lblBevelZerolAngle.Text = My.Resources.IDS_DG_LBL_ZEROL_ANGLE

        Utils.m_objForm.lblBevelDeg4.Text = My.Resources.IDS_DG_LBL_DEG

        Utils.m_objForm.chkBevelFilletTeeth.Text = My.Resources.IDS_DG_CHK_FILLET_BASE_OF_TEETH

        ' The worm tab has no thickness, tooth count or tooth profile controls here. It uses
        ' threaded length, shaft length and number of coils instead.
        Utils.m_objForm.lblWormThreadLength.Text = My.Resources.IDS_DG_LBL_THREADED_LENGTH

        Utils.m_objForm.lblWormShaftLength.Text = My.Resources.IDS_DG_LBL_SHAFT_LENGTH

        ' The worm radius type box is filled the same way as the other tabs, with outside, pitch,
        ' root at indices 0 to 2.
        Utils.m_objForm.cboWormRadiusType.Items.Item(0) = My.Resources.IDS_DG_CBO_RADIUS_TYPE_OUTSIDE_RADIUS
        Utils.m_objForm.cboWormRadiusType.Items.Item(1) = My.Resources.IDS_DG_CBO_RADIUS_TYPE_PITCH_RADIUS
        Utils.m_objForm.cboWormRadiusType.Items.Item(2) = My.Resources.IDS_DG_CBO_RADIUS_TYPE_ROOT_RADIUS

        Utils.m_objForm.lblWormNumberCoils.Text = My.Resources.IDS_DG_LBL_NUMBER_COILS

        Utils.m_objForm.lblWormPressureAngle.Text = My.Resources.IDS_DG_LBL_PRESSURE_ANGLE

        Utils.m_objForm.lblWormDeg.Text = My.Resources.IDS_DG_LBL_DEG

        Utils.m_objForm.lblRackThickness.Text = My.Resources.IDS_DG_LBL_THICKNESS

        Utils.m_objForm.lblRackLength.Text = My.Resources.IDS_DG_LBL_LENGTH

        Utils.m_objForm.lblRackBaseHeight.Text = My.Resources.IDS_DG_LBL_BASE_HEIGHT

        Utils.m_objForm.lblRackNumberTeeth.Text = My.Resources.IDS_DG_LBL_NUMBER_TEETH

        Utils.m_objForm.lblRackToothProfile.Text = My.Resources.IDS_DG_LBL_TOOTH_PROFILE

        ' Like the bevel list, the rack profile list sets five entries, indices 0 to 4, and has no
        ' involute entry.
        Utils.m_objForm.cboRackToothProfile.Items.Item(0) = My.Resources.IDS_DG_CBO_TOOTH_PROFILE_STRAIGHT
        Utils.m_objForm.cboRackToothProfile.Items.Item(1) = My.Resources.IDS_DG_CBO_TOOTH_PROFILE_ARC
        Utils.m_objForm.cboRackToothProfile.Items.Item(2) = My.Resources.IDS_DG_CBO_TOOTH_PROFILE_SPLINE
        Utils.m_objForm.cboRackToothProfile.Items.Item(3) = My.Resources.IDS_DG_CBO_TOOTH_PROFILE_RATCHET
        Utils.m_objForm.cboRackToothProfile.Items.Item(4) = My.Resources.IDS_DG_CBO_TOOTH_PROFILE_HYPOID

        Utils.m_objForm.lblRackPressureAngle.Text = My.Resources.IDS_DG_LBL_PRESSURE_ANGLE

        Utils.m_objForm.lblRackDeg.Text = My.Resources.IDS_DG_LBL_DEG

        Utils.m_objForm.chkRackFilletTeeth.Text = My.Resources.IDS_DG_CHK_FILLET_BASE_OF_TEETH

        ' The button texts are set last. They come from resources like every other caption, so
        ' localizing the dialog needs no designer changes, only new resource values.
        Utils.m_objForm.cmdOK.Text = My.Resources.IDS_DG_BTN_OK

        Utils.m_objForm.cmdCancel.Text = My.Resources.IDS_DG_BTN_CANCEL

    End Sub

End Module
