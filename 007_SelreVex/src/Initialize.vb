Option Explicit On

Imports ICAOCommon.DialogUtils.ICToolDialogs

Module Initialize
    'Global type used for Sending the IC application object and Page object to the form
    Public Structure typApp
        ''' <summary>
        ''' Both members are typed Object, so any members used on them are bound at run time; this
        ''' module never sets or reads them.
        ''' </summary>
        Public objApp As Object
        Public objPage As Object
    End Structure

    ''' <summary>
    ''' tApp is a Public module field, so one shared instance is visible across the project; because
    ''' typApp is a Structure, assigning tApp elsewhere copies both references rather than sharing
    ''' the structure.
    ''' </summary>
    Public tApp As typApp
    ''' <summary>
    ''' objForm stays Nothing until other code assigns it, and both subs below use it without
    ''' checking.
    ''' </summary>
    Public objForm As UIForm

    ''' <summary>
    ''' objForm must be assigned before this is called, otherwise the first line throws a
    ''' NullReferenceException.
    ''' </summary>
    Public Sub SetTextOnControls()
        ' Each My.Resources property looks up its string for the current UI culture, so the
        ' dialog's captions follow the resource file chosen at run time.
        objForm.Text = My.Resources.IDS_DG_WINDOW_TITLE               'Window Caption
        objForm.fraHeight.Text = My.Resources.IDS_DG_FRAME_HEIGHT
        objForm.fraPitch.Text = My.Resources.IDS_DG_FRAME_PITCH
        objForm.fraPitchType.Text = My.Resources.IDS_DG_FRAME_PITCH_TYPE
        objForm.fraCrossSections.Text = My.Resources.IDS_DG_FRAME_CROSS_SECTION
        objForm.fraRadius.Text = My.Resources.IDS_DG_FRAME_RADIUS
        objForm.fraRadiusParameters.Text = My.Resources.IDS_DG_FRAME_RADIUS_TYPE
        objForm.fraRadiusTo.Text = My.Resources.IDS_DG_FRAME_RADIUS_MEASURED_TO
        objForm.fraVariableRadius.Text = My.Resources.IDS_DG_FRAME_VARIABLE_RADIUS
        objForm.fraProperties.Text = My.Resources.IDS_DG_FRAME_PROPERTIES
        objForm.frmSizeboxBehavior.Text = My.Resources.IDS_DG_FRAME_SIZEBOX_HANDLING

        'Height Options
        objForm.optHeightByValue.Text = My.Resources.IDS_DG_OPT_BY_VALUE
        objForm.optHeightByCoils.Text = My.Resources.IDS_DG_OPT_BY_COILS

        'Pitch Options
        objForm.cboPitchType.Items(0) = My.Resources.IDS_DG_CBO_PITCH_UNIFORM
        ' Items are replaced by index, not added, so cboPitchType must already hold at least two
        ' entries or an ArgumentOutOfRangeException is thrown.
        objForm.cboPitchType.Items(1) = My.Resources.IDS_DG_CBO_PITCH_VARIABLE
        objForm.lblPitchInitial.Text = My.Resources.IDS_DG_LBL_INITIAL_PITCH
        objForm.lblPitchFinal.Text = My.Resources.IDS_DG_LBL_FINAL_PITCH

        'Cross-Section Options
        objForm.cboXSecTypes.Items(0) = My.Resources.IDS_DG_CBO_CROSS_SECTION_CIRCULAR
        ' The same rule applies here with indexes up to 3, so cboXSecTypes needs four existing
        ' entries, kept in the order circular, triangular, rectangular, custom.
        objForm.cboXSecTypes.Items(1) = My.Resources.IDS_DG_CBO_CROSS_SECTION_TRIANGULAR
        objForm.cboXSecTypes.Items(2) = My.Resources.IDS_DG_CBO_CROSS_SECTION_RECTANGULAR
        objForm.cboXSecTypes.Items(3) = My.Resources.IDS_DG_CBO_CROSS_SECTION_CUSTOM
        objForm.lblDimension1.Text = My.Resources.IDS_DG_LBL_CROSS_SECTION_DIAMETER
        objForm.lblDimension2.Text = My.Resources.IDS_DG_LBL_CROSS_SECTION_WIDTH

        'Radius Options
        objForm.cboRadiusType.Items(0) = My.Resources.IDS_DG_CBO_RADIUS_TYPE_UNIFORM
        ' cboRadiusType needs two entries, cboRadiusTo needs three and cboVarRad needs two, all
        ' replaced by position.
        objForm.cboRadiusType.Items(1) = My.Resources.IDS_DG_CBO_RADIUS_TYPE_VARIABLE
        objForm.cboRadiusTo.Items(0) = My.Resources.IDS_DG_CBO_RADIUS_MEASURED_TO_INSIDE
        objForm.cboRadiusTo.Items(1) = My.Resources.IDS_DG_CBO_RADIUS_MEASURED_TO_OUTSIDE
        objForm.cboRadiusTo.Items(2) = My.Resources.IDS_DG_CBO_RADIUS_MEASURED_TO_CENTER
        objForm.lblRadiusBaseRadius.Text = My.Resources.IDS_DG_LBL_BASE_RADIUS
        objForm.cboVarRad.Items(0) = My.Resources.IDS_DG_OPT_TOP_RADIUS
        objForm.cboVarRad.Items(1) = My.Resources.IDS_DG_OPT_BY_ANGLE

        'Property Checkboxes
        objForm.chkRotateXSec.Text = My.Resources.IDS_DG_CHK_FIT_CROSS_SECTION_TO_SIDE
        objForm.chkReverseHelixDirection.Text = My.Resources.IDS_DG_CHK_REVERSE_HELIX_DIRCTION
        objForm.chkRemoveMaterial.Text = My.Resources.IDS_DG_CHK_REMOVE_MATERIAL
        objForm.chkResetAnchor.Text = My.Resources.IDS_DG_CHK_RESET_ANCHOR

        'Sizebox Button Options
        objForm.cboSizeboxBehavior.Items(0) = My.Resources.IDS_DG_CBO_SIZEBOX_HANDLING_NONE
        ' cboSizeboxBehavior needs three existing entries; index 0 holds the none choice.
        objForm.cboSizeboxBehavior.Items(1) = My.Resources.IDS_DG_CBO_SIZEBOX_HANDLING_AUTO_FILL
        objForm.cboSizeboxBehavior.Items(2) = My.Resources.IDS_DG_CBO_SIZEBOX_HANDLING_AUTO_SPACE

        'Bottom Command Buttons
        objForm.cmdOK.Text = My.Resources.IDS_DG_BTN_OK
        ' No control state or value is changed, so the sub can run again to refresh captions.
        objForm.cmdCancel.Text = My.Resources.IDS_DG_BTN_CANCEL

    End Sub

    ''' <summary>
    ''' objForm must already be assigned, as in SetTextOnControls.
    ''' </summary>
    Public Sub OnFormLoad()
        ' DialogConstant is not declared in this module.
        Dim ObjDialog As New ICAOCommon.DialogUtils
        Dim DialogStartX, DialogStartY As Integer

        ' DialogStartX and DialogStartY start at 0, so if the call leaves them unchanged the
        ' dialog opens at the screen's top-left corner.
        Call ObjDialog.GetStartPosition(DialogConstant, DialogStartX, DialogStartY)

        ' The Y value goes to Top and the X value to Left.
        objForm.Top = DialogStartY
        objForm.Left = DialogStartX
    End Sub

End Module
