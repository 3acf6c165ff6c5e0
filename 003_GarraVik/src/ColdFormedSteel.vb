' Lets the user drop, edit and rebuild cold-formed steel beam parts, holding the beam's section
' type, length, designation values and position between calls. Drop and DblClick both fill shared
' state (objPage, cDropPosition, objDropParent, the forms) and then show a dialog modally. Create
' reads the current type and the dimensions captured from the grid or the loaded standard, builds
' the part shape and positions it. It then calls SetBeamData, which writes the section attributes
' back onto the part. GetBeamData reads those same table slots back when a beam is edited, so the
' two methods must keep the same column layout.
Option Strict Off
Option Explicit On
Imports System
Imports ICAOCommon
Imports DordaTra
Imports ICAOStandard

<Runtime.InteropServices.Guid("4A8C424D-451B-445D-80D4-324BA7927ACC")> <Runtime.InteropServices.ClassInterface(Runtime.InteropServices.ClassInterfaceType.None)> <Runtime.InteropServices.ProgId("GarraVik.ColdFormedSteel")> Public Class ColdFormedSteel
#Region "Variables"
    '*  The following are variable for Optional Second Level Add-In compliance
    Dim dblDesignation(4) As Double   'should be able to be integers
    ''' <summary>
    ''' Beam length. Create replaces it with its unit-converted value, so after Create the length
    ''' property reports the converted number rather than the one that was set.
    ''' </summary>
    Dim dblLength As Double
    ''' <summary>
    ''' The part shape this object manages. Create and GetBeamData set it, and Delete and ICBeam
    ''' read it.
    ''' </summary>
    Dim objBeam As Object
    ''' <summary>
    ''' Section type. It picks the branch taken in Create and in SetChTypeName, and SetBeamData
    ''' stores it as an integer.
    ''' </summary>
    Dim intBeamType As CFSStandards.CFSTypes
    ''' <summary>
    ''' Standard name read back from the beam by GetBeamData. DblClick matches it against the form's
    ''' list entries.
    ''' </summary>
    Dim sBeamName As String
    'used for save/restore attributes on beam
    'declare variables
    Public PosX As Double
    ''' <summary>
    ''' The position and rotation fields are filled from the beam's position component by
    ''' GetBeamData. Create pushes them into an ICPosition after the anchor has been set.
    ''' </summary>
    Public PosY As Double
    Public PosZ As Double
    Public RotX As Double
    Public RotY As Double
    Public RotZ As Double
    Public RotAngle As Double
#End Region

#Region "Object Properties"
    ''' <summary>
    ''' Returns the same GUID as the class's Guid attribute, wrapped in braces. Create passes it to
    ''' SetBehavior to tie the new shape to this class.
    ''' </summary>
    Public ReadOnly Property ClassID() As String
        Get
            ClassID = "{4A8C424D-451B-445D-80D4-324BA7927ACC}"
        End Get
    End Property
    Public Property ICBeam() As Object
        Get
            ICBeam = objBeam
        End Get
        Set(ByVal Value As Object)
            objBeam = Value
        End Set
    End Property
    Public Property BeamType() As CFSStandards.CFSTypes
        Get
            BeamType = intBeamType
        End Get

        Set(ByVal Value As CFSStandards.CFSTypes)
            intBeamType = Value
        End Set
    End Property
    Public Property length() As Double
        Get
            length = dblLength
        End Get
        Set(ByVal Value As Double)
            dblLength = Value
        End Set
    End Property

    'main change property
    Default Public Property Designation(ByVal Index As Integer) As Double
        Get
            ' Only indexes 1 to 4 are used, so slot 0 of the array is never touched. Any other
            ' index falls through and returns the Double default of 0.
            If Index <= 4 And Index >= 1 Then
                Designation = dblDesignation(Index)
            Else
            End If
        End Get
        Set(ByVal Value As Double)
            ' An out-of-range index is silently ignored, so a value written to index 0 or 5 is
            ' lost.
            If Index <= 4 And Index >= 1 Then
                dblDesignation(Index) = Value
            End If
        End Set
    End Property

#End Region

