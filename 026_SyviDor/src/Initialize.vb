' Opens the bearing dialog either to edit an existing bearing shape or after a new one is dropped
' on the page. Both entry points record shared module state (application, active page, shape
' position, parent and editing flag) before showing a new modal UIForm, and dispose the form once
' it closes. InitializeForm fills the form from that state: it sets defaults first, then, when
' editing, overwrites them with the values read from the existing bearing.
Option Strict Off
Option Explicit On

Imports ZALRIDORCommon

Friend Module Initialize
    Public m_objUIForm As UIForm
    Public Sub DispatchEditProcess(ByRef objBearing As Object, ByRef intBearingType As Short)
        ICSystemUtils.SetUiCulture()

        bEditingBearing = True
        objApp = objBearing.Application
        objPage = objApp.ActivePage

        cBearingPosition = New ICPosition
        cBearingPosition.GetPositionFromShape(objBearing)
        objParent = New SceneUtils().GetShapeParent(objBearing)

        UIHelper.intBearingType = intBearingType
        ' Picks the bearing class matching the caller's type code; any other value creates no new
        ' object here.
        Select Case intBearingType
            Case BearingTypes.BallBearingType
                objEditBearing = New BallBearing
            Case BearingTypes.RollerBearingType
                objEditBearing = New RollerBearing
            Case BearingTypes.ThrustBearingType
                objEditBearing = New ThrustBearing
        End Select

        objEditBearing.GetBearingData(objBearing)
        objEditBearingShape = objBearing

        GetUIFormInstance()
        m_objUIForm.ShowDialog()
        ' ShowDialog does not dispose the form on close, so it is disposed explicitly once the
        ' modal call returns.
        m_objUIForm.Dispose()
        objEditBearing = Nothing
    End Sub

    Public Sub InitializeForm()
        m_objUIForm.InitializeExpressionServer()

        ' Checking then unchecking forces a real state change, so CheckState change handling runs
        ' into the unchecked state even when the box already started unchecked.
        m_objUIForm.chkSetOutsideDiameter.CheckState = System.Windows.Forms.CheckState.Checked
        m_objUIForm.chkSetOutsideDiameter.CheckState = System.Windows.Forms.CheckState.Unchecked
        ' The default bore is 100 and is written to field 1 before any edited values replace it.
        tBearing.BoreDiameter = 100
        m_objUIForm.SetFieldValue(1, tBearing.BoreDiameter)

        tBearing.BearingClass = BearingTypes.BallBearingType
        tBearing.BallBearing_Renamed = BallBearing.BallBearings.BC
        tBearing.RollerBearing_Renamed = RollerBearing.RollerBearings.RU
        tBearing.ThrustBearing_Renamed = ThrustBearing.ThrustBearings.TA

        ' The first option on each tab is selected as the default subtype; when editing, the block
        ' below overrides it.
        m_objUIForm.optBallBearing.Item(0).Checked = True
        m_objUIForm.optRollerBearing.Item(0).Checked = True
        m_objUIForm.optThrustBearing.Item(0).Checked = True

        If (bEditingBearing) Then
            tBearing.BearingClass = intBearingType
            Select Case intBearingType
                Case BearingTypes.BallBearingType
                    m_objUIForm.tabBearingTypes.SelectedIndex = 0
                    tBearing.BallBearing_Renamed = objEditBearing.BearingType
                Case BearingTypes.RollerBearingType
                    m_objUIForm.tabBearingTypes.SelectedIndex = 1
                    tBearing.RollerBearing_Renamed = objEditBearing.BearingType
                Case BearingTypes.ThrustBearingType
                    m_objUIForm.tabBearingTypes.SelectedIndex = 2
                    tBearing.ThrustBearing_Renamed = objEditBearing.BearingType
            End Select

            ClickBearingOption(intBearingType, objEditBearing.BearingType)

            tBearing.BoreDiameter = objEditBearing.BoreDiameter
            m_objUIForm.SetFieldValue(1, tBearing.BoreDiameter)
            ' Outside diameter is applied only when it exceeds the bore: with a bore of 50 and an
            ' outside diameter of 40, the box stays unchecked. Height is applied only inside this
            ' branch and only when thickness is positive.
            If (objEditBearing.OutsideDiameter > objEditBearing.BoreDiameter) Then
                m_objUIForm.chkSetOutsideDiameter.CheckState = System.Windows.Forms.CheckState.Checked
                tBearing.OutsideDiameter = objEditBearing.OutsideDiameter
                m_objUIForm.SetFieldValue(2, tBearing.OutsideDiameter)
                If (objEditBearing.Thickness > 0) Then
                    m_objUIForm.chkSetHeight.CheckState = System.Windows.Forms.CheckState.Checked
                    tBearing.Height = objEditBearing.Thickness
                    m_objUIForm.SetFieldValue(3, tBearing.Height)
                End If
            End If
        End If

        m_objUIForm.SetServerStatus(True)
    End Sub

    Public Sub OnDrop(ByRef objShape As Object)

        ICSystemUtils.SetUiCulture()

        Dim cSU As SceneUtils
        Try
            bEditingBearing = False

            objApp = objShape.Application
            objPage = objApp.ActivePage

            cBearingPosition = New ICPosition
            ' Position and parent are read before the dropped shape is deleted, because both are
            ' taken from that shape.
            cBearingPosition.GetPositionFromShape(objShape)
            cSU = New SceneUtils
            objParent = cSU.GetShapeParent(objShape)
            cSU.DeleteShape(objShape)

            GetUIFormInstance()
            m_objUIForm.ShowDialog()
            m_objUIForm.Dispose()

        Catch ex As Exception
            Return
        End Try

    End Sub

    ''' <summary>
    ''' A new form is created on every call.
    ''' </summary>
    Private Sub GetUIFormInstance()
        m_objUIForm = New UIForm
    End Sub

End Module
