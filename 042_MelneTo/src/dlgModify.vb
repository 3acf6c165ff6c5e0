Imports System.Windows.Forms
Imports interop.ValvaVik
Imports System.ComponentModel
Imports DordaTra
Imports NorveNix
Imports Infragistics.Win.UltraWinTabControl
Imports ICAOCommon.UnitUtils

''' <summary>
''' Dialog that applies a chosen catalogue key and subkeys to every MelneTo or IPROActivePart
''' element in the selection, then adjusts the connected tubes. IPROActions and ActiveSelection must
''' be set before the form is shown.
''' </summary>
Public Class dlgModify
    Private m_cLibActions As MelneToActions
    Private m_objTActiveSelection As Object
    Private m_strPreviousKey As String
    Private Const CLASS_PROACTIVEPART_ID As String = "{FA748AB7-1C1B-4F4A-B29B-7779DD4C786A}"

    Public Sub New()
        ' Questa chiamata è richiesta dalla finestra di progettazione.
        Call setActiveLanguage()
        InitializeComponent()
        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
    End Sub

    ''' <summary>
    ''' Must be set before Show, because Load reads the key, library file and shape from it.
    ''' </summary>
    Public WriteOnly Property IPROActions() As MelneToActions
        Set(ByVal Value As MelneToActions)
            m_cLibActions = Value
        End Set
    End Property

    ''' <summary>
    ''' Must be set before OK or Apply. The object needs Count and a 1-based item.
    ''' </summary>
    Public WriteOnly Property ActiveSelection() As Object
        Set(ByVal Value As Object)
            m_objTActiveSelection = Value
        End Set
    End Property
    ''' <summary>
    ''' Gestisce il caricamento della forma.
    ''' </summary>
    Private Sub dlgModify_Load(sender As System.Object, _
                               e As System.EventArgs) _
                               Handles Me.Load

        ' Se possibile recupera la posizione del form
        Me.Top = Val(GetSetting("IronPROXT-MelneToModify", "Dialog", "Top", Me.Top))
        ' With no stored value, the current position is returned and the form stays put. A
        ' non-numeric entry reads as 0.
        Me.Left = Val(GetSetting("IronPROXT-MelneToModify", "Dialog", "Left", Me.Left))

        ' Verifica che in uno dei monitor connessi
        Dim iMaxX As Integer = 0
        Dim iMaxY As Integer = 0
        ' The bound sums the widths and heights of all monitors. With two 1920x1080 screens the
        ' limits are 3840 and 2160.
        For i = 0 To Screen.AllScreens.Length - 1
            iMaxX += Screen.AllScreens(i).Bounds.Width
            iMaxY += Screen.AllScreens(i).Bounds.Height
        Next

        ' Se la form risulta completamente al di fuori dallo schermo,
        ' viene riposizionata al centro de monitor principale
        If (Me.Left > iMaxX) Then
            ' Places the left edge at half the primary width, so the form lands right of centre
            ' rather than centred.
            Me.Left = My.Computer.Screen.Bounds.Width / 2
        End If

        If (Me.Top > iMaxY) Then
            Me.Top = My.Computer.Screen.Bounds.Height / 2
        End If

        ' Positions left of or above the primary screen origin are pulled back to it, even when a
        ' monitor sits there.
        If (Me.Left < My.Computer.Screen.Bounds.X) Then
            Me.Left = My.Computer.Screen.Bounds.X
        End If

        If (Me.Top < My.Computer.Screen.Bounds.Y) Then
            Me.Top = My.Computer.Screen.Bounds.Y
        End If

        ' Init the Params grid
        initGridParams()

        ' Remembers the key shown at open. ModifyMelneToElement compares compound keys against
        ' it.
        m_strPreviousKey = m_cLibActions.KeyCode

        Dim strLibDir As String = m_cLibActions.NormativeDir
        Dim strDir As String = GetLibraryFolder()
        If Not strDir.EndsWith("\") Then
            strDir &= "\"
        End If

        ' Clean up the grid
        Me.GridData.Rows.Clear()

        ' Populate the DataGridView with data from the specified file.
        If populateGridData(strLibDir & "\" & m_cLibActions.FileData, Me.GridData, m_cLibActions.UnitOfMeasure) Then

            ' Set the correct column name
            lblKey.Text = Me.GridData.Columns(0).Name

            ' Populate the Combo with key values of the library part
            populateComboKey()

            ' Select the correct library part based on the current record
            ' in the MelneTo instance (the first selection)
            Dim strKeyCode As String = m_cLibActions.KeyCode

            ' Setting ComboKey.SelectedIndex fills the subkey combos through SelectedIndexChanged.
            ' UpdateDialogItems below relies on that to restore the stored subkeys.
            If ComboKey.Items.Count > 0 Then
                If strKeyCode <> "" Then
                    ' FindString matches by prefix, so the first item starting with the stored key
                    ' is selected. A key that is not found falls back to the first item.
                    Dim iIndex As Integer = ComboKey.FindString(strKeyCode)
                    If iIndex >= 0 Then
                        ComboKey.SelectedIndex = iIndex
                    Else
                        'Se la chiave non è stata trovata seleziono la prima
                        ComboKey.SelectedIndex = 0
                    End If
                Else
                    ComboKey.SelectedIndex = 0
                End If
            End If

            ' Initialize Dialog items
            Call UpdateDialogItems()

            'Aggiorno la tabella dei parametri con i componenti ed i parametri dello shape dell'elemento selezionato
            updateDialogGridByShapeParameters(m_cLibActions.Shape, m_cLibActions.UnitOfMeasure)

        End If

    End Sub
    ''' <summary>
    ''' The saved position is read back on the next Load.
    ''' </summary>
    Private Sub dlgModify_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Save the position of the form
        SaveSetting("IronPROXT-MelneToModify", "Dialog", "Top", Me.Top)
        SaveSetting("IronPROXT-MelneToModify", "Dialog", "Left", Me.Left)
    End Sub
    Private Sub btnApply_Click(sender As System.Object, _
                               e As System.EventArgs) _
                               Handles btnApply.Click
        ' Modify selected elements with new codes
        Call ModifySelectedElements()

        ' update the DataString property to the current record
        Dim strLibDir As String = m_cLibActions.NormativeDir
        Dim strDir As String = GetLibraryFolder()
        If Not strDir.EndsWith("\") Then
            strDir &= "\"
        End If


        ' Clean up the grid
        Me.GridData.Rows.Clear()

        'Aggiorno i dati della libreria
        m_cLibActions.UpdateData()
        ' Re-read after UpdateData so the next Apply compares compound keys against the key just
        ' applied.
        m_strPreviousKey = m_cLibActions.KeyCode


        ' Populate the DataGridView with data from the specified file.
        If populateGridData(strLibDir & "\" & m_cLibActions.FileData, Me.GridData, m_cLibActions.UnitOfMeasure) Then

            ' initGridParams clears all rows, so no parameters from the previously shown key
            ' remain.
            initGridParams()

            ' Set the correct column name
            lblKey.Text = Me.GridData.Columns(0).Name

            ' Popolate the Combo with key values of the library part
            Call populateComboKey()

            ' Select the correct library part based on the current record
            ' in the MelneTo instance (the first selection)
            Dim strKeyCode As String = m_cLibActions.KeyCode

            If ComboKey.Items.Count > 0 Then
                If strKeyCode <> "" Then
                    Dim iIndex As Integer = ComboKey.FindString(strKeyCode)
                    If iIndex >= 0 Then
                        ComboKey.SelectedIndex = iIndex
                    Else
                        'Se la chiave non è stata trovata seleziono la prima
                        ComboKey.SelectedIndex = 0
                    End If
                Else
                    ComboKey.SelectedIndex = 0
                End If
            End If

            'Aggiorno la tabella dei parametri con i componenti ed i parametri dello shape dell'elemento selezionato
            updateDialogGridByShapeParameters(m_cLibActions.Shape, m_cLibActions.UnitOfMeasure)

        End If

    End Sub

    Private Sub btnOK_Click(sender As System.Object, _
                            e As System.EventArgs) _
                            Handles btnOK.Click
        ' Modify selected elements with new codes
        Call ModifySelectedElements()
        ' Unlike Apply, the grids are not reloaded because the dialog closes.
        Me.Close()

    End Sub
    Private Sub btnCancel_Click(sender As System.Object, _
                                e As System.EventArgs) _
                                Handles btnCancel.Click
        ' Closing the form
        Me.Close()

    End Sub
    ''' <summary>
    ''' Applies the selected key to each selected part, or to every part inside selected groups.
    ''' </summary>
    Private Sub ModifySelectedElements()
        Try

            ' Read once before the loop because ModifyMelneToElement reloads ComboKey for each
            ' element it processes. Reading the combo inside the loop would return a different
            ' value for later elements.
            Dim strSelKey As String = ComboKey.SelectedItem

            ' The selection is a 1-based collection. Any exception ends the whole loop silently,
            ' so elements after the failing one keep their old size.
            Dim iActiveSelIndex As Integer

            ' Scan all the selected elements
            For iActiveSelIndex = 1 To m_objTActiveSelection.Count
                Dim objShape1 As Object = m_objTActiveSelection.item(iActiveSelIndex)

                ' Obtain the TACAD shape from the active selection 
                Dim objTShape As Object = objShape1
                Dim objShape As Object = objTShape.instanceshape

                If objShape.type = EyeShapeTypes.triCompoundShape Then
                    ' Verify if it is an MelneTo instance
                    If IsMelneToElement(objShape) Then
                        ModifyMelneToElement(objTShape, strSelKey)
                    Else
                        If IsIPROActivePart(objShape) Then
                            ModifyIPROActivePartElement(objTShape, strSelKey)
                        End If
                    End If

                ElseIf objShape.type = EyeShapeTypes.triGroupShape Then
                    ModifyElementsInAssembly(objTShape, strSelKey)
                End If

            Next iActiveSelIndex

        Catch ex As Exception

        End Try
    End Sub
    Private Sub ModifyElementsInAssembly(ByVal objTShapeAss As Object, ByVal strSelKey As String)
        Dim iIdxChild As Integer

        ' Check if the assembly isn't empty
        If objTShapeAss.ChildShapes.Count > 0 Then
            For iIdxChild = 1 To objTShapeAss.ChildShapes.Count
                Dim objShape1 As Object = objTShapeAss.ChildShapes.Item(iIdxChild)

                ' A child of type 0 stops the scan of all remaining children; it does not just
                ' skip that one.
                If objShape1.instanceshape.type = 0 Then
                    Exit For
                Else
                    If objShape1.instanceshape.type = EyeShapeTypes.triCompoundShape Then
                        ' Verify if it is an MelneTo instance
                        If IsMelneToElement(objShape1.instanceshape) Then
                            ModifyMelneToElement(objShape1, strSelKey)
                        Else
                            ' Verify if it is IPROActivePart instance
                            If IsIPROActivePart(objShape1.instanceshape) Then
                                ModifyIPROActivePartElement(objShape1, strSelKey)
                            End If
                        End If

                    Else
                        If objShape1.instanceshape.type = EyeShapeTypes.triGroupShape Then
                            ' Nested groups are walked recursively, so parts at any depth receive
                            ' the key.
                            ModifyElementsInAssembly(objShape1, strSelKey)
                        End If
                    End If
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Applies the chosen key to one library element. It reloads that element's library into the
    ''' shared GridData, ComboKey and GridParams, resolves the key, writes parameters and BOM data,
    ''' recomputes the shape, then adjusts the adjoining tube by the size change of a tee, elbow or
    ''' flange. After the loop the shared controls reflect the last element processed, which is why
    ''' Apply reloads them.
    ''' </summary>
    Private Sub ModifyMelneToElement(ByVal objTShape As Object, ByVal strSelKey As String)
        Dim iRet As Integer
        Dim cIPROLibActions As MelneToActions
        Dim strLibDir, strDir As String
        Dim bUpdateTubes, bIsFlange, bIsNeckFlange, bIsCReducer As Boolean
        Dim dSelLength, dReducerLength, dToDiameter As Double
        Dim ElementLength As Double
        Dim strKeyItem As String
        Dim arrkeyCode() As String
        Dim objList As ArrayList
        Dim iIndex As Integer
        Dim strKeyCode As String
        Dim dTheta As Double
        Dim dDeltaL, dDeltaLength As Double
        Dim iApp As IZBaseApp
        Dim cIZElement As IZElement

        ' Preleva il riferimento al BaseApp, l'oggetto applicativo IronCAD
        iApp = m_cLibActions.ICBaseApp

        ' Recupera il riferimento all'elemento IronCAD
        cIZElement = XFormTShapeToIZElement(iApp.ActiveDoc, objTShape)

        Dim objShape As Object = objTShape.instanceshape

        ' Create a new instance of the IpLibAction for the generic
        cIPROLibActions = New MelneToActions(cIZElement, objShape)

        ' Get the path and the filename of the library
        strLibDir = cIPROLibActions.NormativeDir
        strDir = GetLibraryFolder()
        If Not strDir.EndsWith("\") Then
            strDir &= "\"
        End If


        ' Clean up the grid
        Me.GridData.Rows.Clear()


        ' Populate the DataGridView with data from the specified file.
        If populateGridData(strLibDir & "\" & cIPROLibActions.FileData, Me.GridData, cIPROLibActions.UnitOfMeasure) Then

            ' Initialize the library grid
            initGridParams()

            ' Fill the Key ComboBox
            ' Set the correct column name
            lblKey.Text = Me.GridData.Columns(0).Name

            ' Populate the Combo with key values of the library part
            Call populateComboKey()

            ' Select the correct library part based on the current record
            ' in the MelneTo instance (the first selection)
            strKeyCode = strSelKey

            'Seleziono correttamente la nuova chiave nella combo
            If cIPROLibActions.KeyCode.Contains("x") Or cIPROLibActions.KeyCode.Contains("X") Then
                ' Keys containing "x" or "X" are compound sizes like "100x50". When the element's
                ' key does not start with the key shown at open, the first item whose leading
                ' number equals the chosen key is used. Choosing "100" among "80x40", "100x50",
                ' "100x80" picks "100x50".
                If cIPROLibActions.KeyCode.StartsWith(m_strPreviousKey) = False Then
                    For iIndex = 0 To ComboKey.Items.Count - 1
                        strKeyItem = ComboKey.Items.Item(iIndex).ToString.Replace("x", "X")
                        arrkeyCode = strKeyItem.Split("X")
                        If Val(arrkeyCode(0)) = Val(strSelKey) Then
                            strKeyCode = ComboKey.Items.Item(iIndex).ToString
                            Exit For
                        End If

                    Next
                End If
            End If

            If ComboKey.Items.Count > 0 Then
                If strSelKey <> "" Then
                    iIndex = ComboKey.FindString(strKeyCode)
                    If iIndex >= 0 Then
                        ComboKey.SelectedIndex = iIndex
                        ' FindString matches by prefix, so "10" can land on "100". Comparing the
                        ' numeric values catches this, and the element is then left unchanged.
                        If Val(strKeyCode) <> Val(ComboKey.SelectedItem) Then
                            Exit Sub
                        End If
                    Else
                        ' An element whose library has no such key is skipped without any change.
                        Exit Sub
                    End If
                Else
                    ' An empty selected key leaves the element unchanged.
                    Exit Sub
                End If
            End If


            ' Update the Grid Params but not the object parameters because in this cycle we do it in order to 
            ' set the values in sequence. objParams.Length Variable
            PopulateGridParams()

            ' Order matters. The first PopulateGridParams creates rows named after the library
            ' columns. This call writes the shape's current values into them. The second pass
            ' refills library-driven cells, while editable cells holding a nonzero value keep it.
            updateDialogGridByShapeParameters(objShape, cIPROLibActions.UnitOfMeasure)

            ' Update the Grid Params and set the object parameters
            PopulateGridParams()

            objList = New ArrayList()
            GetParamsInShape(objShape, objList, True)

            bUpdateTubes = False
            bIsCReducer = False
            bIsFlange = False
            bIsNeckFlange = False
            dDeltaL = 0
            dReducerLength = 0
            dSelLength = 0
            dToDiameter = 0

            ' Only the first matching kind applies: tee, then elbow, then flange. Neck flanges
            ' also start with "Flanges", so they take the flange branch and use H instead of C.
            If IsTeeElement(objShape) Then

                ' These reads happen before the new key is applied, so they capture the fitting's
                ' old dimensions. Moving them after ApplyParameterUsingGrid would make every delta
                ' 0.
                bUpdateTubes = True

                ' Find the new length
                Call GetParamInShape(objShape, "L", dReducerLength, "", False)

                Call GetParamInShape(objShape, "D", dToDiameter, "", False)

            Else
                If IsCurveElement(objShape) Then
                    bIsCReducer = True

                    Call GetParamInShape(objShape, "D", dToDiameter, "", False)

                    Call GetParamInShape(objShape, "F", ElementLength, "", True)

                    ' With F below, the old elbow extent is F × tan(Angle / 2). F = 50 at 90°
                    ' gives 50 × tan 45° = 50; at 45° it gives about 50 × 0.414 = 20.7.
                    Call GetParamInShape(objShape, "Angle", dTheta, "", True)

                    ' Angles are in degree unit measure
                    ' The dReducerLength is always <= 0
                    dReducerLength = ElementLength * Math.Tan((dTheta / 2) * Math.PI / 180)

                Else

                    If IsFlangeElement(objShape) Then
                        bIsFlange = True
                        bIsNeckFlange = IsNeckFlangeElement(objShape)
                        If bIsNeckFlange Then
                            Call GetParamInShape(objShape, "H", dReducerLength, "", False)
                        Else
                            Call GetParamInShape(objShape, "C", dReducerLength, "", False)
                        End If
                        Call GetParamInShape(objShape, "D", dToDiameter, "", False)

                    End If
                End If
            End If

            ' Unit of measure of the object
            cIPROLibActions.KeyCode = ComboKey.SelectedItem
            cIPROLibActions.SubKeyCode1 = ComboSubKey1.Text
            cIPROLibActions.SubKeyCode2 = ComboSubKey2.Text
            cIPROLibActions.SubKeyCode3 = ComboSubKey3.Text

            ' Update the Shape parameters using Grid Values
            cIPROLibActions.ApplyParameterUsingGrid(Me.GridParams, objList)

            ' Set the Third Key and BOM Informations
            cIPROLibActions.SetBOMInformations(False)

            objList.Clear()

            ' The shape must be recomputed here so the reads below return the new size.
            objShape.update()

            If bUpdateTubes Then

                ' Find the new length
                Call GetParamInShape(objShape, "L", dSelLength, "", False)

                ' Old length minus new length, read before and after the update. Example: a tee
                ' whose L goes from 100 to 120 gives -20, so the connected tube is shortened by
                ' 20.
                dDeltaL = dReducerLength - dSelLength
                If dDeltaL <> 0 Then
                    ' Find the new diameter
                    Dim dSelRadius As Double = 0
                    Call GetParamInShape(objShape, "D", dSelRadius, "", False)
                    Dim dSearchRadius As Double = dToDiameter
                    ' The larger of old and new D sets the search width, so a tube of either size
                    ' falls inside. D going from 50 to 80 searches with 80 × 1.5 = 120.
                    If dSelRadius > dToDiameter Then
                        dSearchRadius = dSelRadius
                    End If


                    'Convert dDeltaL and dSearchRadius in IronCAD Units
                    Dim cUnits As New IPROUnits(cIZElement)
                    Dim dLenghtInSystemLenghtUnit As Double = cUnits.ConvertUnits(Nothing, dSearchRadius, IPROUnits.ICUnit.UNIT_PAGEUNITS, IPROUnits.ICUnit.UNIT_SYSTEM_LENGTH_UNITS)
                    Dim dDeltaLInSystemLenghtUnit As Double = cUnits.ConvertUnits(Nothing, dDeltaL, IPROUnits.ICUnit.UNIT_PAGEUNITS, IPROUnits.ICUnit.UNIT_SYSTEM_LENGTH_UNITS)

                    ' Allungo il tubo di collegamento del valore di dDeltaL
                    Call ModifyTubeLength(cIZElement, _
                                       dLenghtInSystemLenghtUnit * 1.5, _
                                       0, _
                                       dDeltaLInSystemLenghtUnit)


                End If

            Else

                If bIsCReducer Then

                    ' Find the new length
                    Call GetParamInShape(objShape, "F", dSelLength, "", True)
                    Call GetParamInShape(objShape, "Angle", dTheta, "", True)

                    dDeltaLength = dSelLength * Math.Tan((dTheta / 2) * Math.PI / 180)
                    ' Same formula on the new F and Angle. Old 50 and new 60 at 90° give 50 - 60 =
                    ' -10, so the tube is shortened by 10.
                    dDeltaL = dReducerLength - dDeltaLength
                    If dDeltaL <> 0 Then

                        ' Find the new diameter
                        Dim dSearchRadius As Double = 0
                        Call GetParamInShape(objShape, "D", dSearchRadius, "", False)
                        Dim dSearchRadiusNewSize As Double = dToDiameter
                        If dSearchRadius > dToDiameter Then
                            dSearchRadiusNewSize = dSearchRadius
                        End If


                        'Convert dDeltaL and dSearchRadius in IronCAD Units
                        Dim cUnits As New IPROUnits(cIZElement)
                        Dim dLenghtInSystemLenghtUnit As Double = cUnits.ConvertUnits(Nothing, dSearchRadiusNewSize, IPROUnits.ICUnit.UNIT_PAGEUNITS, IPROUnits.ICUnit.UNIT_SYSTEM_LENGTH_UNITS)
                        Dim dDeltaLInSystemLenghtUnit As Double = cUnits.ConvertUnits(Nothing, dDeltaL, IPROUnits.ICUnit.UNIT_PAGEUNITS, IPROUnits.ICUnit.UNIT_SYSTEM_LENGTH_UNITS)

                        ' Allungo il tubo di collegamento del valore di dDeltaL
                        Call ModifyTubeLength(cIZElement, _
                                           dLenghtInSystemLenghtUnit * 1.5, _
                                           0, _
                                           dDeltaLInSystemLenghtUnit)


                    End If

                Else

                    If bIsFlange Then

                        If bIsNeckFlange Then
                            ' Find the new length
                            Call GetParamInShape(objShape, "H", dSelLength, "", False)
                        Else
                            Call GetParamInShape(objShape, "C", dSelLength, "", False)
                        End If

                        dDeltaL = dReducerLength - dSelLength

                        If dDeltaL <> 0 Then

                            ' Find the new diameter
                            Dim dSearchRadius As Double = 0
                            Call GetParamInShape(objShape, "D", dSearchRadius, "", False)
                            Dim dSearchRadiusNewSize As Double = dToDiameter
                            If dSearchRadius > dToDiameter Then
                                dSearchRadiusNewSize = dSearchRadius
                            End If


                            'Convert dDeltaL and dSearchRadius in IronCAD Units
                            Dim cUnits As New IPROUnits(cIZElement)
                            Dim dLenghtInSystemLenghtUnit As Double = cUnits.ConvertUnits(Nothing, dSearchRadiusNewSize, IPROUnits.ICUnit.UNIT_PAGEUNITS, IPROUnits.ICUnit.UNIT_SYSTEM_LENGTH_UNITS)
                            Dim dDeltaLInSystemLenghtUnit As Double = cUnits.ConvertUnits(Nothing, dDeltaL, IPROUnits.ICUnit.UNIT_PAGEUNITS, IPROUnits.ICUnit.UNIT_SYSTEM_LENGTH_UNITS)

                            ' Allungo il tubo di collegamento del valore di dDeltaL
                            Dim cIZElmFound As IZElement = Nothing
                            iRet = ModifyTubeLength(cIZElement, _
                                               dLenghtInSystemLenghtUnit * 1.5, _
                                               1, _
                                               dDeltaLInSystemLenghtUnit, _
                                               cIZElmFound)
                            If iRet >= 0 Then
                                ' Only when the other end's connector id is 4 is that element
                                ' moved, along its own local Z, by minus the length change. A
                                ' change of -20 moves it 20 along +Z.
                                If iRet = 4 Then
                                    Dim posx, posy, posz As Double
                                    Dim cIZSceneElement As IZSceneElement = cIZElmFound
                                    Dim cIZMathMatrix As IZMathMatrix = cIZSceneElement.GetPositionTransform
                                    cIZMathMatrix.GetTranslation(posx, posy, posz)
                                    Dim cMathUtil As IZMathUtility = cIZElmFound.Application
                                    Dim cVector As IZMathVector
                                    cVector = cMathUtil.CreateMathVector()
                                    cVector.Z = 1
                                    ' Unit Z transformed by the element's position matrix gives
                                    ' its local Z axis, which is the direction of the move.
                                    cVector.TransformBy(cIZMathMatrix)
                                    Dim vPosition As New ICAOCommon.ICVector4d
                                    Dim vDirection As New ICAOCommon.ICVector4d
                                    ' Coordinates and offset are both scaled by 1000 before
                                    ' MoveAlongVector and divided by 1000 after. The net move
                                    ' therefore stays in the position's own units.
                                    vPosition.SetPosition(posx * 1000, posy * 1000, posz * 1000)

                                    vDirection.SetPosition(cVector.X, cVector.Y, cVector.Z)
                                    vPosition.MoveAlongVector(vDirection, -dDeltaLInSystemLenghtUnit * 1000)

                                    cIZMathMatrix.SetTranslation(vPosition.X / 1000, vPosition.Y / 1000, vPosition.Z / 1000)
                                    cIZSceneElement.SetPositionTransform(cIZMathMatrix)
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End If

    End Sub
    ''' <summary>
    ''' Only the D parameter is pushed to an active part.
    ''' </summary>
    Private Sub ModifyIPROActivePartElement(ByVal objTShape As Object, ByVal strSelKey As String)

        ' Find the shape instance of the TShape
        Dim objShape As Object = objTShape.instanceshape
        'Aggiorno i parametri dello shape utilizzando la griglia dei parametri
        updateIPROActiveParametersUsingGrid(objShape)

    End Sub
    Private Sub ComboKey_SelectedIndexChanged(sender As System.Object, _
                                              e As System.EventArgs) _
                                              Handles ComboKey.SelectedIndexChanged

        Dim strSelectedSubKey1 As String = ""
        Dim strSelectedSubKey2 As String = ""
        Dim strSelectedSubKey3 As String = ""

        ' The current subkey choices are taken before populateComboSubKey clears the lists, so the
        ' same values can be reselected under the new key.
        If Me.ComboSubKey1.SelectedItem IsNot Nothing Then strSelectedSubKey1 = Me.ComboSubKey1.SelectedItem
        If Me.ComboSubKey2.SelectedItem IsNot Nothing Then strSelectedSubKey2 = Me.ComboSubKey2.SelectedItem
        If Me.ComboSubKey3.SelectedItem IsNot Nothing Then strSelectedSubKey3 = Me.ComboSubKey3.SelectedItem

        ' Add the values of SubKeys to the ComboSubKeys
        If populateComboSubKey() Then
            ' Set the combo elements to the last selected element
            If strSelectedSubKey1 <> "" Then
                ' To update correctly the box I need a key value selection
                Dim iIndex As Integer = ComboSubKey1.FindString(strSelectedSubKey1)
                If iIndex >= 0 Then
                    ComboSubKey1.SelectedIndex = iIndex
                Else
                    If ComboSubKey1.Items.Count > 0 Then
                        ComboSubKey1.SelectedIndex = 0
                    End If
                End If
            Else
                ' An editable combo gets its first value as text. A list combo gets it as a
                ' selection, which also raises SelectedIndexChanged and refreshes the grid.
                If ComboSubKey1.DropDownStyle = ComboBoxStyle.DropDownList Then
                    ' Se la subkey1 è di tipo combolist seleziono l'item a indice 0
                    If ComboSubKey1.Items.Count > 0 Then
                        ComboSubKey1.SelectedIndex = 0
                    End If
                Else
                    If ComboSubKey1.Items.Count > 0 Then
                        ComboSubKey1.Text = ComboSubKey1.Items.Item(0)
                    End If
                End If
            End If

            If strSelectedSubKey2 <> "" Then
                ' To update correctly the box I need a key value selection
                Dim iIndex As Integer = ComboSubKey2.FindString(strSelectedSubKey2)
                If iIndex >= 0 Then
                    ComboSubKey2.SelectedIndex = iIndex
                Else
                    If ComboSubKey2.Items.Count > 0 Then
                        ComboSubKey2.SelectedIndex = 0
                    End If
                End If
            Else
                If ComboSubKey2.DropDownStyle = ComboBoxStyle.DropDownList Then
                    'Se la subkey1 è di tipo combolist seleziono l'item a indice 0
                    If ComboSubKey2.Items.Count > 0 Then
                        ComboSubKey2.SelectedIndex = 0
                    End If
                Else
                    If ComboSubKey2.Items.Count > 0 Then
                        ComboSubKey2.Text = ComboSubKey2.Items.Item(0)
                    End If
                End If
            End If

            If strSelectedSubKey3 <> "" Then
                ' To update correctly the box I need a key value selection
                Dim iIndex As Integer = ComboSubKey3.FindString(strSelectedSubKey3)
                If iIndex >= 0 Then
                    ComboSubKey3.SelectedIndex = iIndex
                Else
                    If ComboSubKey3.Items.Count > 0 Then
                        ComboSubKey3.SelectedIndex = 0
                    End If
                End If
            Else
                If ComboSubKey3.DropDownStyle = ComboBoxStyle.DropDownList Then
                    ' Se la subkey1 è di tipo combolist seleziono l'item a indice 0
                    If ComboSubKey3.Items.Count > 0 Then
                        ComboSubKey3.SelectedIndex = 0
                    End If
                Else
                    If ComboSubKey3.Items.Count > 0 Then
                        ComboSubKey3.Text = ComboSubKey3.Items.Item(0)
                    End If
                End If
            End If

        End If

        ' Update the grid
        PopulateGridParams()

    End Sub
    Private Sub ComboSubKeys_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                                           Handles ComboSubKey1.SelectedIndexChanged, ComboSubKey2.SelectedIndexChanged, ComboSubKey3.SelectedIndexChanged
        Try

            Dim Combo As ComboBox
            Combo = CType(sender, ComboBox)


            If Combo.DropDownStyle = ComboBoxStyle.DropDownList Then

                ' Only list combos copy their item here. Editable combos are handled on
                ' Validating, after the user has typed.
                Combo.Text = Combo.SelectedItem
                ' Update the grid
                PopulateGridParams()
            End If

        Catch ex As Exception

        End Try

    End Sub
    Private Sub ComboSubKeys_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) _
                                 Handles ComboSubKey1.Validating, ComboSubKey2.Validating, ComboSubKey3.Validating
        Try
            Dim Combo As ComboBox
            Combo = CType(sender, ComboBox)

            If Combo.DropDownStyle = ComboBoxStyle.DropDown Then

                ' Runs when focus leaves an editable combo, so a typed value reaches the parameter
                ' grid.
                Combo.SelectedItem = Combo.Text
                ' Update the grid
                PopulateGridParams()
            End If

        Catch ex As Exception

        End Try
    End Sub
    Private Sub initGridParams()

        With Me.GridParams
            ' Set the data colum
            .ColumnCount = 2

            ' Clean up the grid
            .Rows.Clear()

            ' initialize the grid
            .Columns(0).DefaultCellStyle.BackColor = Color.WhiteSmoke
            .ColumnHeadersVisible = True
            .RowHeadersVisible = False
            .AllowUserToOrderColumns = False
            .AllowUserToResizeColumns = False
            .AllowUserToResizeRows = False
            .AllowUserToAddRows = False

            .Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            .Columns(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

            .SelectionMode = DataGridViewSelectionMode.CellSelect

            .Columns(0).Name = My.Resources.SN_PARAMETERS
            .Columns(1).Name = My.Resources.SN_VALUES

            ' Both columns start read-only; PopulateGridParams unlocks the cells of editable "@"
            ' columns.
            .Columns(0).ReadOnly = True
            .Columns(1).ReadOnly = True

            .ClearSelection()
            .Refresh()

        End With

    End Sub
    Private Sub populateComboKey()
        Dim iIndex As Integer
        ' One item per GridData row, in file order; column 0 holds the key.
        Me.ComboKey.Items.Clear()
        For iIndex = 0 To GridData.Rows.Count - 1
            Me.ComboKey.Items.Add(GridData.Rows(iIndex).Cells(0).Value)
        Next
    End Sub
    Private Function populateComboSubKey() As Boolean
        Dim strLibKey As String
        Dim iIndex As Integer
        Dim foundIndex As Integer = -1
        Dim strTmp As String
        Dim iKeys As Integer
        Dim bFound As Boolean = False

        Me.ComboSubKey1.Items.Clear()
        Me.ComboSubKey2.Items.Clear()
        Me.ComboSubKey3.Items.Clear()

        strLibKey = ComboKey.SelectedItem
        If strLibKey <> "" Then
            ' Scan the subkeys from the grid array using a unique key
            For iIndex = 0 To Me.GridData.Rows.Count - 1

                ' If the code is null, skip the cycle
                If strLibKey = Me.GridData.Rows(iIndex).Cells(0).Value Then
                    foundIndex = iIndex
                    Exit For
                End If
            Next iIndex


            If foundIndex >= 0 Then
                iKeys = 1
                For iIndex = 0 To GridData.Columns.Count - 1

                    ' A cell such as "[10;12.5; 16]" lists the allowed values, which become
                    ' "10.0", "12.5" and "16.0".
                    If GridData.Rows(foundIndex).Cells(iIndex).Value.ToString.StartsWith("[") Then
                        strTmp = GridData.Rows(foundIndex).Cells(iIndex).Value

                        ' Tolgo, solo se le ho aperte,  [ ]
                        ' -------------------------
                        strTmp = strTmp.Replace("[", "")
                        strTmp = strTmp.Replace("]", "")
                        ' -------------------------

                        Dim arrKeyCode() As String = strTmp.Split(";")

                        ' Bracketed columns map to subkeys 1, 2 and 3 in left-to-right order; a
                        ' fourth or later one adds no combo. PopulateGridParams counts bracketed
                        ' columns the same way, so both orders must stay in step.
                        Select Case iKeys
                            Case 1
                                ' Get the name of the subkey
                                lblSubKey1.Text = GridData.Columns(iIndex).Name

                                Dim iVal As Integer
                                For iVal = 0 To arrKeyCode.Length - 1
                                    Dim ValItem As String = arrKeyCode(iVal).Trim
                                    ' Whole numbers get ".0" appended, so "16" appears as "16.0".
                                    If ValItem.Contains(".") = False Then
                                        ValItem = ValItem & ".0"
                                    End If
                                    ComboSubKey1.Items.Add(ValItem)
                                    bFound = True
                                Next

                                ' A column tagged "@" makes its subkey editable as free text.
                                If GridData.Columns(iIndex).Tag = "@" Then
                                    ComboSubKey1.DropDownStyle = ComboBoxStyle.DropDown
                                Else
                                    ComboSubKey1.DropDownStyle = ComboBoxStyle.DropDownList
                                End If


                            Case 2
                                ' Get the name of the subkey
                                lblSubKey2.Text = GridData.Columns(iIndex).Name

                                Dim iVal As Integer
                                For iVal = 0 To arrKeyCode.Length - 1
                                    Dim ValItem As String = arrKeyCode(iVal).Trim
                                    If ValItem.Contains(".") = False Then
                                        ValItem = ValItem & ".0"
                                    End If
                                    ComboSubKey2.Items.Add(ValItem)
                                    bFound = True

                                Next

                                If GridData.Columns(iIndex).Tag = "@" Then
                                    ComboSubKey2.DropDownStyle = ComboBoxStyle.DropDown
                                Else
                                    ComboSubKey2.DropDownStyle = ComboBoxStyle.DropDownList
                                End If

                            Case 3
                                ' Get the name of the subkey
                                lblSubKey3.Text = GridData.Columns(iIndex).Name

                                Dim iVal As Integer
                                For iVal = 0 To arrKeyCode.Length - 1
                                    Dim ValItem As String = arrKeyCode(iVal).Trim
                                    If ValItem.Contains(".") = False Then
                                        ValItem = ValItem & ".0"
                                    End If
                                    ComboSubKey3.Items.Add(ValItem)
                                    bFound = True
                                Next

                                If GridData.Columns(iIndex).Tag = "@" Then
                                    ComboSubKey3.DropDownStyle = ComboBoxStyle.DropDown
                                Else
                                    ComboSubKey3.DropDownStyle = ComboBoxStyle.DropDownList
                                End If

                        End Select

                        iKeys += 1

                    End If

                Next

                ' Visibility cascades: subkey 2 shows only with subkey 1, and subkey 3 only with
                ' subkey 2.
                If ComboSubKey1.Items.Count = 0 Then
                    lblSubKey1.Visible = False
                    lblSubKey2.Visible = False
                    lblSubKey3.Visible = False
                    ComboSubKey1.Visible = False
                    ComboSubKey2.Visible = False
                    ComboSubKey3.Visible = False
                    ComboSubKey1.Visible = False

                Else
                    lblSubKey1.Visible = True
                    ComboSubKey1.Visible = True
                    lblSubKey2.Visible = False
                    lblSubKey3.Visible = False
                    ComboSubKey2.Visible = False
                    ComboSubKey3.Visible = False

                    If ComboSubKey2.Items.Count > 0 Then
                        lblSubKey2.Visible = True
                        ComboSubKey2.Visible = True

                        If ComboSubKey3.Items.Count > 0 Then
                            lblSubKey3.Visible = True
                            ComboSubKey3.Visible = True
                        End If
                    End If
                End If

            End If
        End If

        ' Returns False when no key is selected, the key is not in GridData, or the row has no
        ' bracketed column. In the first two cases visibility is left as it was.
        Return bFound
    End Function
    ''' <summary>
    ''' Rebuilds GridParams from the GridData row of the selected key.
    ''' </summary>
    Private Sub PopulateGridParams()
        Dim iRowIndex As Integer
        Dim iIndex As Integer
        Dim strLibKey As String
        Dim dependentkeyIndex As Integer = -1
        Dim iKeys As String


        With Me.GridParams

            ' Get a unique key
            strLibKey = Me.ComboKey.SelectedItem

            ' Scan the subkeys from the grid array using a unique key
            For iIndex = 0 To Me.GridData.Rows.Count - 1

                ' If the code is null, skip the cycle
                If strLibKey = Me.GridData.Rows(iIndex).Cells(0).Value Then
                    dependentkeyIndex = iIndex
                    Exit For
                End If
            Next iIndex

            If dependentkeyIndex >= 0 Then

                iRowIndex = 0

                ' Get the all subkey and update the grid
                iKeys = 1
                ' Untagged columns show library values read-only, "@" columns can be edited, and
                ' any other tag is not shown.
                For iIndex = 0 To Me.GridData.Columns.Count - 1

                    ' Verifica se i parametri di libreria devono essere editabili dall'utente
                    If Me.GridData.Columns(iIndex).Tag = "" Then
                        ' Verifica se la colonna da visualizzare è il codice o una chiave
                        If iRowIndex >= .Rows.Count Then
                            ' Rows are added only when needed. For an "Angle" column a row is
                            ' added, but iRowIndex does not advance, so the next column reuses it.
                            .Rows.Add(1)
                        End If

                        ' Set the Grid Header for parameters
                        If Me.GridData.Columns(iIndex).Name <> "Angle" Then

                            ' Set the Grid Header for parameters used by2 keys
                            .Rows(iRowIndex).Cells(0).Value = Me.GridData.Columns(iIndex).Name

                            Dim strCellValue As String = Me.GridData.Rows(dependentkeyIndex).Cells(iIndex).Value
                            If Not strCellValue Is Nothing Then


                                ' Check if the Value of each cell starts with "["
                                If strCellValue.StartsWith("[") Then
                                    ' Update the ComboBox ComboSubKeyX with the first default value

                                    Select Case iKeys
                                        Case 1
                                            ' Subkey columns show the current combo text rather
                                            ' than the bracketed list.
                                            .Rows(iRowIndex).Cells(1).Value = Me.ComboSubKey1.Text

                                        Case 2
                                            .Rows(iRowIndex).Cells(1).Value = Me.ComboSubKey2.Text

                                        Case 3
                                            .Rows(iRowIndex).Cells(1).Value = Me.ComboSubKey3.Text

                                    End Select
                                    iKeys += 1

                                Else
                                    ' Show the value of the related subkey1
                                    .Rows(iRowIndex).Cells(1).Value = Me.GridData.Rows(dependentkeyIndex).Cells(iIndex).Value
                                End If

                                .Rows(iRowIndex).Cells(1).ReadOnly = True
                                iRowIndex += 1

                            End If

                        End If

                    Else
                        ' Verifica se i parametri di libreria devono essere editabili dall'utente
                        If Me.GridData.Columns(iIndex).Tag = "@" Then
                            ' Verifica se la colonna da visualizzare è il codice o una chiave
                            If iRowIndex >= .Rows.Count Then
                                .Rows.Add(1)
                            End If

                            ' Set the Grid Header for parameters used by2 keys
                            .Rows(iRowIndex).Cells(0).Value = Me.GridData.Columns(iIndex).Name

                            Dim strCellValue As String = Me.GridData.Rows(dependentkeyIndex).Cells(iIndex).Value
                            If Not strCellValue Is Nothing Then

                                ' Check if the Value of each cell starts with "["
                                If strCellValue.StartsWith("[") Then
                                    ' Update the ComboBox ComboSubKeyX with the first default value

                                    Select Case iKeys
                                        Case 1
                                            .Rows(iRowIndex).Cells(1).Value = Me.ComboSubKey1.Text

                                        Case 2
                                            .Rows(iRowIndex).Cells(1).Value = Me.ComboSubKey2.Text

                                        Case 3
                                            .Rows(iRowIndex).Cells(1).Value = Me.ComboSubKey3.Text

                                    End Select
                                    iKeys += 1

                                    .Rows(iRowIndex).Cells(1).ReadOnly = True
                                    iRowIndex += 1

                                Else
                                    If iRowIndex >= .Rows.Count Then
                                        .Rows.Add(1)
                                    End If

                                    ' The library value below is written only when the cell reads
                                    ' as 0 or empty. A value already there, taken from the shape
                                    ' or typed by the user, survives repopulation: "25" stays,
                                    ' while an empty cell gets the library default.
                                    .Rows(iRowIndex).Cells(0).Value = Me.GridData.Columns(iIndex).Name

                                    ' Aggiorna la griglia solo se tutta la colonna è vuota
                                    If Val(.Rows(iRowIndex).Cells(1).Value) = 0 Then
                                        ' Show the value of the related subkey1
                                        .Rows(iRowIndex).Cells(1).Value = Me.GridData.Rows(dependentkeyIndex).Cells(iIndex).Value
                                    End If
                                    .Rows(iRowIndex).Cells(1).ReadOnly = False

                                    ' Applica tipo di dato font bold.
                                    .Rows(iRowIndex).Cells(1).Style.Font = New System.Drawing.Font(.Font, FontStyle.Bold)

                                    iRowIndex += 1
                                End If

                            End If
                        Else
                            ' il campo non deve essere editabile
                        End If
                    End If
                Next iIndex
                .Refresh()
            End If


        End With


    End Sub
    ''' <summary>
    ''' Restores the subkey combos from the stored codes. Errors are swallowed, leaving the combos
    ''' as they are.
    ''' </summary>
    Private Sub UpdateDialogItems()

        Try
            ' Restore the only key code
            ComboKey.SelectedItem = m_cLibActions.KeyCode
            ' Restore the subkey values for the MelneTo 
            ' (not for the key ordered list records)


            If m_cLibActions.SubKeyCode1 <> "" Then
                If Me.ComboSubKey1.DropDownStyle = ComboBoxStyle.DropDownList Then
                    If ComboSubKey1.Items.Count > 0 Then
                        ' Commas become dots so Val reads "12,5" as 12.5; otherwise Val stops at
                        ' the comma and returns 12.
                        Dim dValue As Double = Val(m_cLibActions.SubKeyCode1.Replace(",", "."))
                        Dim cUnits As New ICAOCommon.UnitUtils
                        ' The stored subkey is converted into the library's unit before it is
                        ' matched against the combo values.
                        dValue = cUnits.ConvertUnits(m_cLibActions.Shape.page, dValue, ICUnit.UNIT_LENGTH, m_cLibActions.UnitOfMeasure)
                        ' SynchCombo returns 0 when nothing matches, so an unmatched value selects
                        ' the first item.
                        Dim iIndex As Integer = SynchCombo(ComboSubKey1, dValue)
                        If iIndex >= 0 Then
                            ComboSubKey1.SelectedIndex = iIndex
                        End If
                    End If
                Else
                    ComboSubKey1.Text = m_cLibActions.SubKeyCode1
                End If
            End If

            If m_cLibActions.SubKeyCode2 <> "" Then
                If Me.ComboSubKey2.DropDownStyle = ComboBoxStyle.DropDownList Then
                    If ComboSubKey2.Items.Count > 0 Then
                        Dim dValue As Double = Val(m_cLibActions.SubKeyCode2.Replace(",", "."))
                        Dim cUnits As New ICAOCommon.UnitUtils
                        dValue = cUnits.ConvertUnits(m_cLibActions.Shape.page, dValue, ICUnit.UNIT_LENGTH, m_cLibActions.UnitOfMeasure)
                        Dim iIndex As Integer = SynchCombo(ComboSubKey2, dValue)
                        If iIndex >= 0 Then
                            ComboSubKey2.SelectedIndex = iIndex
                        End If
                    End If
                Else
                    ComboSubKey2.Text = m_cLibActions.SubKeyCode2
                End If
            End If

            If m_cLibActions.SubKeyCode3 <> "" Then
                If Me.ComboSubKey3.DropDownStyle = ComboBoxStyle.DropDownList Then
                    If ComboSubKey3.Items.Count > 0 Then
                        Dim dValue As Double = Val(m_cLibActions.SubKeyCode3.Replace(",", "."))
                        Dim cUnits As New ICAOCommon.UnitUtils
                        dValue = cUnits.ConvertUnits(m_cLibActions.Shape.page, dValue, ICUnit.UNIT_LENGTH, m_cLibActions.UnitOfMeasure)
                        Dim iIndex As Integer = SynchCombo(ComboSubKey3, dValue)
                        If iIndex >= 0 Then
                            ComboSubKey3.SelectedIndex = iIndex
                        End If
                    End If
                Else
                    ComboSubKey3.Text = m_cLibActions.SubKeyCode3
                End If
            End If
        Catch ex As Exception

        End Try

    End Sub
    Private Function SynchCombo(cCombo As ComboBox, dValue As Double) As Integer
        Dim iIndex As Integer
        For iIndex = 0 To cCombo.Items.Count - 1

            ' Rounding to five decimals absorbs conversion noise, so 12.4999999999 still matches
            ' "12.5".
            If Math.Round(Val(cCombo.Items(iIndex)), 5) = Math.Round(dValue, 5) Then

                Return iIndex

            End If
        Next
        Return 0
    End Function
    ''' <summary>
    ''' Copies the shape's current parameter values into column 1 of the matching GridParams rows,
    ''' and returns True when at least one was written.
    ''' </summary>
    Private Function updateDialogGridByShapeParameters(ByVal objShape As Object, iUnit As ICUnit) As Boolean
        'Resituisce True se c'è stato almeno l'aggiornamento di un parametro
        updateDialogGridByShapeParameters = False
        Dim dParamValue As Double
        Dim strDataGridHeader As String

        Dim LenParam As Long


        '[010]
        Dim cApp As IZBaseAppOptions

        ' Preleva la classe delle Options
        cApp = m_cLibActions.ICBaseApp

        ' Get the decimal places option
        Dim iPrecision As Integer
        iPrecision = cApp.General.DialogPrecision

        Dim objList As ArrayList
        Dim objParams As Object


        objList = New ArrayList()
        ' A zero result means there is nothing to show, and the grid keeps its values.
        If GetParamsInShape(objShape, objList, True) = 0 Then Return False

        Dim iIndex As Integer
        Dim iWin As Integer

        iWin = 0
        iIndex = 0

        For iParamsIndex As Integer = 0 To objList.Count - 1
            objParams = objList.Item(iParamsIndex)

            For iParam As Integer = 1 To objParams.NumberOfParameters
                LenParam = objParams.GetParameterAt(iParam)


                strDataGridHeader = CStr(objParams.ParameterName(LenParam))
                For i = 0 To Me.GridParams.Rows.Count - 1
                    ' Parameter names are matched against column 0, and only the first matching
                    ' row is written.
                    If strDataGridHeader = Me.GridParams.Rows.Item(i).Cells(iIndex).Value Then
                        ' Rounding to the dialog precision happens before the unit conversion, so
                        ' the converted value can carry more decimals than that setting.
                        dParamValue = Math.Round(objParams.Parametervalue(LenParam), iPrecision)
                        ' Only length parameters are converted; angles and other types are shown
                        ' as stored.
                        If objParams.ParameterType(LenParam) = EyeParameterTypes.triParameterTypeLength Then
                            ' converte le unità per i bulloni
                            Dim p1 As New ICAOCommon.UnitUtils
                            dParamValue = p1.ConvertUnits(objShape.page, dParamValue, ICUnit.UNIT_LENGTH, iUnit)
                        End If
                        Me.GridParams.Rows(i).Cells(iIndex + 1).Value = dParamValue
                        iWin += 1
                        updateDialogGridByShapeParameters = True
                        Exit For
                    End If
                Next i
            Next iParam
        Next iParamsIndex

    End Function
    Private Function updateIPROActiveParametersUsingGrid(ByVal objShape As Object) As Boolean
        'Resituisce True se c'è stato almeno l'aggiornamento di un parametro
        updateIPROActiveParametersUsingGrid = False
        Dim strDataGridHeader As String

        Dim LenParam As Long
        '[010]
        Dim cApp As IZBaseAppOptions

        ' Preleva la classe delle Options
        cApp = m_cLibActions.ICBaseApp

        ' Get the decimal places option
        Dim iPrecision As Integer
        iPrecision = cApp.General.DialogPrecision

        Dim objList As ArrayList
        Dim objParams As Object


        objList = New ArrayList()
        If GetParamsInShape(objShape, objList, True) = 0 Then Return False

        Dim iIndex As Integer
        Dim iWin As Integer

        iWin = 0
        iIndex = 0

        For iParamsIndex As Integer = 0 To objList.Count - 1
            objParams = objList.Item(iParamsIndex)

            For iParam As Integer = 1 To objParams.NumberOfParameters
                LenParam = objParams.GetParameterAt(iParam)

                strDataGridHeader = CStr(objParams.ParameterName(LenParam))

                ' Only the parameter named D, in any case, is written from the grid.
                ' UpdateParamsUsingKey then derives the rest, and the function returns after the
                ' first D found.
                If strDataGridHeader.ToUpper = "D" Then
                    For i = 0 To Me.GridParams.Rows.Count - 1
                        ' This lookup is case-sensitive, so the grid row must carry the
                        ' parameter's exact name.
                        If strDataGridHeader = Me.GridParams.Rows.Item(i).Cells(iIndex).Value Then
                            objParams.Parametervalue(LenParam) = Val(Me.GridParams.Rows.Item(i).Cells(iIndex + 1).Value)
                            updateIPROActiveParametersUsingGrid = True
                            Exit For
                        End If
                    Next i
                    If updateIPROActiveParametersUsingGrid Then
                        Dim cIPROActivePart As New NorveNix.IPROActivePart
                        cIPROActivePart.UpdateParamsUsingKey(objShape)
                        Exit Function
                    End If
                End If
            Next iParam
        Next iParamsIndex

    End Function
    Private Function IsMelneToElement(ByVal objShape As Object) As Boolean
        Dim bFound As Boolean
        Dim objVar As Object
        bFound = False

        ' A library part is recognised by the first variable of its first variable component being
        ' named "MelneTo".
        If objShape.Components(EyeShapeComponentTypes.triVariable).Count > 0 Then
            objVar = objShape.Components(EyeShapeComponentTypes.triVariable).Item(1)
            If objVar.Variable(EyeVariableComponentVariables.triName, 1).Value = "MelneTo" Then
                bFound = True
            Else
                ' Not an MelneTo element
            End If
        Else
            ' Not an MelneTo element
        End If

        Return bFound


    End Function
    Private Function IsIPROActivePart(ByVal objShape As Object) As Boolean
        Dim bFound As Boolean
        Dim objAddOn As Object
        bFound = False

        If objShape.Components(EyeShapeComponentTypes.triAddOn).count > 0 Then
            objAddOn = objShape.Components(EyeShapeComponentTypes.triAddOn).Item(1)

            ' Only the first add-on component is checked against the class id.
            If objAddOn.Variable(EyeAddOnComponentVariables.triClassID).Value = CLASS_PROACTIVEPART_ID Then
                bFound = True
            Else
                ' Non è un active PART
            End If
        Else
            ' Non è un active PART

        End If

        Return bFound

    End Function
    Private Function IsCurveElement(objShapePart As Object) As Boolean
        Dim objVar As Object
        Dim bIsCurve As Boolean = False

        If objShapePart.Components(EyeShapeComponentTypes.triVariable).Count > 0 Then
            objVar = objShapePart.Components(EyeShapeComponentTypes.triVariable).Item(1)
            If objVar.Variable(EyeVariableComponentVariables.triName, 1).Value = "MelneTo" Then
                Dim strGTIN As String
                ' The second variable holds the catalogue path, and the element kind is decided by
                ' its prefix.
                strGTIN = objVar.Variable(EyeVariableComponentVariables.triName, 2).Value
                If strGTIN.StartsWith("Pipes\Elbow") Then
                    bIsCurve = True
                Else
                    ' Non è un elemento curved
                End If
            Else
                ' Non è un elemento curved
            End If
        Else
            ' Non è un elemento curved
        End If

        Return bIsCurve
    End Function
    Private Function IsTeeElement(objShapePart As Object) As Boolean
        Dim objVar As Object
        Dim bIsTee As Boolean = False

        If objShapePart.Components(EyeShapeComponentTypes.triVariable).Count > 0 Then
            objVar = objShapePart.Components(EyeShapeComponentTypes.triVariable).Item(1)
            If objVar.Variable(EyeVariableComponentVariables.triName, 1).Value = "MelneTo" Then
                Dim strGTIN As String
                strGTIN = objVar.Variable(EyeVariableComponentVariables.triName, 2).Value
                If strGTIN.StartsWith("Pipes\Tees") Then
                    bIsTee = True
                Else
                    ' Non è un elemento Tee
                End If
            Else
                ' Non è un elemento Tee
            End If
        Else
            ' Non è un elemento Tee
        End If

        Return bIsTee
    End Function
    Private Function IsFlangeElement(objShapePart As Object) As Boolean
        Dim objVar As Object
        Dim bIsFlange As Boolean = False

        If objShapePart.Components(EyeShapeComponentTypes.triVariable).Count > 0 Then
            objVar = objShapePart.Components(EyeShapeComponentTypes.triVariable).Item(1)
            If objVar.Variable(EyeVariableComponentVariables.triName, 1).Value = "MelneTo" Then
                Dim strGTIN As String
                strGTIN = objVar.Variable(EyeVariableComponentVariables.triName, 2).Value
                ' "Flanges" also matches neck flange paths, so every neck flange counts as a
                ' flange too.
                If strGTIN.StartsWith("Flanges") Then
                    bIsFlange = True
                Else
                    ' Non è un elemento Flangia
                End If
            Else
                ' Non è un elemento Flangia
            End If
        Else
            ' Non è un elemento Flangia
        End If

        Return bIsFlange
    End Function
    Private Function IsNeckFlangeElement(objShapePart As Object) As Boolean
        Dim objVar As Object
        Dim bIsFlange As Boolean = False

        If objShapePart.Components(EyeShapeComponentTypes.triVariable).Count > 0 Then
            objVar = objShapePart.Components(EyeShapeComponentTypes.triVariable).Item(1)
            If objVar.Variable(EyeVariableComponentVariables.triName, 1).Value = "MelneTo" Then
                Dim strGTIN As String
                strGTIN = objVar.Variable(EyeVariableComponentVariables.triName, 2).Value
                If strGTIN.StartsWith("Flanges\Neck") Then
                    bIsFlange = True
                Else
                    ' Non è un elemento Flangia
                End If
            Else
                ' Non è un elemento Flangia
            End If
        Else
            ' Non è un elemento Flangia
        End If

        Return bIsFlange
    End Function
    ''' <summary>
    '''     Modifica la lunghezza di un tubo
    ''' </summary>
    ''' <param name="cIZElmMain">L'elemento principale IronCAD</param>
    ''' <param name="dSearchRadius">La distanza massima di ricerca da dove è partita la chiamata</param>
    ''' <param name="iPoint">il punto di connessione del collegamento da cui è partira la chiamata</param>
    ''' <param name="dOffset">La quantità per cui è da modificare la lunghezza</param>
    ''' <param name="cIZElmFound">Restituisce L'elemento al capo opposto</param>
    ''' <returns>-1 in caso di errore, l'Id del punto di connessione dell'elemento incrociato in caso di successo</returns>
    ''' <remarks></remarks>
    Private Function ModifyTubeLength(ByVal cIZElmMain As IZElement, ByVal dSearchRadius As Double, ByVal iPoint As Integer, ByVal dOffset As Double, Optional ByRef cIZElmFound As IZElement = Nothing) As Integer
        Dim lCount As Long
        Dim iFoundPoint As Integer = -1

        Try
            Dim iZApp As IZBaseApp = m_cLibActions.ICBaseApp
            Dim cIZPart As IZPart = cIZElmMain

            ' The part is recomputed first so connector positions reflect the new size before the
            ' ray is cast.
            cIZPart.Update()

            ' Get the transform to global
            Dim cObjSel As IZSceneElement = cIZElmMain
            ' Connector transforms are local to the part. Multiplying by this matrix puts the ray
            ' start into the same global frame as the connectors measured in GetClosedAttachPoint.
            Dim cMxGlob As IZMathMatrix = cObjSel.GetTransformToGlobal

            Dim cIZConnMgr As IZConnectorMgr = cIZElmMain

            If cIZConnMgr.GetConnectorsCount > 0 Then

                Dim iIndex As Integer
                ' Get the connector for the given point
                iIndex = iPoint
                ' iPoint is a connector index, not an id. Tees and elbows pass 0; flanges pass 1.
                Dim iKey As Integer = cIZConnMgr.GetConnectorIdByIndex(iIndex)

                ' Get the transform of the connector
                Dim cMxConn As IZMathMatrix = cIZConnMgr.GetConnectorTransform(iKey)

                ' Change in the global coordinate system
                cMxConn.MultiplyBy(cMxGlob)

                ' Get the reference vector
                Dim cIZMath As IZMathUtility
                cIZMath = cIZElmMain.Application

                Dim cIZMthVect As IZMathVector
                cIZMthVect = cIZMath.CreateMathVector

                cIZMthVect.Z = 1

                ' The unit Z vector, transformed by the global connector matrix, becomes the
                ' connector's axis. The ray is cast along it from the connector origin.
                cIZMthVect.TransformBy(cMxConn)

                Dim dPX, dPY, dPZ As Double

                Dim cPoint As IZMathPoint = cIZMath.CreateMathPoint
                cMxConn.GetTranslation(dPX, dPY, dPZ)
                cPoint.X = dPX
                cPoint.Y = dPY
                cPoint.Z = dPZ

                Dim cRayTestContext As New ZRayTestContext()
                Dim cRayTestResult As IZRayTestResult = Nothing
                Dim cRayTestEntityResult As IZRayTestEntityResult
                Dim cIZSceneDocU As IZSceneDocUtility = iZApp.ActiveDoc
                cRayTestContext.MaxHitNumber = 1000
                cRayTestContext.RayDirection = cIZMthVect
                cRayTestContext.RayPoint = cPoint
                ' The width passed in by callers is 1.5 times a diameter.
                cRayTestContext.RayRadius = dSearchRadius

                cRayTestContext.RayTestRequestTypes = 22

                Dim cIZElm2 As IZElement = Nothing
                Dim iPoint2 As Integer = -1
                Debug.Print("****** Start Search *******")
                Dim cIZArray As IZArray = cIZSceneDocU.RayTest(cRayTestContext)
                If Not cIZArray Is Nothing Then

                    cIZArray.Count(lCount)

                    ' This starting value is larger than any real distance, so the first attach
                    ' point found always replaces it.
                    Dim dDistance As Double = 9999999999.0
                    Dim PastItems As Integer() = New Integer(1) {}
                    PastItems(0) = cIZElmMain.Id

                    For count As Integer = 0 To lCount - 1
                        cIZArray.Get(count, cRayTestResult)

                        If (Not cRayTestResult Is Nothing) Then

                            ' Hits on the resized element itself are never candidates.
                            cRayTestEntityResult = cRayTestResult
                            Debug.Print(cRayTestResult.HitElement.Name)

                            ' Verifica se è proprio l'elemento incrociato
                            If cRayTestResult.HitElement.Id <> cIZElmMain.Id Then

                                ' Verifica che l'elemento non sia già stato incrociato
                                Dim bFound As Boolean = False
                                Dim iPastItemIdx As Integer
                                For iPastItemIdx = 0 To PastItems.Length - 1
                                    If PastItems(iPastItemIdx) = cRayTestResult.HitElement.Id Then
                                        bFound = True
                                        Exit For
                                    End If
                                Next iPastItemIdx

                                If bFound = False Then

                                    ' The id list grows by one for each new element, so an element
                                    ' met by several hits is measured only once.
                                    ReDim Preserve PastItems(PastItems.Length)
                                    PastItems(PastItems.Length - 1) = cRayTestResult.HitElement.Id

                                    ' Cerca il punto di connessione più vicino al punto di partenza della ricerca
                                    Dim iAttachPoint As Integer = -1
                                    ' Among all hit elements, the one whose nearest connector is
                                    ' closest to the ray start wins. iPoint2 keeps that
                                    ' connector's id.
                                    Dim dNewDist As Double = GetClosedAttachPoint(cRayTestResult.HitElement, cPoint, iAttachPoint)
                                    If iAttachPoint >= 0 Then
                                        ' Verifica se la distanza è la più piccola trovata sin ora e il punto di connessione
                                        ' è quello che ha visto il ray intercept
                                        If dNewDist < dDistance Then
                                            dDistance = dNewDist
                                            iPoint2 = iAttachPoint
                                            cIZElm2 = cRayTestResult.HitElement
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    Next
                    Try
                        ' Ho trovato il punto di connessione giusto?
                        If iPoint2 >= 0 Then

                            'Verifica se la distanza è minore di una tolleranza (ex. 0,1 mm))
                            Dim cIronPROUnits As New IPROUnits(cIZElmMain)
                            ' Both values are converted to millimetres so they compare against the
                            ' fixed 0.1 mm tolerance below.
                            Dim dDistanceInMm As Double = cIronPROUnits.ConvertUnits(Nothing, dDistance, IPROUnits.ICUnit.UNIT_PAGEUNITS, IPROUnits.ICUnit.UNIT_MILLIMETERS)
                            Dim dOffsetInMm As Double = cIronPROUnits.ConvertUnits(Nothing, dOffset, IPROUnits.ICUnit.UNIT_PAGEUNITS, IPROUnits.ICUnit.UNIT_MILLIMETERS)
                            ' The hit is accepted when its nearest connector lies within 0.1 mm of
                            ' the ray start, or within |offset + 1| mm of it. A 5 mm offset allows
                            ' up to 6 mm; a -5 mm offset allows only 4 mm.
                            If dDistanceInMm <= 0.1 Or dDistanceInMm <= System.Math.Abs(dOffsetInMm + 1) Then
                                Debug.Print("ElementFound = : " & cIZElm2.Name)

                                Dim cIZSizeBox As IZSizeBox = cIZElm2
                                ' spezza la catena degli undo
                                Dim dHeight As Double = cIZSizeBox.Height
                                ' Adds the offset to the found tube's height. A positive offset
                                ' lengthens the tube and a negative one shortens it.
                                cIZSizeBox.Height = dHeight + dOffset
                                Try

                                    Dim cIZPartEl As IZPart = cIZElm2
                                    cIZPartEl.Update()

                                Catch ex As Exception

                                End Try
                                cIZElmFound = cIZElm2
                                iFoundPoint = iPoint2
                                ' Leaves the inner Try, so only a successful resize sets
                                ' cIZElmFound and the return value.
                                Exit Try
                            End If
                        End If

                    Catch ex As Exception

                    End Try

                End If
            End If

        Catch ex As Exception

        End Try
        ' -1 means no connector was close enough, or an exception occurred, since every failure
        ' here is caught. Callers must test for a negative value before using cIZElmFound.
        Return iFoundPoint
    End Function
    ''' <summary>
    ''' Restituisce il più vicino connettore ad un dato punto 
    ''' </summary>
    ''' <param name="cIZElement">IZElement</param>
    ''' <param name="cPosition">Posizione del punto da cui si vuole la distanza minima al connettore</param>
    ''' <param name="iPoint">Indice del connettore</param>
    ''' <returns>Distanza massima del punto più vicino</returns>
    ''' <remarks></remarks>
    Private Function GetClosedAttachPoint(cIZElement As IZElement, cPosition As IZMathPoint, ByRef iPoint As Integer) As Double
        Dim cIZSceneElement As IZSceneElement = cIZElement
        Dim cIZMathMatrix As IZMathMatrix = cIZSceneElement.GetTransformToGlobal
        Dim dMinDist As Double = 9999999999.0

        ' Cerca il punto di connessione più vicino al punto di partenza della ricerca
        Dim cIZConnectorMgr As IZConnectorMgr = cIZElement
        If cIZConnectorMgr.GetConnectorsCount > 0 Then

            For count As Integer = 0 To cIZConnectorMgr.GetConnectorsCount - 1

                Dim iID As Integer = cIZConnectorMgr.GetConnectorIdByIndex(count)

                ' Get the transform of the connector
                Dim cConnMth As IZMathMatrix = cIZConnectorMgr.GetConnectorTransform(iID)

                ' Change in the global coordinate system
                cConnMth.MultiplyBy(cIZMathMatrix)

                ' Calcola la distanza tra il punto della traiettoria e il punto del connettore in esame
                Dim dX, dY, dZ As Double

                'Caricamento della matrice 
                cConnMth.GetTranslation(dX, dY, dZ)
                'Inserimento nella variabile

                Dim dNewDist As Double = GetPointDistance(cPosition.X, _
                                                     cPosition.Y, _
                                                     cPosition.Z, _
                                                     dX, _
                                                     dY, _
                                                     dZ)

                ' Return the closed distance and the index of the connector
                If dNewDist < dMinDist Then
                    ' iPoint receives the connector id, not its index. It stays unchanged when the
                    ' element has no connectors, and the return is then the 9999999999 start
                    ' value.
                    iPoint = iID
                    dMinDist = dNewDist
                End If
            Next
        End If

        Return dMinDist
    End Function


End Class