#Region "Object Methods"
    ''' <summary>
    ''' Handles a shape dropped onto the page. It records where the shape landed and under which
    ''' parent, removes the dropped placeholder, and then shows the first form modally. Any
    ''' exception is caught and shown in a message box, so nothing propagates to the caller.
    ''' </summary>
    Public Sub Drop(ByVal objShape As Object, ByVal X As Integer, ByVal Y As Integer)
        Try

            ' objAppFW and sThisRoutine are declared but not used further in this method.
            Dim objAppFW As New AppFramework
            Const sThisRoutine As String = "COLDFORMEDSTEEL.BEAM.DROP"
            'set current culture (local language) for forms, resource strings, etc...
            ICSystemUtils.SetUiCulture()
            Dim objUtils As New ICAOCommon.SceneUtils
            'Creating the form's object insatnce
            objCFSForm1 = New GbColdSteelbarForm1
            ' The active page is kept in shared state so that later unit conversions in Create can
            ' use it.
            objPage = objShape.Application.ActivePage
            EditingBeam = False
            cDropPosition = New ICAOCommon.ICPosition
            ' The position is captured before the shape is removed, so it can still be read from
            ' the dropped shape.
            cDropPosition.GetPositionFromShape(objShape)
            objDropParent = objUtils.GetShapeParent(objShape)
            Dim oHistobj As Object = objUtils.GetShapeHistory(objDropParent)
            ' The dropped placeholder is removed from its parent's history, so the part built
            ' later takes its place.
            oHistobj.Shapes.Remove(objShape)

            ' The form is filled before the list index is reset to 0 and before the dialog opens.
            ' ShowDialog blocks until the user closes it.
            UpdateGbColdSteelbarForm1()
            m_CurIndex = 0
            objCFSForm1.ShowDialog()


            objShape = Nothing
            ' Runs only on the normal path. If an exception occurs, the Catch shows the message
            ' and skips this cleanup.
            CleanupObjects()

            Exit Sub
        Catch ex As Exception
            ' The resource string is a format pattern whose placeholder receives the exception
            ' text.
            MessageBox.Show(String.Format(My.Resources.IDS_EXCEPT_MESSAGE, ex.Message))
        End Try
    End Sub

    ''' <summary>
    ''' Edits an existing beam. It loads the beam's stored attributes and selects the matching
    ''' standard in the first form. It keeps the current values so undo or cancel can restore them,
    ''' and then shows the second form modally. Unlike Drop it has no Try block, so exceptions reach
    ''' the caller.
    ''' </summary>
    Public Sub DblClick(ByVal objShape As Object, ByVal X As Integer, ByVal Y As Integer)
        'double click will be used to edit an existing beam
        'This method will load default values into the form form the spreadsheet
        'empty designation string
        Dim sDesignation As String
        Dim intCounter As Short
        Dim objUtils As New ICAOCommon.SceneUtils
        Const sThisRoutine As String = "COLDFORMEDSTEEL.BEAM.DBLCLICK"
        'set current culture (local language) for forms, resource strings, etc...
        ICSystemUtils.SetUiCulture()
        'Creating the form's object insatnce
        objCFSForm1 = New GbColdSteelbarForm1
        objCFSForm1.cPosition = New TextPosition
        objCFSForm1.objStandard = New CFSStandards
        ' EditingBeam is set to True here and to False in Drop, so shared code can tell an edit
        ' apart from a new drop.
        objPage = objShape.Application.ActivePage
        EditingBeam = True
        EditCondition = True
        'positioning
        cDropPosition = New ICAOCommon.ICPosition
        cDropPosition.GetPositionFromShape(objShape)
        objDropParent = objUtils.GetShapeParent(objShape)
        'pass beam to OldBeam (reqd for undo,cancel)
        OldBeam = objShape
        'fill in dim boxes with the existing data
        Call GetBeamData(objShape)

        ' GetBeamData runs just before this, so sBeamName and intBeamType already hold the stored
        ' values when the form is filled.
        UpdateGbColdSteelbarForm1()
        'check the values from the registry with the values in the combobox
        For intCounter = 0 To objCFSForm1.List1.Items.Count - 1
            ' The first list entry whose text equals the stored standard name is selected and
            ' becomes m_CurIndex.
            If sBeamName = objCFSForm1.List1.Items.Item(intCounter).ToString() Then
                objCFSForm1.List1.SelectedIndex = intCounter
                m_CurIndex = intCounter
                Exit For
            ElseIf intCounter = objCFSForm1.List1.Items.Count - 1 Then
                ' This is reached only when the last entry has been checked without a match. If
                ' the list is empty the loop body never runs, no error is shown and the method
                ' goes on to the second form.
                MsgBox(My.Resources.IDS_MB_ERROR_BAD_STANDARD, MsgBoxStyle.Critical, My.Resources.IDS_DG_WINDOW_TITLE)
                objCFSForm1.List1.SelectedIndex = 0
                ' On a missing standard the jump skips saving the old values and showing the
                ' second form, and goes straight to cleanup.
                GoTo Err_Handler
            End If

        Next

        sDesignation = String.Empty
        'load data and save
        intOldBeamType = intBeamType
        ' sDesignation is always the empty string at this point, so the stored old designation is
        ' empty.
        strOldDesignation = sDesignation
        dblOldLength = dblLength
        dblOldStandName = sBeamName
        dblOldData(1) = dblDesignation(1)
        dblOldData(2) = dblDesignation(2)
        dblOldData(3) = dblDesignation(3)
        dblOldData(4) = dblDesignation(4)
        ' The old type, length, name and four designation values are copied first, so they survive
        ' any change made through the second form.
        objCFSForm2 = New GbColdSteelbarForm2
        UpdateGbColdSteelbarForm2(objCFSForm2)
        ' The length shown is the value GetBeamData read, already converted to inches by that
        ' method.
        objCFSForm2.SetFieldValue(FIELD_LENGTH, dblLength)
        ' The second form's grid starts on column 1 of the row given by the stored designation
        ' type.
        objCFSForm2.DataGrid1.CurrentCell = objCFSForm2.DataGrid1(1, beamDesigType)
        objUtils = Nothing
        ' The standard's type is set from the beam's stored type, so the form works against the
        ' same section family.
        objCFSForm1.objStandard.CFSType = CShort(intBeamType)

        ' Only the location is applied, so the form opens at the top-left corner and keeps its
        ' size.
        objCFSForm2.SetBounds(0, 0, 0, 0, BoundsSpecified.Location)
        'show modally
        objCFSForm2.ShowDialog()

' Both the normal path and the no-match path arrive here, so the first form is closed and shared
' references are released in both cases.
Err_Handler:
        objUtils = Nothing

        objCFSForm1.Close()
        objShape = Nothing
        CleanupObjects()
    End Sub

    ''' <summary>
    ''' Builds the part for the current section type under the given parent and positions it from
    ''' the public position fields. It then draws the section geometry, saves the beam attributes
    ''' onto it and attaches this class's behavior. It returns the new shape, which is also kept in
    ''' objBeam.
    ''' </summary>
    Public Function Create(ByVal objParent As Object) As Object
        Dim objUtils As New ICAOCommon.SceneUtils
        Dim objUnitUtils As New ICAOCommon.UnitUtils
        Const sThisRoutine As String = "COLDFORMEDSTEEL.BEAM.CREATE"
        Dim objHistobj As Object
        Dim Shapes As Object
        Dim objPos As New ICAOCommon.ICPosition
        Dim m_objSteelStdLoc As New ICAOStandard.CFSStandards
        Dim dblHeight As Double
        Dim dblBase As Double
        Dim dblBase2 As Double
        Dim dblThickness As Double
        Dim dblRadius As Double
        Dim dblBaseAngle As Double
        Dim sMsg As String


        ' Shows a status message for the section being built. A type not listed here shows no
        ' message but is still built below if it has a case there.
        Select Case intBeamType
            Case CFSStandards.CFSTypes.CS
                sMsg = My.Resources.IDS_SB_CREATING_CSECTION_W_LIPS
                SetDisplayText(sMsg)
            Case CFSStandards.CFSTypes.CSWL
                sMsg = My.Resources.IDS_SB_CREATING_CSECTION_WO_LIPS
                SetDisplayText(sMsg)
            Case CFSStandards.CFSTypes.ZS
                sMsg = My.Resources.IDS_SB_CREATING_ZSECTION_W_LIPS
                SetDisplayText(sMsg)
            Case CFSStandards.CFSTypes.ZSWL
                sMsg = My.Resources.IDS_SB_CREATING_ZSECTION_WO_LIPS
                SetDisplayText(sMsg)
            Case CFSStandards.CFSTypes.[AS]
                sMsg = My.Resources.IDS_SB_CREATING_ANGLE_W_LIPS
                SetDisplayText(sMsg)
            Case CFSStandards.CFSTypes.ASWL
                sMsg = My.Resources.IDS_SB_CREATING_ANGLE_WO_LIPS
                SetDisplayText(sMsg)
            Case CFSStandards.CFSTypes.OUCS
                sMsg = My.Resources.IDS_SB_CREATING_HATSECTION_WO_LIPS
                SetDisplayText(sMsg)
            Case CFSStandards.CFSTypes.BS
                sMsg = My.Resources.IDS_SB_CREATING_BOXSECTION
                SetDisplayText(sMsg)
        End Select


        objPage = objParent.Application.ActivePage
        ' Type and designation string must both be set before SetDimensionsTable, since the ZSWL
        ' and AS branches read their dimensions from that table.
        m_objSteelStdLoc.CFSType = CShort(Int(intBeamType))
        ' Because stype1 is cleared before being appended, the designation string is m_CurBeamType
        ' unchanged.
        m_objSteelStdLoc.DesignationString = SetChTypeName(m_CurBeamType)
        m_objSteelStdLoc.SetDimensionsTable()


        objHistobj = objUtils.GetShapeHistory(objParent)
        ' A new part shape is added to the parent's history. It is named after the designation and
        ' given the current BOM part number.
        Shapes = objHistobj.Shapes(EyeShapeTypes.eyeShapeType_Part).Add
        Shapes.Name = m_objSteelStdLoc.DesignationString
        Shapes.BOMPartNo = m_BOMpartNo

        'save this information with the beam (associates the loaded standard with the beam)
        objBeam = Shapes
        objPos.Shape = Shapes          'set the parent shape for the positioning object
        ' PosX through RotAngle come from the public fields, which GetBeamData fills when editing.
        ' On a fresh drop they hold whatever the caller set, or 0.
        objPos.SetAnchorPosition()     'Needs to be set before coords are re-assigned!!
        objPos.PosX = PosX
        objPos.PosY = PosY
        objPos.PosZ = PosZ
        objPos.RotX = RotX
        objPos.RotY = RotY
        objPos.RotZ = RotZ
        objPos.RotAngle = RotAngle
        ' The coordinates are applied only after all seven values have been assigned.
        objPos.SetShapePosition()

        'unit conversion
        'input in inches
        'convert  in inches
        'all beam dims in mm


        Select Case intBeamType
            ' The grid values are divided by 25.4, and the four derived sizes are then passed to
            ' ConvertUnits from inches to millimetres. Length is converted the same way.
            Case CFSStandards.CFSTypes.CS   'C Section
                dblBase = m_DataFromGrid(0) / 25.4
                dblHeight = m_DataFromGrid(1) / 25.4
                dblBase2 = m_DataFromGrid(2) / 25.4
                dblThickness = m_DataFromGrid(3) / 25.4
                ' Multiplying back by 25.4 compares the raw grid thickness with 4. For example, a
                ' grid thickness of 3 gives 3/25.4 ≈ 0.118, which passes the test, so the radius
                ' is 1.4 × 0.118 ≈ 0.165. A grid thickness of 5 would use 1.8 instead.
                If dblThickness * 25.4 <= 4 Then             '  <= 4 or >4
                    dblRadius = 1.4 * dblThickness
                Else
                    dblRadius = 1.8 * dblThickness
                End If
                'convert from inches to input units for the database call
                dblBase = objUnitUtils.ConvertUnits _
                    (objPage, dblBase, ICAOCommon.UnitUtils.ICUnit.eyeIN, UnitUtils.ICUnit.eyeMM)
                dblHeight = objUnitUtils.ConvertUnits _
                    (objPage, dblHeight, ICAOCommon.UnitUtils.ICUnit.eyeIN, UnitUtils.ICUnit.eyeMM)
                dblThickness = objUnitUtils.ConvertUnits _
                    (objPage, dblThickness, ICAOCommon.UnitUtils.ICUnit.eyeIN, UnitUtils.ICUnit.eyeMM)
                dblRadius = objUnitUtils.ConvertUnits _
                     (objPage, dblRadius, ICAOCommon.UnitUtils.ICUnit.eyeIN, UnitUtils.ICUnit.eyeMM)
                dblBase2 = objUnitUtils.ConvertUnits _
                     (objPage, dblBase2, ICAOCommon.UnitUtils.ICUnit.eyeIN, UnitUtils.ICUnit.eyeMM)
                dblLength = objUnitUtils.ConvertUnits _
                     (objPage, dblLength, ICAOCommon.UnitUtils.ICUnit.eyeIN, UnitUtils.ICUnit.eyeMM)

                'sizes are in inches
                CreateCSectionWithLips(Shapes, m_objSteelStdLoc, dblLength, _
               dblBase, dblHeight, dblThickness, dblRadius, dblBase2)

            ' A C section without lips has no separate second base in every grid layout, so
            ' m_bUnFlag decides which grid slots are read.
            Case CFSStandards.CFSTypes.CSWL    ' C Section without lips

                dblBase = m_DataFromGrid(0) / 25.4
                dblHeight = m_DataFromGrid(1) / 25.4

                ' When m_bUnFlag is False the grid has three entries. Base2 repeats entry 1, the
                ' height, and thickness is entry 2. When it is True, base2 and thickness move to
                ' entries 2 and 3.
                If Not m_bUnFlag Then
                    dblBase2 = m_DataFromGrid(1) / 25.4
                    dblThickness = m_DataFromGrid(2) / 25.4
                Else
                    dblBase2 = m_DataFromGrid(2) / 25.4
                    dblThickness = m_DataFromGrid(3) / 25.4
                End If
                If dblThickness * 25.4 <= 4 Then             '  <= 4 or >4
                    dblRadius = 1.4 * dblThickness
                Else
                    dblRadius = 1.8 * dblThickness
                End If
                'convert from inches to input units for the database call
                dblBase = objUnitUtils.ConvertUnits _
                    (objPage, dblBase, ICAOCommon.UnitUtils.ICUnit.eyeIN, UnitUtils.ICUnit.eyeMM)
                dblHeight = objUnitUtils.ConvertUnits _
                    (objPage, dblHeight, ICAOCommon.UnitUtils.ICUnit.eyeIN, UnitUtils.ICUnit.eyeMM)
                dblBase2 = objUnitUtils.ConvertUnits _
                    (objPage, dblBase2, ICAOCommon.UnitUtils.ICUnit.eyeIN, UnitUtils.ICUnit.eyeMM)
                dblThickness = objUnitUtils.ConvertUnits _
                    (objPage, dblThickness, ICAOCommon.UnitUtils.ICUnit.eyeIN, UnitUtils.ICUnit.eyeMM)
                dblRadius = objUnitUtils.ConvertUnits _
                    (objPage, dblRadius, ICAOCommon.UnitUtils.ICUnit.eyeIN, UnitUtils.ICUnit.eyeMM)
                dblLength = objUnitUtils.ConvertUnits _
                    (objPage, dblLength, ICAOCommon.UnitUtils.ICUnit.eyeIN, UnitUtils.ICUnit.eyeMM)

                CreateCSectionWithoutLips(Shapes, m_objSteelStdLoc, dblLength, _
                 dblBase, dblHeight, dblBase2, dblThickness, dblRadius)

            Case CFSStandards.CFSTypes.ZS
                dblBase = m_DataFromGrid(0) / 25.4
                dblHeight = m_DataFromGrid(1) / 25.4
                dblBase2 = m_DataFromGrid(2) / 25.4
                dblThickness = m_DataFromGrid(3) / 25.4
                ' The Z section with lips is built with a fixed base angle of 90. Its other sizes
                ' follow the same grid and radius rules as the C section.
                dblBaseAngle = 90
                If dblThickness * 25.4 <= 4 Then             '  <= 4 or >4
                    dblRadius = 1.4 * dblThickness
                Else
                    dblRadius = 1.8 * dblThickness
                End If
                'convert from inches to input units for the database call
                dblBase = objUnitUtils.ConvertUnits _
                    (objPage, dblBase, ICAOCommon.UnitUtils.ICUnit.eyeIN, UnitUtils.ICUnit.eyeMM)
                dblHeight = objUnitUtils.ConvertUnits _
                   (objPage, dblHeight, ICAOCommon.UnitUtils.ICUnit.eyeIN, UnitUtils.ICUnit.eyeMM)
                dblThickness = objUnitUtils.ConvertUnits _
                    (objPage, dblThickness, ICAOCommon.UnitUtils.ICUnit.eyeIN, UnitUtils.ICUnit.eyeMM)
                dblRadius = objUnitUtils.ConvertUnits _
                    (objPage, dblRadius, ICAOCommon.UnitUtils.ICUnit.eyeIN, UnitUtils.ICUnit.eyeMM)
                dblBase2 = objUnitUtils.ConvertUnits _
                    (objPage, dblBase2, ICAOCommon.UnitUtils.ICUnit.eyeIN, UnitUtils.ICUnit.eyeMM)
                dblLength = objUnitUtils.ConvertUnits _
                    (objPage, dblLength, ICAOCommon.UnitUtils.ICUnit.eyeIN, UnitUtils.ICUnit.eyeMM)

                CreateZSectionWithLips(Shapes, m_objSteelStdLoc, dblLength, _
                dblBase, dblHeight, dblThickness, dblRadius, dblBase2, dblBaseAngle)

            Case CFSStandards.CFSTypes.ZSWL
                ' ZSWL takes base, height, thickness and radius from the standard's dimension
                ' table rather than the grid. Its radius is read directly instead of being derived
                ' from the thickness.
                dblBase = m_objSteelStdLoc.GetDimension(1)
                dblHeight = m_objSteelStdLoc.GetDimension(2)
                dblThickness = m_objSteelStdLoc.GetDimension(3)
                dblRadius = m_objSteelStdLoc.GetDimension(4)
                'convert from inches to input units for the database call
                dblBase = objUnitUtils.ConvertUnits _
                  (objPage, dblBase, ICAOCommon.UnitUtils.ICUnit.eyeIN, UnitUtils.ICUnit.eyeMM)
                dblHeight = objUnitUtils.ConvertUnits _
                   (objPage, dblHeight, ICAOCommon.UnitUtils.ICUnit.eyeIN, UnitUtils.ICUnit.eyeMM)
                dblThickness = objUnitUtils.ConvertUnits _
                    (objPage, dblThickness, ICAOCommon.UnitUtils.ICUnit.eyeIN, UnitUtils.ICUnit.eyeMM)
                dblRadius = objUnitUtils.ConvertUnits _
                    (objPage, dblRadius, ICAOCommon.UnitUtils.ICUnit.eyeIN, UnitUtils.ICUnit.eyeMM)
                dblLength = objUnitUtils.ConvertUnits _
                    (objPage, dblLength, ICAOCommon.UnitUtils.ICUnit.eyeIN, UnitUtils.ICUnit.eyeMM)

                CreateZSectionWithoutLips(Shapes, m_objSteelStdLoc, dblLength, _
               dblBase, dblHeight, dblThickness, dblRadius)

            ' The lipped angle reads five values from the dimension table, and slot 5 is used as
            ' the height passed to the builder.
            Case CFSStandards.CFSTypes.[AS]
                dblBase = m_objSteelStdLoc.GetDimension(1)
                dblBase2 = m_objSteelStdLoc.GetDimension(2)
                dblThickness = m_objSteelStdLoc.GetDimension(3)
                dblRadius = m_objSteelStdLoc.GetDimension(4)
                dblHeight = m_objSteelStdLoc.GetDimension(5)
                'convert from inches to input units for the database call
                dblBase = objUnitUtils.ConvertUnits _
                  (objPage, dblBase, ICAOCommon.UnitUtils.ICUnit.eyeIN, UnitUtils.ICUnit.eyeMM)
                dblBase2 = objUnitUtils.ConvertUnits _
                   (objPage, dblBase2, ICAOCommon.UnitUtils.ICUnit.eyeIN, UnitUtils.ICUnit.eyeMM)
                dblThickness = objUnitUtils.ConvertUnits _
                    (objPage, dblThickness, ICAOCommon.UnitUtils.ICUnit.eyeIN, UnitUtils.ICUnit.eyeMM)
                dblRadius = objUnitUtils.ConvertUnits _
                    (objPage, dblRadius, ICAOCommon.UnitUtils.ICUnit.eyeIN, UnitUtils.ICUnit.eyeMM)
                dblHeight = objUnitUtils.ConvertUnits _
                    (objPage, dblHeight, ICAOCommon.UnitUtils.ICUnit.eyeIN, UnitUtils.ICUnit.eyeMM)
                dblLength = objUnitUtils.ConvertUnits _
                    (objPage, dblLength, ICAOCommon.UnitUtils.ICUnit.eyeIN, UnitUtils.ICUnit.eyeMM)

                CreateEqualLegAngleWithLips(Shapes, m_objSteelStdLoc, dblLength, _
               dblBase, dblBase2, dblThickness, dblRadius, dblHeight)

            Case CFSStandards.CFSTypes.ASWL
                dblBase = m_DataFromGrid(0) / 25.4
                ' When m_bUnFlag is False both legs take grid entry 0 and thickness is entry 1.
                ' For example, grid {50, 2} gives base = base2 = 50/25.4 and thickness = 2/25.4.
                ' When it is True, the second leg and thickness come from entries 1 and 2.
                If Not m_bUnFlag Then
                    dblBase2 = m_DataFromGrid(0) / 25.4
                    dblThickness = m_DataFromGrid(1) / 25.4
                Else
                    dblBase2 = m_DataFromGrid(1) / 25.4
                    dblThickness = m_DataFromGrid(2) / 25.4
                End If
                If dblThickness * 25.4 <= 4 Then             '  <= 4 or >4
                    dblRadius = 1.4 * dblThickness
                Else
                    dblRadius = 1.8 * dblThickness
                End If
                'convert from inches to input units for the database call
                dblBase = objUnitUtils.ConvertUnits _
                    (objPage, dblBase, ICAOCommon.UnitUtils.ICUnit.eyeIN, UnitUtils.ICUnit.eyeMM)
                dblBase2 = objUnitUtils.ConvertUnits _
                    (objPage, dblBase2, ICAOCommon.UnitUtils.ICUnit.eyeIN, UnitUtils.ICUnit.eyeMM)
                dblThickness = objUnitUtils.ConvertUnits _
                    (objPage, dblThickness, ICAOCommon.UnitUtils.ICUnit.eyeIN, UnitUtils.ICUnit.eyeMM)
                dblRadius = objUnitUtils.ConvertUnits _
                     (objPage, dblRadius, ICAOCommon.UnitUtils.ICUnit.eyeIN, UnitUtils.ICUnit.eyeMM)
                dblLength = objUnitUtils.ConvertUnits _
                     (objPage, dblLength, ICAOCommon.UnitUtils.ICUnit.eyeIN, UnitUtils.ICUnit.eyeMM)

                CreateEqualLegAngleWithoutLips(Shapes, m_objSteelStdLoc, dblLength, _
                 dblBase, dblBase2, dblThickness, dblRadius)

            Case CFSStandards.CFSTypes.OUCS
                ' In the hat section the first two grid entries are swapped: entry 1 becomes the
                ' base and entry 0 becomes base2.
                dblBase = m_DataFromGrid(1) / 25.4
                dblBase2 = m_DataFromGrid(0) / 25.4
                dblHeight = m_DataFromGrid(2) / 25.4
                dblThickness = m_DataFromGrid(3) / 25.4
                If dblThickness * 25.4 <= 4 Then             '  <= 4 or >4
                    dblRadius = 1.4 * dblThickness
                Else
                    dblRadius = 1.8 * dblThickness
                End If
                'convert from inches to input units for the database call
                dblBase = objUnitUtils.ConvertUnits _
                    (objPage, dblBase, ICAOCommon.UnitUtils.ICUnit.eyeIN, UnitUtils.ICUnit.eyeMM)
                dblBase2 = objUnitUtils.ConvertUnits _
                    (objPage, dblBase2, ICAOCommon.UnitUtils.ICUnit.eyeIN, UnitUtils.ICUnit.eyeMM)
                dblThickness = objUnitUtils.ConvertUnits _
                     (objPage, dblThickness, ICAOCommon.UnitUtils.ICUnit.eyeIN, UnitUtils.ICUnit.eyeMM)
                dblRadius = objUnitUtils.ConvertUnits _
                     (objPage, dblRadius, ICAOCommon.UnitUtils.ICUnit.eyeIN, UnitUtils.ICUnit.eyeMM)
                dblHeight = objUnitUtils.ConvertUnits _
                     (objPage, dblHeight, ICAOCommon.UnitUtils.ICUnit.eyeIN, UnitUtils.ICUnit.eyeMM)
                dblLength = objUnitUtils.ConvertUnits _
                     (objPage, dblLength, ICAOCommon.UnitUtils.ICUnit.eyeIN, UnitUtils.ICUnit.eyeMM)

                CreateHatSectionWithoutLips(Shapes, m_objSteelStdLoc, dblLength, _
                dblBase, dblBase2, dblThickness, dblRadius, dblHeight)

            Case CFSStandards.CFSTypes.BS      'Box Section

                dblBase = m_DataFromGrid(0) / 25.4
                ' This uses the same layout choice as the angle. With m_bUnFlag False the box is
                ' square, with base2 equal to base.
                If Not m_bUnFlag Then
                    dblBase2 = m_DataFromGrid(0) / 25.4
                    dblThickness = m_DataFromGrid(1) / 25.4
                Else
                    dblBase2 = m_DataFromGrid(1) / 25.4
                    dblThickness = m_DataFromGrid(2) / 25.4
                End If
                If dblThickness * 25.4 <= 4 Then             '  <= 4 or >4
                    dblRadius = 1.4 * dblThickness
                Else
                    dblRadius = 1.8 * dblThickness
                End If
                'convert from inches to input units for the database call
                dblBase = objUnitUtils.ConvertUnits _
                    (objPage, dblBase, ICAOCommon.UnitUtils.ICUnit.eyeIN, UnitUtils.ICUnit.eyeMM)
                dblBase2 = objUnitUtils.ConvertUnits _
                    (objPage, dblBase2, ICAOCommon.UnitUtils.ICUnit.eyeIN, UnitUtils.ICUnit.eyeMM)
                dblThickness = objUnitUtils.ConvertUnits _
                    (objPage, dblThickness, ICAOCommon.UnitUtils.ICUnit.eyeIN, UnitUtils.ICUnit.eyeMM)
                dblRadius = objUnitUtils.ConvertUnits _
                    (objPage, dblRadius, ICAOCommon.UnitUtils.ICUnit.eyeIN, UnitUtils.ICUnit.eyeMM)
                dblLength = objUnitUtils.ConvertUnits _
                    (objPage, dblLength, ICAOCommon.UnitUtils.ICUnit.eyeIN, UnitUtils.ICUnit.eyeMM)
                'needs base,base2, thickness, radius,length in inches
                CreateBoxTypeSection(Shapes, m_objSteelStdLoc, dblLength, _
                 dblBase, dblBase2, dblThickness, dblRadius)
        End Select
        ' The shape is updated and its size box reset before SetBeamData. This order matters
        ' because the stored length is an expression that reads the size box height.
        Shapes.Update
        Shapes.ResetSizeBox()

        'SAVE POSITION DATA WITH BEAM
        Call SetBeamData(Shapes)
        ' This attaches the behavior identified by ClassID, which is this class's own GUID.
        SetBehavior(Shapes, ClassID)


        Return objBeam

    End Function

    ''' <summary>
    ''' Removes objBeam from its parent's history. objBeam must already be set, by Create or
    ''' GetBeamData.
    ''' </summary>
    Public Sub Delete()
        Dim objUtils As New ICAOCommon.SceneUtils
        Const sThisRoutine As String = "COLDFORMEDSTEEL.BEAM.DELETE"
        Dim objParent As Object
        Dim objHistobj As Object
        objParent = objUtils.GetShapeParent(objBeam)
        objHistobj = objUtils.GetShapeHistory(objParent)

        objHistobj.Shapes.Remove(objBeam)

    End Sub

    ''' <summary>
    ''' Reads the section attributes from the shape's part-family table into this object's fields
    ''' and reads the shape's position into the public fields. If the shape has no such component,
    ''' nothing is changed.
    ''' </summary>
    Public Sub GetBeamData(ByVal objShape As Object)
        'set local and global variables from attributes on the beam
        Dim intCounter As Integer
        Dim objUnitUtils As New ICAOCommon.UnitUtils
        Const sThisRoutine As String = "COLDFORMEDSTEEL.BEAM.GETBEAMDATA"
        Dim objVariables As Object
        Dim objPosition As Object

        ' The check avoids reading Item(1) from an empty component collection, which is the case
        ' for shapes that were never saved by SetBeamData.
        If objShape.Components(EyeShapeComponentTypes.eyePartFamilyMemberComponent).count <> 0 Then
            objBeam = objShape
            'recover variables
            objVariables = objShape.Components(EyeShapeComponentTypes.eyePartFamilyMemberComponent).Item(1)
            ' The value in the first column is the layout version written by SetBeamData, which
            ' currently writes 2.
            intCounter = objVariables.Variable(1, TableVariables.eyeBCol).Value
            '--- Added code to account for older version Steelbar Add-in.
            If intCounter < 2 Then  '--- Critical version 2.0 and less Steelbar Add-in.
                ' For versions below 2 the stored length is converted from feet to inches.
                dblLength = objUnitUtils.ConvertUnits _
                (objPage, objVariables.Variable(1, TableVariables.eyeBCol + 2).Value, UnitUtils.ICUnit.eyeFT, UnitUtils.ICUnit.eyeIN)
            ElseIf intCounter >= 2 Then
                ' For version 2 and above the stored length is treated as metres, converted to
                ' inches and then multiplied by 25.4.
                dblLength = objUnitUtils.ConvertUnits _
                (objPage, objVariables.Variable(1, TableVariables.eyeBCol + 2).Value, UnitUtils.ICUnit.eyeM, UnitUtils.ICUnit.eyeIN) * 25.4
            End If
            ' The column layout after eyeBCol is: +1 type, +2 length, +3 to +6 designations, +7
            ' name (row 2) and +8 designation type. This layout must match SetBeamData.
            intBeamType = objVariables.Variable(1, TableVariables.eyeBCol + 1).Value
            'extract dblDesignations along with their units
            dblDesignation(1) = objVariables.Variable(1, TableVariables.eyeBCol + 3).Value
            dblDesignation(2) = objVariables.Variable(1, TableVariables.eyeBCol + 4).Value
            dblDesignation(3) = objVariables.Variable(1, TableVariables.eyeBCol + 5).Value
            dblDesignation(4) = objVariables.Variable(1, TableVariables.eyeBCol + 6).Value
            ' The name is read from row 2, unlike every other attribute, which sits in row 1.
            sBeamName = objVariables.Variable(2, TableVariables.eyeBCol + 7).Value
            ' The designation type later selects the starting grid row in DblClick.
            beamDesigType = objVariables.Variable(1, TableVariables.eyeBCol + 8).Value
            ' The position is read from objBeam, which was set to objShape above, so it describes
            ' the same shape.
            objPosition = objBeam.Components(EyeShapeComponentTypes.eyePositionAndAnchorComponent).Item(1)
            PosX = objPosition.Variable(EyePositionAndAnchorComponentVariables.eyePosAndAnchorPosXComp).Value
            PosY = objPosition.Variable(EyePositionAndAnchorComponentVariables.eyePosAndAnchorPosYComp).Value
            PosZ = objPosition.Variable(EyePositionAndAnchorComponentVariables.eyePosAndAnchorPosZComp).Value
            RotX = objPosition.Variable(EyePositionAndAnchorComponentVariables.eyePosAndAnchorRotXComp).Value
            RotY = objPosition.Variable(EyePositionAndAnchorComponentVariables.eyePosAndAnchorRotYComp).Value
            RotZ = objPosition.Variable(EyePositionAndAnchorComponentVariables.eyePosAndAnchorRotZComp).Value
            RotAngle = objPosition.Variable(EyePositionAndAnchorComponentVariables.eyePosAndAnchorRotAngleComp).Value
        End If
        objUnitUtils = Nothing
    End Sub

    ''' <summary>
    ''' Writes the section attributes onto the shape's part-family table in the layout that
    ''' GetBeamData reads. It creates the component first if the shape has none.
    ''' </summary>
    Private Sub SetBeamData(ByVal objShape As Object)
        Dim objUnitUtils As New ICAOCommon.UnitUtils
        Const sThisRoutine As String = "ColdFormedSteel.BEAM.SETBEAMDATA"
        Dim objVariables As Object

        ' If no component exists one is added, so Item(1) is always available afterwards.
        If objShape.Components(EyeShapeComponentTypes.eyePartFamilyMemberComponent).count = 0 Then
            objVariables = objShape.Components(EyeShapeComponentTypes.eyePartFamilyMemberComponent).Add()
        Else
            objVariables = objShape.Components(EyeShapeComponentTypes.eyePartFamilyMemberComponent).Item(1)
        End If
        ' The version marker is 2, which makes GetBeamData use the metres branch when reading the
        ' length back.
        objVariables.Variable(1, TableVariables.eyeBCol).Value = CShort(2)
        objVariables.Variable(1, TableVariables.eyeBCol + 1).Value = Int(intBeamType)
        ' The length is stored as an expression rather than a value, so it follows the shape's
        ' size box height when the shape changes.
        objVariables.Variable(1, TableVariables.eyeBCol + 2).Expression = "Shape1\Sizebox\Height"
        objVariables.Variable(1, TableVariables.eyeBCol + 3).Value = dblDesignation(1)
        objVariables.Variable(1, TableVariables.eyeBCol + 4).Value = dblDesignation(2)
        objVariables.Variable(1, TableVariables.eyeBCol + 5).Value = dblDesignation(3)
        objVariables.Variable(1, TableVariables.eyeBCol + 6).Value = dblDesignation(4)
        ' The name saved here is m_CurSteelbarName. GetBeamData reads this slot back into
        ' sBeamName.
        objVariables.Variable(2, TableVariables.eyeBCol + 7).Value = m_CurSteelbarName
        objVariables.Variable(1, TableVariables.eyeBCol + 8).Value = beamDesigType
        objUnitUtils = Nothing
    End Sub

    '&&&    Function returns the Type Name and sets the Types
    Function SetChTypeName(ByRef sType As String) As String
        ' The Select picks a type-specific resource string into stype1. CS, CSWL, ZS, ASWL, OUCS
        ' and BS have cases here, while AS and ZSWL do not.
        Dim stype1 As String
        ' The result starts as the incoming sType. sType is passed ByRef but is not changed in
        ' this function.
        SetChTypeName = sType
        Select Case intBeamType
            Case CFSStandards.CFSTypes.CS
                stype1 = My.Resources.IDS_TN_INCTYPE
            Case CFSStandards.CFSTypes.CSWL
                stype1 = My.Resources.IDS_TN_CTYPE
            Case CFSStandards.CFSTypes.ZS
                stype1 = My.Resources.IDS_TN_ZTYPE
            Case CFSStandards.CFSTypes.ASWL
                stype1 = My.Resources.IDS_TN_ATYPE
            Case CFSStandards.CFSTypes.OUCS
                stype1 = My.Resources.IDS_TN_OUCTYPE
            Case CFSStandards.CFSTypes.BS
                stype1 = My.Resources.IDS_TN_BTYPE
        End Select
        ' stype1 is cleared after the Select, so the type string chosen above is not used.
        stype1 = String.Empty
        ' Appending the now-empty stype1 leaves the result equal to sType. For example, an input
        ' of "C100" returns "C100".
        SetChTypeName = SetChTypeName & stype1
        Return SetChTypeName
    End Function

    ''' <summary>
    ''' Releases the shared page, parent and old-beam references so they do not outlive the dialog.
    ''' Both Drop and DblClick call it at the end.
    ''' </summary>
    Private Sub CleanupObjects()
        objPage = Nothing
        objDropParent = Nothing
        OldBeam = Nothing

        ' The UI form is disposed only if one exists, so calling this with no form open is
        ' harmless.
        If Not objUIForm Is Nothing Then
            objUIForm.Dispose()
            objUIForm = Nothing
        End If

        ' A full collection is forced after the references are dropped.
        System.GC.Collect()

    End Sub
#End Region

End Class
