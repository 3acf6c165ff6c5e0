' A Windows Forms dialog for choosing a groove standard and form type and applying the resulting
' dimensions to a Grooves object supplied by the caller. The caller sets Groove before showing the
' form, because Load reads it straight away. Load restores the dialog's position and the last-used
' standard, then fills the two combos with m_bOnInit raised so their change handlers stay quiet.
' ComboType_SelectedIndexChanged looks up the dimensions for the chosen form and nominal diameter
' d, copies them into the groove, and decides which parameter panel to show. Apply and OK read the
' text boxes back into the groove, create or update the geometry, and save the settings.
Imports System.Windows.Forms
Imports IPROGetICOpenDialogs
Imports IPROMain

Public Class dlgGroove

    ''' <summary>
    ''' Win32 SetFocus, used when the dialog closes to give keyboard focus back to the host
    ''' application's window.
    ''' </summary>
    Private Declare Function apiSetFocus Lib "user32" Alias "SetFocus" _
        (ByVal hWnd As Integer) As Integer

    ''' <summary>
    ''' The groove being edited. It is supplied through Groove and shared by every handler, so it
    ''' must be set before the form loads.
    ''' </summary>
    Dim m_cGroove As Grooves
    ''' <summary>
    ''' While True, both combo change handlers return at once. This lets Load fill and select items
    ''' without recalculating the groove part-way through.
    ''' </summary>
    Dim m_bOnInit As Boolean

    Public Sub New()

        ' Runs before InitializeComponent, so whatever language it sets is already in place when
        ' the designer builds the controls.
        Utils.setActiveLanguage()

        ' This call is required by the designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Write-only setter for the groove. Load dereferences it without a null check, so it must be
    ''' assigned before Show.
    ''' </summary>
    Public WriteOnly Property Groove() As Grooves
        Set(ByVal value As Grooves)
            m_cGroove = value
        End Set
    End Property

    Private Sub dlgGroove_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Restores the last saved position written by SaveSettings. If no value is stored, the
        ' current position is kept.
        Me.Top = Val(GetSetting("IronPROXT-Groove", "Dialog", "Top", CStr(Me.Top)))
        Me.Left = Val(GetSetting("IronPROXT-Groove", "Dialog", "Left", CStr(Me.Left)))

        ' MaxX and MaxY are the sums of all screen widths and heights. For example, two 1920x1080
        ' monitors give 3840 and 2160, and a saved Left of 4000 is then reset to half the primary
        ' width, 960.
        Dim MaxX As Integer = 0
        Dim MaxY As Integer = 0

        For I As Integer = 0 To Screen.AllScreens.Length - 1
            MaxX += Screen.AllScreens(I).Bounds.Width
            MaxY += Screen.AllScreens(I).Bounds.Height
        Next

        If Me.Left > MaxX Then
            Me.Left = My.Computer.Screen.Bounds.Width / 2
        End If

        If Me.Top > MaxY Then
            Me.Top = My.Computer.Screen.Bounds.Height / 2
        End If
        ' Keeps the dialog from starting left of or above the primary screen's origin.
        If Me.Left < My.Computer.Screen.Bounds.X Then Me.Left = My.Computer.Screen.Bounds.X
        If Me.Top < My.Computer.Screen.Bounds.Y Then Me.Top = My.Computer.Screen.Bounds.Y

        m_bOnInit = True

        ' Moves the two alternative panels onto the same parent and spot as PanelParams, so they
        ' overlap. Setting Visible then decides which of the three is seen.
        Me.PanelNotValidParam.Parent = Me.PanelParams.Parent
        Me.PanelA.Parent = Me.PanelParams.Parent
        Me.PanelNotValidParam.Location = Me.PanelParams.Location
        Me.PanelA.Location = Me.PanelParams.Location

        If DataUtils.populateComboNormative(Me.ComboNormative) Then Me.ComboNormative.SelectedIndex = 0

        ' For a new groove, starts from the StandardID saved by the last Apply, which defaults to
        ' 1. When editing, the groove's own ID is kept.
        If Not m_cGroove.OnEdit Then GetSettings()

        ' If StandardID is zero or negative, this whole block is skipped and only updateDialog
        ' fills the fields.
        If m_cGroove.StandardID > 0 Then

            Dim NormativeData As NormativeData = DataUtils.getNormaInfo(m_cGroove.StandardID)
            If Not NormativeData Is Nothing Then
                Me.ComboNormative.Text = NormativeData.Name
                ' Fills the type combo for the standard found, then selects the entry whose ID
                ' matches the groove. If none matches, the first entry stays selected.
                If DataUtils.populateComboTypes(Me.ComboType, NormativeData.Name) Then
                    Me.ComboType.SelectedIndex = 0
                    For I As Integer = 0 To Me.ComboType.Items.Count - 1
                        Dim FormType As FormType = CType(Me.ComboType.Items(I), FormType)
                        If FormType.ID = m_cGroove.StandardID Then
                            Me.ComboType.SelectedIndex = I
                            Exit For
                        End If
                    Next
                End If

            Else

                ' No standard data was found for the ID, so the types come from whatever standard
                ' is currently selected in ComboNormative.
                If DataUtils.populateComboTypes(Me.ComboType, Me.ComboNormative.SelectedItem.ToString) Then Me.ComboType.SelectedIndex = 0

            End If

            ' The flag is cleared before the explicit handler call below, because the handler
            ' would otherwise return without doing anything.
            m_bOnInit = False

            ' A new groove needs its dimensions looked up. An edited groove keeps its stored
            ' values and only refreshes the preview image and field visibility.
            If Not m_cGroove.OnEdit Then
                ComboType_SelectedIndexChanged(Nothing, Nothing)
            Else
                UpdatePreview()
            End If
        End If

        updateDialog()
        m_bOnInit = False

    End Sub

    Private Sub dlgGrooves_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        If m_cGroove Is Nothing Then Exit Sub

        ' Late-bound Page object. Reaching .application.HWND depends on the page exposing those
        ' members at run time, and any failure is ignored so that closing is never blocked.
        Dim oPage As Object
        oPage = m_cGroove.Page

        Try
            Dim HWND As Integer
            HWND = oPage.application.HWND

            apiSetFocus(HWND)
        Catch ex As Exception

        End Try

    End Sub

    Private Sub ComboNormative_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboNormative.SelectedIndexChanged

        ' Skipped during Load. Otherwise it refills the types for the new standard and selects the
        ' first one, which normally triggers ComboType_SelectedIndexChanged.
        If m_bOnInit Then Exit Sub

        If DataUtils.populateComboTypes(Me.ComboType, Me.ComboNormative.SelectedItem.ToString) Then Me.ComboType.SelectedIndex = 0
    End Sub

    Private Sub ComboType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboType.SelectedIndexChanged

        If m_bOnInit Then Exit Sub

        ' SelectedItem can be Nothing, for example after the combo is cleared, and in that case
        ' nothing is changed.
        Dim FormType As FormType = CType(Me.ComboType.SelectedItem, FormType)
        If FormType Is Nothing Then Exit Sub

        'Updating the preview
        'On counterpart the preview groove is the used section...
        UpdatePreview()

        ' StandardID, GrooveType and GrooveLabel are set before the lookup. If the lookup fails
        ' they keep the new values, while r, t, b, c, t1 and a keep their previous ones.
        m_cGroove.StandardID = FormType.ID

        Dim r As Double, b As Double, c As Double, t As Double, t1 As Double, a As Double, P As Double
        Dim NormativeData As NormativeData = CType(Me.ComboNormative.SelectedItem, NormativeData)

        'Ricavo i parametri della scanalatura in gioco
        If m_cGroove.OnCounterPart Then
            m_cGroove.GrooveType = CShort(FormType.f)
            m_cGroove.GrooveLabel = FormType.Name

            'Se sono sul contropezzo...
            If DataUtils.GetParameterA(FormType.FileData, m_cGroove.d, a) Then
                m_cGroove.a = a
                Me.PanelNotValidParam.Visible = False
                Me.PanelParams.Visible = False
                Me.PanelA.Visible = True
                btnOk.Enabled = True
                btnApply.Enabled = True
                updateDialog()
            Else
                ' No data exists for this diameter. The not-valid panel is shown and OK and Apply
                ' are disabled, so no groove can be created from stale values.
                Me.PanelNotValidParam.Visible = True
                Me.PanelA.Visible = False
                Me.PanelParams.Visible = False
                btnOk.Enabled = False
                btnApply.Enabled = False
            End If

        Else
            m_cGroove.GrooveType = CShort(FormType.f)
            m_cGroove.GrooveLabel = FormType.Name

            Select Case FormType.f

                Case Type.FormE

                    ' Form E has no c or t1, so those are set to zero and are not left over from
                    ' an earlier form.
                    If DataUtils.GetParametersOfFormE(FormType.FileData, m_cGroove.d, r, t, b) Then
                        m_cGroove.r = r
                        m_cGroove.t = t
                        m_cGroove.b = b
                        m_cGroove.c = 0
                        m_cGroove.t1 = 0
                        Me.PanelParams.Visible = True
                        Me.PanelNotValidParam.Visible = False
                        Me.PanelA.Visible = False
                        btnOk.Enabled = True
                        btnApply.Enabled = True
                        updateDialog()
                    Else
                        Me.PanelNotValidParam.Visible = True
                        Me.PanelParams.Visible = False
                        Me.PanelA.Visible = False
                        btnOk.Enabled = False
                        btnApply.Enabled = False
                    End If

                Case Type.FormF

                    If DataUtils.GetParametersOfFormF(FormType.FileData, m_cGroove.d, r, t, b, c, t1) Then
                        m_cGroove.r = r
                        m_cGroove.t = t
                        m_cGroove.b = b
                        m_cGroove.c = c
                        m_cGroove.t1 = t1
                        Me.PanelParams.Visible = True
                        Me.PanelNotValidParam.Visible = False
                        Me.PanelA.Visible = False
                        btnOk.Enabled = True
                        btnApply.Enabled = True
                        updateDialog()
                    Else
                        Me.PanelNotValidParam.Visible = True
                        Me.PanelA.Visible = False
                        Me.PanelParams.Visible = False
                        btnOk.Enabled = False
                        btnApply.Enabled = False
                    End If

                Case Type.FormG

                    ' Forms G and H read their values through the same lookup as form F and differ
                    ' only in the preview image.
                    If DataUtils.GetParametersOfFormF(FormType.FileData, m_cGroove.d, r, t, b, c, t1) Then
                        m_cGroove.r = r
                        m_cGroove.t = t
                        m_cGroove.b = b
                        m_cGroove.c = c
                        m_cGroove.t1 = t1
                        Me.PanelParams.Visible = True
                        Me.PanelNotValidParam.Visible = False
                        Me.PanelA.Visible = False
                        btnOk.Enabled = True
                        btnApply.Enabled = True
                        updateDialog()
                    Else
                        Me.PanelParams.Visible = False
                        Me.PanelNotValidParam.Visible = True
                        Me.PanelA.Visible = False
                        btnOk.Enabled = False
                        btnApply.Enabled = False
                    End If

                Case Type.FormH

                    If DataUtils.GetParametersOfFormF(FormType.FileData, m_cGroove.d, r, t, b, c, t1) Then
                        m_cGroove.r = r
                        m_cGroove.t = t
                        m_cGroove.b = b
                        m_cGroove.c = c
                        m_cGroove.t1 = t1
                        Me.PanelParams.Visible = True
                        Me.PanelNotValidParam.Visible = False
                        Me.PanelA.Visible = False
                        btnOk.Enabled = True
                        btnApply.Enabled = True
                        updateDialog()
                    Else
                        Me.PanelParams.Visible = False
                        Me.PanelNotValidParam.Visible = True
                        Me.PanelA.Visible = False
                        btnOk.Enabled = False
                        btnApply.Enabled = False
                    End If

                Case Type.FormAB

                    ' Form AB's lookup also depends on whether the groove is inner. Its t is
                    ' stored halved, so a looked-up t of 3 is stored as 1.5. It is the only form
                    ' that sets Pitch.
                    If DataUtils.GetParametersOfFormAB(FormType.FileData, m_cGroove.InnerGroove, m_cGroove.d, r, t, b, c, P) Then
                        m_cGroove.r = r
                        m_cGroove.t = t / 2
                        m_cGroove.b = b
                        m_cGroove.c = c
                        m_cGroove.t1 = 0
                        m_cGroove.Pitch = P
                        Me.PanelParams.Visible = True
                        Me.PanelNotValidParam.Visible = False
                        Me.PanelA.Visible = False
                        btnOk.Enabled = True
                        btnApply.Enabled = True
                        updateDialog()
                    Else
                        Me.PanelParams.Visible = False
                        Me.PanelNotValidParam.Visible = True
                        Me.PanelA.Visible = False
                        btnOk.Enabled = False
                        btnApply.Enabled = False
                    End If
            End Select

        End If

    End Sub

    Private Sub UpdatePreview()

        ' On the counterpart, the image depends only on InnerGroove and no field visibility
        ' changes. Otherwise the form type decides both the image and which of the C, T1 and Pitch
        ' fields are shown.
        If m_cGroove.OnCounterPart Then
            If m_cGroove.InnerGroove Then
                Me.PicPreview.Image = My.Resources.Resources.CounterPart_Inner

            Else
                Me.PicPreview.Image = My.Resources.Resources.CounterPart
            End If

        Else
            ' Assumes a type is selected. Every caller reaches this point only after a selection
            ' has been made or checked.
            Dim FormType As FormType = CType(Me.ComboType.SelectedItem, FormType)

            Select Case FormType.f

                Case Type.FormE
                    txtC.Visible = False
                    lblC.Visible = False
                    txtT1.Visible = False
                    lblT1.Visible = False
                    txtPitch.Visible = False
                    lblPitch.Visible = False
                    If m_cGroove.InnerGroove Then
                        Me.PicPreview.Image = My.Resources.Resources.FormaE_Inner
                    Else
                        Me.PicPreview.Image = My.Resources.Resources.FormaE
                    End If

                Case Type.FormF
                    txtC.Visible = True
                    lblC.Visible = True
                    txtT1.Visible = True
                    lblT1.Visible = True
                    txtPitch.Visible = False
                    lblPitch.Visible = False
                    If m_cGroove.InnerGroove Then
                        Me.PicPreview.Image = My.Resources.Resources.formaF_Inner
                    Else
                        Me.PicPreview.Image = My.Resources.Resources.formaF
                    End If

                Case Type.FormG
                    txtC.Visible = True
                    lblC.Visible = True
                    txtT1.Visible = True
                    lblT1.Visible = True
                    txtPitch.Visible = False
                    lblPitch.Visible = False
                    If m_cGroove.InnerGroove Then
                        Me.PicPreview.Image = My.Resources.Resources.FormaG_Inner
                    Else
                        Me.PicPreview.Image = My.Resources.Resources.FormaG
                    End If

                Case Type.FormH
                    txtC.Visible = True
                    lblC.Visible = True
                    txtT1.Visible = True
                    lblT1.Visible = True
                    txtPitch.Visible = False
                    lblPitch.Visible = False
                    If m_cGroove.InnerGroove Then
                        Me.PicPreview.Image = My.Resources.Resources.FormaH_Inner
                    Else
                        Me.PicPreview.Image = My.Resources.Resources.FormaH
                    End If

                Case Type.FormAB
                    txtC.Visible = True
                    lblC.Visible = True
                    txtT1.Visible = False
                    lblT1.Visible = False
                    txtPitch.Visible = True
                    lblPitch.Visible = True
                    If m_cGroove.InnerGroove Then
                        Me.PicPreview.Image = My.Resources.Resources.FormaAB_Inner
                    Else
                        Me.PicPreview.Image = My.Resources.Resources.FormaAB
                    End If
            End Select

        End If

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInfo.Click
        Dim IPRLic As IPROLic
        IPRLic = New IPROLic(m_cGroove.IZBaseApp)
        IPRLic.showInformations(Utils.GetAppFolder & "\IronPROXT.lic", My.Application.Info.Title, My.Application.Info.Version.Major & "." & _
                                My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Revision)
        IPRLic = Nothing
    End Sub

    Private Sub btnApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApply.Click

        ' Val accepts only a period as the decimal separator and stops at the first character it
        ' cannot read. Commas written by FormatNumber in comma locales are swapped first, so
        ' "12,50" gives 12.5 and an empty box gives 0. Hidden fields are read as well.
        m_cGroove.b = Val(txtB.Text.Replace(",", "."))
        m_cGroove.c = Val(txtC.Text.Replace(",", "."))
        m_cGroove.r = Val(txtR.Text.Replace(",", "."))
        m_cGroove.t = Val(txtT.Text.Replace(",", "."))
        m_cGroove.t1 = Val(txtT1.Text.Replace(",", "."))
        m_cGroove.a = Val(txtA.Text.Replace(",", "."))
        m_cGroove.Pitch = Val(txtPitch.Text.Replace(",", "."))


        ' The first Apply creates the geometry and switches to edit mode, so later Apply or OK
        ' clicks update the same grooves instead of creating new ones.
        If m_cGroove.OnEdit = False Then
            m_cGroove.CreateGrooves()
            m_cGroove.OnEdit = True
        Else
            m_cGroove.UpdateGroves()
        End If

        ' The standard and window position are saved only after a successful Apply. Cancel leaves
        ' the stored values as they were.
        SaveSettings()

    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        ' OK is Apply followed by Close. It is disabled together with Apply whenever the current
        ' form has no valid parameters.
        btnApply_Click(Nothing, Nothing)
        Me.Close()
    End Sub

    Private Sub updateDialog()

        Me.txtD1.Text = FormatNumber(m_cGroove.d, m_cGroove.Precision, TriState.True, TriState.False, TriState.False)
        If m_cGroove.OnCounterPart Then
            ' PanelA is shown only on the counterpart, and only when the not-valid panel is not
            ' already occupying that spot.
            If Not Me.PanelNotValidParam.Visible Then Me.PanelA.Visible = True
        Else
            If Not Me.PanelNotValidParam.Visible Then Me.PanelA.Visible = False
        End If

        Me.txtD1.Text = FormatNumber(m_cGroove.d, m_cGroove.Precision, TriState.True, TriState.False, TriState.False)
        ' Values are shown with Precision decimals and no digit grouping. Without group separators
        ' the text stays readable by Val in btnApply_Click: in a comma locale, 1234.5 with
        ' Precision 2 becomes "1234,50", not "1.234,50".
        Me.txtB.Text = FormatNumber(m_cGroove.b, m_cGroove.Precision, TriState.True, TriState.False, TriState.False)
        Me.txtC.Text = FormatNumber(m_cGroove.c, m_cGroove.Precision, TriState.True, TriState.False, TriState.False)
        Me.txtR.Text = FormatNumber(m_cGroove.r, m_cGroove.Precision, TriState.True, TriState.False, TriState.False)
        Me.txtT.Text = FormatNumber(m_cGroove.t, m_cGroove.Precision, TriState.True, TriState.False, TriState.False)
        Me.txtT1.Text = FormatNumber(m_cGroove.t1, m_cGroove.Precision, TriState.True, TriState.False, TriState.False)
        Me.txtA.Text = FormatNumber(m_cGroove.a, m_cGroove.Precision, TriState.True, TriState.False, TriState.False)
        Me.txtPitch.Text = FormatNumber(m_cGroove.Pitch, m_cGroove.Precision, TriState.True, TriState.False, TriState.False)

    End Sub

    Private Sub GetSettings()
        ' Reads the last saved StandardID, defaulting to 1 when none exists. It is used only for
        ' new grooves.
        m_cGroove.StandardID = Val(GetSetting("IronPROXT-Groove", "Groove", "StandardID", CStr(1)))
    End Sub

    Private Sub SaveSettings()
        ' Stores the standard for the next new groove, together with the dialog position that Load
        ' restores.
        SaveSetting("IronPROXT-Groove", "Groove", "StandardID", CStr(m_cGroove.StandardID))
        SaveSetting("IronPROXT-Groove", "Dialog", "Top", CStr(Me.Top))
        SaveSetting("IronPROXT-Groove", "Dialog", "Left", CStr(Me.Left))
    End Sub

End Class
