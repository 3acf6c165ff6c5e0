' Creates, edits and removes a beam part on the active page, and keeps the beam's type,
' designations, length and placement on the shape itself. Drop removes the placeholder shape and
' opens the first selection dialog. DblClick reads the stored data back, preselects the matching
' standard name, saves the current values for a reset and opens the second dialog. Create adds a
' named part under a parent, places it from the public Pos/Rot fields, converts grid dimensions
' and passes them to a builder for the beam type, then writes a variables component that
' GetBeamData reads back with the same slot layout. The paths share variables such as objPage,
' objDropParent, OldBeam, m_DataFromGrid and the form references, and CleanupObjects clears them
' at the end of each dialog path.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility

#Const debug_Renamed = 1
Imports System.Runtime.InteropServices
Imports DordaTra
''' <summary>
''' ClassID returns this same GUID as a string, and Create passes it to SetBehavior, so the
''' attribute and the property must change together.
''' </summary>
<Guid("B0226CDD-5C6D-4B2D-8AFE-60395C68E2B9"), ClassInterface(ClassInterfaceType.None), ProgId("AlleTra.Beam")> Public Class Beam
	''' <summary>
	''' Bounds 0 to 6 give seven elements, but Designation only reads and writes indices 1 to 6, and
	''' slots 4 to 9 of the variables component map onto those six.
	''' </summary>
	Private dblDesignation(6) As Double
	Private dblLength As Double
    Private objBeam As Object
	''' <summary>
	''' Chooses the status text and the geometry builder in Create, and the suffix in SetChTypeName;
	''' it is persisted in variable slot 1.
	''' </summary>
	Private intBeamType As ICAOStandard.BeamStandards.BeamTypes
	Private intShapeType As Short
	''' <summary>
	''' Filled from variable slot 10 by GetBeamData, then matched against the List1 entries in
	''' DblClick to find which standard to highlight.
	''' </summary>
	Private sBeamName As String
	''' <summary>
	''' The placement fields are copied into an ICPosition in Create and refilled from shape
	''' component 4 by GetBeamData, in the order X, Y, Z, then the three rotations, then the angle.
	''' </summary>
	Public PosX As Double
	Public PosY As Double
	Public PosZ As Double
	Public RotX As Double
	Public RotY As Double
	Public RotZ As Double
	Public RotAngle As Double
	
    Public ReadOnly Property ClassID() As String
        Get
            Return "{B0226CDD-5C6D-4B2D-8AFE-60395C68E2B9}"
        End Get
    End Property
	
    ''' <summary>
    ''' The setter reads Value.Name for its debug print, so the assigned object must expose Name;
    ''' assigning Nothing fails before objBeam changes.
    ''' </summary>
    Public Property ICBeam() As Object
		Get
			System.Diagnostics.Debug.Print("Beam.ICBeam()")
			ICBeam = objBeam
		End Get
        Set(ByVal Value As Object)
            System.Diagnostics.Debug.Print("Beam.ICBeam(" & Value.Name & ")")

            objBeam = Value
        End Set
    End Property
	
	Public Property BeamType() As ICAOStandard.BeamStandards.BeamTypes
		Get
			System.Diagnostics.Debug.Print("Beam.BeamType()")
			BeamType = intBeamType
		End Get
		Set(ByVal Value As ICAOStandard.BeamStandards.BeamTypes)
            System.Diagnostics.Debug.Print("Beam.BeamType(" & Value & ")")

            intBeamType = Value
        End Set
	End Property
	
	Public Property ShapeType() As Short
		Get
			System.Diagnostics.Debug.Print("Beam.ShapeType()")
			ShapeType = intShapeType
		End Get
		Set(ByVal Value As Short)
            System.Diagnostics.Debug.Print("Beam.ShapeType(" & Value & ")")

            intShapeType = Value
        End Set
	End Property
	
	Public Property length() As Double
		Get
			System.Diagnostics.Debug.Print("Beam.Length()")
			length = dblLength
		End Get
		Set(ByVal Value As Double)
            System.Diagnostics.Debug.Print("Beam.Length(" & Value & ")")

            dblLength = Value
        End Set
	End Property
	
	''' <summary>
	''' As the default property, beam(i) reaches it directly. An index outside 1 to 6 is ignored on
	''' set and returns 0 on get, because the result is never assigned.
	''' </summary>
	Default Public Property Designation(ByVal Index As Integer) As Double
		Get
			System.Diagnostics.Debug.Print("Beam.Designation(" & Index & ")")
			If (Index <= 6 And Index >= 1) Then
				Designation = dblDesignation(Index)
			End If
		End Get
		Set(ByVal Value As Double)
			System.Diagnostics.Debug.Print("Beam.Designation(" & Index & ", " & Value & ")")
			If (Index <= 6 And Index >= 1) Then
				dblDesignation(Index) = Value
			End If
		End Set
	End Property
	
	
    ''' <summary>
    ''' Handles a new drop. The dropped shape is only a placeholder: its position and parent are
    ''' kept in cDropPosition and objDropParent, then it is removed before the selection dialog
    ''' opens.
    ''' </summary>
    Public Sub Drop(ByVal objShape As Object, ByVal X As Integer, ByVal Y As Integer)
        Try
            System.Diagnostics.Debug.Print("Beam.Drop()")

            ' Sets the UI culture before any dialog or resource string is used on this path.
            ICAOCommon.ICSystemUtils.SetUiCulture()

            Dim objSceneUtil As ICAOCommon.SceneUtils = New ICAOCommon.SceneUtils
            objHFSForm1 = New GBHotFormedSteel1

            ' GetBeamData and Create pass objPage to ConvertUnits, so it must be set before either
            ' runs.
            objPage = objShape.Application.ActivePage

            ' False marks a new beam; DblClick sets it to True for editing an existing one.
            EditingBeam = False

            'Get the position of the added shape
            cDropPosition = New ICAOCommon.ICPosition
            ' Read before the shape is removed on the lines below, because the shape cannot be
            ' queried after that.
            cDropPosition.GetPositionFromShape(objShape)

            'Get the parent part of this beam
            objDropParent = objSceneUtil.GetShapeParent(objShape)

            'Remove the dropped shape (created from cell code)
            Dim objShapeHist As Object = objSceneUtil.GetShapeHistory(objDropParent)
            ' The shape is removed from its parent's shape history, not from the page directly;
            ' objDropParent still holds the parent for later use.
            objShapeHist.Shapes.Remove(objShape)

            UpdateGBHotFormedSteel1()
            ' A new drop starts at the first list entry, while DblClick sets this to the index of
            ' the stored beam name.
            m_CurIndex = 0

            ' The dialog is modal, so cleanup below waits until the user closes it.
            objHFSForm1.ShowDialog()
            objHFSForm1.Dispose()

            ' Only the local ByVal parameter is cleared; the caller's reference is not affected.
            objShape = Nothing
            CleanupObjects()

        Catch ex As Exception
            ' Any failure on the drop path is reported in a message box and not rethrown, so
            ' CleanupObjects is skipped when the exception happens before it.
            MessageBox.Show(String.Format(My.Resources.IDS_EXCEPT_MESSAGE, ex.Message))
        End Try
	End Sub
	
    ''' <summary>
    ''' Handles editing an existing beam. Unlike Drop, this method has no Try block, so an exception
    ''' reaches the caller and CleanupObjects does not run.
    ''' </summary>
    Public Sub DblClick(ByVal objShape As Object, ByVal X As Integer, ByVal Y As Integer)
        Dim strDesig As String
        System.Diagnostics.Debug.Print("Beam.DblClick()")

        ICAOCommon.ICSystemUtils.SetUiCulture()

        Dim intStandardIndex As Short

        Dim objSceneUtil As ICAOCommon.SceneUtils = New ICAOCommon.SceneUtils
        objHFSForm1 = New GBHotFormedSteel1
        ' A fresh standard object is attached to the first form so that its BeamType and ShapeType
        ' can be set from the loaded shape further down.
        objHFSForm1.objStandard = New ICAOStandard.BeamStandards

        objPage = objShape.Application.ActivePage

        ' Both flags mark the edit path. OldBeam, set below, keeps the shape being edited.
        EditingBeam = True
        EditCondition = True

        'Get the position of the added shape
        cDropPosition = New ICAOCommon.ICPosition
        cDropPosition.GetPositionFromShape(objShape)

        'Get the parent part of this shape
        objDropParent = objSceneUtil.GetShapeParent(objShape)

        'Store the shape being edited
        OldBeam = objShape

        'Get current values
        GetBeamData(objShape)

        ' Runs before the loop below, which reads List1.
        UpdateGBHotFormedSteel1()

        'Set the default displayed dimension standard and hightlight the current beam name
        For intStandardIndex = 0 To CShort(objHFSForm1.List1.Items.Count - 1)
            If sBeamName = objHFSForm1.List1.Items.Item(intStandardIndex).ToString Then
                objHFSForm1.List1.SelectedIndex = intStandardIndex
                m_CurIndex = intStandardIndex
                Exit For
            ElseIf intStandardIndex = objHFSForm1.List1.Items.Count - 1 Then
                MsgBox(My.Resources.IDS_MB_ERROR_BAD_STANDARD, MsgBoxStyle.Critical, My.Resources.IDS_DG_WINDOW_TITLE)
                objHFSForm1.List1.SelectedIndex = 0
                GoTo ExitDblClick
            End If
        Next

        'Save dims for possible reset
        intOldBeamType = intBeamType
        intOldShapeType = intShapeType
        strOldDesignation = strDesig
        dblOldLength = dblLength
        dblOldStandName = sBeamName
        ' dblOldData uses indices 1 to 6, the same as dblDesignation.
        dblOldData(1) = dblDesignation(1)
        dblOldData(2) = dblDesignation(2)
        dblOldData(3) = dblDesignation(3)
        dblOldData(4) = dblDesignation(4)
        dblOldData(5) = dblDesignation(5)
        dblOldData(6) = dblDesignation(6)

        objHFSForm2 = New GBHotFormedSteel2
        UpdateGBHotFormedSteel2(objHFSForm2)

        ' Field 1 of the second form receives the length loaded by GetBeamData.
        objHFSForm2.SetFieldValue(1, dblLength)
        ' The grid position comes from beamDesigType, which was read from variable slot 11.
        objHFSForm2.DataGrid1.CurrentCell = objHFSForm2.DataGrid1.Item(1, beamDesigType)

        objSceneUtil = Nothing

        ' co-ordinate object standard watcher with local one.

        objHFSForm1.objStandard.BeamType = intBeamType
        objHFSForm1.objStandard.ShapeType = intShapeType

        ' Only X and Y are flagged in BoundsSpecified, so the zero width and height are ignored
        ' and the form is only moved to 0,0 before it is shown.
        objHFSForm2.SetBounds(0, 0, 0, 0, Windows.Forms.BoundsSpecified.X Or Windows.Forms.BoundsSpecified.Y)
        objHFSForm2.ShowDialog()
        objHFSForm2.Dispose()
ExitDblClick:
        objSceneUtil = Nothing

        ' Form 1 is only closed and disposed here; it is never shown modally on the edit path.
        objHFSForm1.Close()
        objHFSForm1.Dispose()

        objShape = Nothing

        CleanupObjects()
    End Sub
	
	
	''' <summary>
	''' Builds the part under objParent and returns it. It uses intBeamType, intShapeType,
	''' m_CurBeamType, m_DataFromGrid, m_BOMpartNo, dblLength and the Pos/Rot fields, so these must
	''' be set before the call.
	''' </summary>
	Public Function Create(ByVal objParent As Object) As Object
        System.Diagnostics.Debug.Print("Beam.Create()")

        Dim objSceneUtil As ICAOCommon.SceneUtils = New ICAOCommon.SceneUtils
        Dim objUnitUtil As ICAOCommon.UnitUtils = New ICAOCommon.UnitUtils
        Dim objShapePart As Object
        Dim objShapeHist As Object
        Dim objShapePos As ICAOCommon.ICPosition = New ICAOCommon.ICPosition
        Dim objStandard As ICAOStandard.BeamStandards = New ICAOStandard.BeamStandards

        Dim dblFlangWidth As Double
        Dim dblFlangTK As Double
        Dim dblWebDepth As Double
        Dim dblWebTK As Double
        Dim dblFillet As Double
        Dim dblFlangRadius As Double

        'Ang
        Dim dblHeight As Double
        Dim dblWidth As Double
        Dim dblWebRadius As Double


        ' Shows a status message for the type being created. For WmShape and Tee, a ShapeType of 1
        ' picks the first text and any other value picks the second.
        Select Case intBeamType

            Case ICAOStandard.BeamStandards.BeamTypes.WmShape
                If intShapeType = 1 Then
                    SetDisplayText(My.Resources.IDS_SB_CREATING_WSHAPE)
                Else
                    SetDisplayText(My.Resources.IDS_SB_CREATING_MSHAPE)
                End If

            Case ICAOStandard.BeamStandards.BeamTypes.SShape
                SetDisplayText(My.Resources.IDS_SB_CREATING_SSHAPE)

            Case ICAOStandard.BeamStandards.BeamTypes.Channel
                SetDisplayText(My.Resources.IDS_SB_CREATING_CHANNEL)

            Case ICAOStandard.BeamStandards.BeamTypes.HpShape
                SetDisplayText(My.Resources.IDS_SB_CREATING_HPSHAPE)

            Case ICAOStandard.BeamStandards.BeamTypes.COMBOWSHAPE
                SetDisplayText(My.Resources.IDS_SB_CREATING_COMBOWSHAPE)

            Case ICAOStandard.BeamStandards.BeamTypes.COMBOSSHAPE
                SetDisplayText(My.Resources.IDS_SB_CREATING_COMBOSSHAPE)

            Case ICAOStandard.BeamStandards.BeamTypes.COMBOTWOCHANNELS
                SetDisplayText(My.Resources.IDS_SB_CREATING_COMBOTWOCHANNELS)

            Case ICAOStandard.BeamStandards.BeamTypes.COMBOCHANNELANGLELONG
                SetDisplayText(My.Resources.IDS_SB_CREATING_COMBOCHANNELANGLELONG)

            Case ICAOStandard.BeamStandards.BeamTypes.COMBOCHANNELANGLESHORT
                SetDisplayText(My.Resources.IDS_SB_CREATING_COMBOCHANNELANGLESHORT)

            Case ICAOStandard.BeamStandards.BeamTypes.Tee
                If intShapeType = 1 Then
                    SetDisplayText(My.Resources.IDS_SB_CREATING_WTEE)
                Else
                    SetDisplayText(My.Resources.IDS_SB_CREATING_MTEE)
                End If
            Case ICAOStandard.BeamStandards.BeamTypes.SquareTee
                SetDisplayText(My.Resources.IDS_SB_CREATING_STEE)

            Case ICAOStandard.BeamStandards.BeamTypes.Angle
                SetDisplayText(My.Resources.IDS_SB_CREATING_ANGLE)

            Case ICAOStandard.BeamStandards.BeamTypes.DOUBLEANGLEEQUAL
                SetDisplayText(My.Resources.IDS_SB_CREATING_DOUBLEANLEEQUAL)

            Case ICAOStandard.BeamStandards.BeamTypes.DOUBLEANGLELONG
                SetDisplayText(My.Resources.IDS_SB_CREATING_DOUBLEANGLELONG)

            Case ICAOStandard.BeamStandards.BeamTypes.DOUBLEANGLESHORT
                SetDisplayText(My.Resources.IDS_SB_CREATING_DOUBLEANGLESHORT)

            Case ICAOStandard.BeamStandards.BeamTypes.Pipe
                SetDisplayText(My.Resources.IDS_SB_CREATING_PIPE)

            Case ICAOStandard.BeamStandards.BeamTypes.SQUARETUBING
                SetDisplayText(My.Resources.IDS_SB_CREATING_SQUARETUBING)

            Case ICAOStandard.BeamStandards.BeamTypes.RECTANGULARTUBING
                SetDisplayText(My.Resources.IDS_SB_CREATING_RECTANGULARTUBING)

        End Select

        objPage = objParent.Application.ActivePage

        objStandard.BeamType = Int(intBeamType)
        objStandard.ShapeType = intShapeType
        ' The designation string must be set before SetDimensionsTable, and it also becomes the
        ' part name below. For example, a Channel with m_CurBeamType "10" yields "10#" followed by
        ' the channel suffix resource.
        objStandard.DesignationString = SetChTypeName(m_CurBeamType)
        objStandard.SetDimensionsTable()

        objShapeHist = objSceneUtil.GetShapeHistory(objParent)

        ' The new part is added to the parent's shape history, and the name set next is what
        ' appears in bill-of-materials entries.
        objShapePart = objShapeHist.Shapes(3).Add
        'Name shape which effects BOM entries
        'Pipe
        If intBeamType = 16 Then
            objShapePart.Name = My.Resources.IDS_SN_PART_PIPE & objStandard.DesignationString
            'Square Tubing
        ElseIf intBeamType = 17 Then
            objShapePart.Name = My.Resources.IDS_SN_PART_SQUARETUBING & objStandard.DesignationString
            'Rectangular Tubing
        ElseIf intBeamType = 18 Then
            objShapePart.Name = My.Resources.IDS_SN_PART_RECTTUBING & objStandard.DesignationString
        Else
            objShapePart.Name = objStandard.DesignationString
        End If

        objShapePart.BOMPartNo = m_BOMpartNo
        ' Storing the part here lets Create return it and lets Delete remove it later.
        objBeam = objShapePart
        objShapePos.Shape = objShapePart
        ' The anchor is set before the placement values are copied in, and SetShapePosition then
        ' applies all seven values together.
        Call objShapePos.SetAnchorPosition()
        objShapePos.PosX = PosX
        objShapePos.PosY = PosY
        objShapePos.PosZ = PosZ
        objShapePos.RotX = RotX
        objShapePos.RotY = RotY
        objShapePos.RotZ = RotZ
        objShapePos.RotAngle = RotAngle
        objShapePos.SetShapePosition()

        ' Create Dimensions
        Select Case intBeamType
            Case ICAOStandard.BeamStandards.BeamTypes.WmShape, ICAOStandard.BeamStandards.BeamTypes.HpShape
                ' Grid values are divided by 25.4 to give inches, then converted from inches to
                ' millimetres against the page. For example, 254 becomes 10 inches before
                ' conversion. Grid index 0 is flange width, 1 flange thickness, 2 web thickness, 3
                ' web depth and 4 fillet.
                dblFlangWidth = m_DataFromGrid(0) / 25.4
                dblWebTK = m_DataFromGrid(2) / 25.4
                dblFlangTK = m_DataFromGrid(1) / 25.4
                dblWebDepth = m_DataFromGrid(3) / 25.4
                dblFillet = m_DataFromGrid(4) / 25.4
                dblFlangWidth = objUnitUtil.ConvertUnits(objPage, dblFlangWidth, ICAOCommon.UnitUtils.ICUnit.Inches, ICAOCommon.UnitUtils.ICUnit.Millimeters)
                dblWebTK = objUnitUtil.ConvertUnits(objPage, dblWebTK, ICAOCommon.UnitUtils.ICUnit.Inches, ICAOCommon.UnitUtils.ICUnit.Millimeters)
                dblFlangTK = objUnitUtil.ConvertUnits(objPage, dblFlangTK, ICAOCommon.UnitUtils.ICUnit.Inches, ICAOCommon.UnitUtils.ICUnit.Millimeters)
                dblWebDepth = objUnitUtil.ConvertUnits(objPage, dblWebDepth, ICAOCommon.UnitUtils.ICUnit.Inches, ICAOCommon.UnitUtils.ICUnit.Millimeters)
                dblFillet = objUnitUtil.ConvertUnits(objPage, dblFillet, ICAOCommon.UnitUtils.ICUnit.Inches, ICAOCommon.UnitUtils.ICUnit.Millimeters)
                ' The length is converted without the 25.4 division, and the result overwrites the
                ' field, so after Create the class holds the converted length.
                dblLength = objUnitUtil.ConvertUnits(objPage, dblLength, ICAOCommon.UnitUtils.ICUnit.Inches, ICAOCommon.UnitUtils.ICUnit.Millimeters)
                Call CreateWMHPShape(objShapePart, objStandard, dblLength, dblFlangWidth, dblWebTK, dblFlangTK, dblWebDepth, dblFillet)
            Case ICAOStandard.BeamStandards.BeamTypes.SShape
                dblFlangWidth = m_DataFromGrid(0) / 25.4
                dblWebTK = m_DataFromGrid(2) / 25.4
                dblFlangTK = m_DataFromGrid(1) / 25.4
                dblWebDepth = m_DataFromGrid(3) / 25.4
                ' The flange radius is a fixed 6.0 treated as inches, not a grid value; grid index
                ' 5 is read here as the web radius.
                dblFlangRadius = 6.0#
                dblFillet = m_DataFromGrid(4) / 25.4
                dblWebRadius = m_DataFromGrid(5) / 25.4
                dblFlangWidth = objUnitUtil.ConvertUnits(objPage, dblFlangWidth, ICAOCommon.UnitUtils.ICUnit.Inches, ICAOCommon.UnitUtils.ICUnit.Millimeters)
                dblWebTK = objUnitUtil.ConvertUnits(objPage, dblWebTK, ICAOCommon.UnitUtils.ICUnit.Inches, ICAOCommon.UnitUtils.ICUnit.Millimeters)
                dblFlangTK = objUnitUtil.ConvertUnits(objPage, dblFlangTK, ICAOCommon.UnitUtils.ICUnit.Inches, ICAOCommon.UnitUtils.ICUnit.Millimeters)
                dblWebDepth = objUnitUtil.ConvertUnits(objPage, dblWebDepth, ICAOCommon.UnitUtils.ICUnit.Inches, ICAOCommon.UnitUtils.ICUnit.Millimeters)
                dblFlangRadius = objUnitUtil.ConvertUnits(objPage, dblFlangRadius, ICAOCommon.UnitUtils.ICUnit.Inches, ICAOCommon.UnitUtils.ICUnit.Millimeters)
                dblFillet = objUnitUtil.ConvertUnits(objPage, dblFillet, ICAOCommon.UnitUtils.ICUnit.Inches, ICAOCommon.UnitUtils.ICUnit.Millimeters)
                dblLength = objUnitUtil.ConvertUnits(objPage, dblLength, ICAOCommon.UnitUtils.ICUnit.Inches, ICAOCommon.UnitUtils.ICUnit.Millimeters)
                dblWebRadius = objUnitUtil.ConvertUnits(objPage, dblWebRadius, ICAOCommon.UnitUtils.ICUnit.Inches, ICAOCommon.UnitUtils.ICUnit.Millimeters)
                Call CreateSShape(objShapePart, objStandard, dblLength, dblFlangWidth, dblWebTK, dblFlangTK, dblWebDepth, dblFlangRadius, dblFillet, dblWebRadius)
            Case ICAOStandard.BeamStandards.BeamTypes.Channel
                dblFlangWidth = m_DataFromGrid(0) / 25.4
                dblWebTK = m_DataFromGrid(2) / 25.4
                dblFlangTK = m_DataFromGrid(1) / 25.4
                dblWebDepth = m_DataFromGrid(3) / 25.4
                dblFlangRadius = 6.0#
                dblFillet = m_DataFromGrid(4) / 25.4
                dblWebRadius = m_DataFromGrid(5) / 25.4
                dblFlangWidth = objUnitUtil.ConvertUnits(objPage, dblFlangWidth, ICAOCommon.UnitUtils.ICUnit.Inches, ICAOCommon.UnitUtils.ICUnit.Millimeters)
                dblWebTK = objUnitUtil.ConvertUnits(objPage, dblWebTK, ICAOCommon.UnitUtils.ICUnit.Inches, ICAOCommon.UnitUtils.ICUnit.Millimeters)
                dblFlangTK = objUnitUtil.ConvertUnits(objPage, dblFlangTK, ICAOCommon.UnitUtils.ICUnit.Inches, ICAOCommon.UnitUtils.ICUnit.Millimeters)
                dblWebDepth = objUnitUtil.ConvertUnits(objPage, dblWebDepth, ICAOCommon.UnitUtils.ICUnit.Inches, ICAOCommon.UnitUtils.ICUnit.Millimeters)
                dblFlangRadius = objUnitUtil.ConvertUnits(objPage, dblFlangRadius, ICAOCommon.UnitUtils.ICUnit.Inches, ICAOCommon.UnitUtils.ICUnit.Millimeters)
                dblFillet = objUnitUtil.ConvertUnits(objPage, dblFillet, ICAOCommon.UnitUtils.ICUnit.Inches, ICAOCommon.UnitUtils.ICUnit.Millimeters)
                dblLength = objUnitUtil.ConvertUnits(objPage, dblLength, ICAOCommon.UnitUtils.ICUnit.Inches, ICAOCommon.UnitUtils.ICUnit.Millimeters)
                dblWebRadius = objUnitUtil.ConvertUnits(objPage, dblWebRadius, ICAOCommon.UnitUtils.ICUnit.Inches, ICAOCommon.UnitUtils.ICUnit.Millimeters)
                Call CreateChannel(objShapePart, objStandard, dblLength, dblFlangWidth, dblWebTK, dblFlangTK, dblWebDepth, dblFlangRadius, dblFillet, dblWebRadius)
            Case ICAOStandard.BeamStandards.BeamTypes.SquareTee
                dblFlangWidth = m_DataFromGrid(0) / 25.4
                dblWebTK = m_DataFromGrid(2) / 25.4
                dblFlangTK = m_DataFromGrid(1) / 25.4
                dblWebDepth = m_DataFromGrid(3) / 25.4
                dblFlangRadius = 6.0#
                dblFillet = m_DataFromGrid(4) / 25.4
                dblFlangWidth = objUnitUtil.ConvertUnits(objPage, dblFlangWidth, ICAOCommon.UnitUtils.ICUnit.Inches, ICAOCommon.UnitUtils.ICUnit.Millimeters)
                dblWebTK = objUnitUtil.ConvertUnits(objPage, dblWebTK, ICAOCommon.UnitUtils.ICUnit.Inches, ICAOCommon.UnitUtils.ICUnit.Millimeters)
                dblFlangTK = objUnitUtil.ConvertUnits(objPage, dblFlangTK, ICAOCommon.UnitUtils.ICUnit.Inches, ICAOCommon.UnitUtils.ICUnit.Millimeters)
                dblWebDepth = objUnitUtil.ConvertUnits(objPage, dblWebDepth, ICAOCommon.UnitUtils.ICUnit.Inches, ICAOCommon.UnitUtils.ICUnit.Millimeters)
                dblFlangRadius = objUnitUtil.ConvertUnits(objPage, dblFlangRadius, ICAOCommon.UnitUtils.ICUnit.Inches, ICAOCommon.UnitUtils.ICUnit.Millimeters)
                dblFillet = objUnitUtil.ConvertUnits(objPage, dblFillet, ICAOCommon.UnitUtils.ICUnit.Inches, ICAOCommon.UnitUtils.ICUnit.Millimeters)
                dblLength = objUnitUtil.ConvertUnits(objPage, dblLength, ICAOCommon.UnitUtils.ICUnit.Inches, ICAOCommon.UnitUtils.ICUnit.Millimeters)
                Call CreateSTeeShape(objShapePart, objStandard, dblLength, dblFlangWidth, dblWebTK, dblFlangTK, dblWebDepth, dblFlangRadius, dblFillet)
            Case ICAOStandard.BeamStandards.BeamTypes.Angle
                dblFlangWidth = m_DataFromGrid(0) / 25.4
                ' Angle data comes in two layouts. With UBound 3 (four values), width, height and
                ' thickness are at indices 0 to 2. With UBound 4 (five values), they shift to 1 to
                ' 3. Any other size leaves all three at 0, while flange width always comes from
                ' index 0.
                If UBound(m_DataFromGrid) = 3 Then
                    dblWidth = m_DataFromGrid(0) / 25.4
                    dblHeight = m_DataFromGrid(1) / 25.4
                    dblFlangTK = m_DataFromGrid(2) / 25.4
                ElseIf UBound(m_DataFromGrid) = 4 Then
                    dblWidth = m_DataFromGrid(1) / 25.4
                    dblHeight = m_DataFromGrid(2) / 25.4
                    dblFlangTK = m_DataFromGrid(3) / 25.4
                End If
                dblFlangWidth = objUnitUtil.ConvertUnits(objPage, dblFlangWidth, ICAOCommon.UnitUtils.ICUnit.Inches, ICAOCommon.UnitUtils.ICUnit.Millimeters)
                dblWidth = objUnitUtil.ConvertUnits(objPage, dblWidth, ICAOCommon.UnitUtils.ICUnit.Inches, ICAOCommon.UnitUtils.ICUnit.Millimeters)
                dblHeight = objUnitUtil.ConvertUnits(objPage, dblHeight, ICAOCommon.UnitUtils.ICUnit.Inches, ICAOCommon.UnitUtils.ICUnit.Millimeters)
                dblFlangTK = objUnitUtil.ConvertUnits(objPage, dblFlangTK, ICAOCommon.UnitUtils.ICUnit.Inches, ICAOCommon.UnitUtils.ICUnit.Millimeters)
                dblLength = objUnitUtil.ConvertUnits(objPage, dblLength, ICAOCommon.UnitUtils.ICUnit.Inches, ICAOCommon.UnitUtils.ICUnit.Millimeters)
                Call CreateAngle(objShapePart, objStandard, dblLength, dblFlangWidth, dblWidth, dblHeight, dblFlangTK)
        End Select

        ' The part is updated and its size box reset before SetBeamData links the length slot to
        ' the size-box height, so that link reads the final geometry.
        objShapePart.Update()
        objShapePart.ResetSizeBox()
        Call SetBeamData(objShapePart)
		
        ' Ties the shape to this class through ClassID, which matches the class Guid attribute.
        SetBehavior(objShapePart, ClassID)

        Return objBeam
    End Function

    ''' <summary>
    ''' Removes objBeam from its parent's shape history. objBeam must already be set, whether by
    ''' Create, GetBeamData or the ICBeam setter.
    ''' </summary>
    Public Sub Delete()
        System.Diagnostics.Debug.Print("Beam.Delete")

        Dim objSceneUtil As ICAOCommon.SceneUtils = New ICAOCommon.SceneUtils
        Dim objShapeParent As Object = objSceneUtil.GetShapeParent(objBeam)
        Dim objShapeHist As Object = objSceneUtil.GetShapeHistory(objShapeParent)
        objShapeHist.Shapes.Remove(objBeam)

    End Sub

    Public Sub GetBeamData(ByVal objShape As Object)
        System.Diagnostics.Debug.Print("Beam.GetBeamData()")

        Dim objUnitUtil As ICAOCommon.UnitUtils = New ICAOCommon.UnitUtils

        ' A shape without a variables component leaves every field unchanged, including objBeam.
        If objShape.Components(EyeShapeComponentTypes.SHAPECOMP_VARIABLES).Count <> 0 Then
            Dim objShapeVariable As Object

            objBeam = objShape
            objShapeVariable = objShape.Components(EyeShapeComponentTypes.SHAPECOMP_VARIABLES).Item(1)
            ' Slot 0 is a layout marker. SetBeamData always writes 2, so shapes saved by this
            ' class take the second branch.
            Dim L As Integer = objShapeVariable.Variable(1, 0S).Value
            If L < 2 Then
                ' With a marker below 2, the stored length is treated as feet and converted to
                ' inches.
                dblLength = objUnitUtil.ConvertUnits(objPage, objShapeVariable.Variable(1, 3S).Value, _
                  ICAOCommon.UnitUtils.ICUnit.Feet, ICAOCommon.UnitUtils.ICUnit.Inches)
            ElseIf L >= 2 Then
                ' With marker 2 or more, the stored length is treated as metres, converted to
                ' inches and multiplied by 25.4 to give millimetres. For example, an inch result
                ' of 78.74 gives about 2000.
                dblLength = objUnitUtil.ConvertUnits(objPage, objShapeVariable.Variable(1, 3S).Value, _
                  ICAOCommon.UnitUtils.ICUnit.Meters, ICAOCommon.UnitUtils.ICUnit.Inches) * 25.4
            Else
                Debug.Assert(False)
            End If
            ' Slots 1 to 11 are read back in the same layout SetBeamData writes. Slot 10 is in row
            ' 2 and holds the name string.
            intBeamType = objShapeVariable.Variable(1, 1S).Value
            intShapeType = objShapeVariable.Variable(1, 2S).Value
            dblDesignation(1) = objShapeVariable.Variable(1, 4S).Value
            dblDesignation(2) = objShapeVariable.Variable(1, 5S).Value
            dblDesignation(3) = objShapeVariable.Variable(1, 6S).Value
            dblDesignation(4) = objShapeVariable.Variable(1, 7S).Value
            dblDesignation(5) = objShapeVariable.Variable(1, 8S).Value
            dblDesignation(6) = objShapeVariable.Variable(1, 9S).Value
            sBeamName = objShapeVariable.Variable(2, 10S).Value
            beamDesigType = objShapeVariable.Variable(1, 11S).Value

            ' Component 4 holds the placement, with variables 1 to 7 in the order X, Y, Z, the
            ' three rotations, then the angle.
            Dim objComponent As Object = objBeam.Components(4).Item(1)

            PosX = objComponent.Variable(1).Value
            PosY = objComponent.Variable(2).Value
            PosZ = objComponent.Variable(3).Value
            RotX = objComponent.Variable(4).Value
            RotY = objComponent.Variable(5).Value
            RotZ = objComponent.Variable(6).Value
            RotAngle = objComponent.Variable(7).Value
        End If
        objUnitUtil = Nothing
    End Sub
	
	''' <summary>
	''' Writes the beam state into the shape's first variables component, adding one if the shape
	''' has none, so GetBeamData can rebuild the state on a later double-click.
	''' </summary>
	Private Sub SetBeamData(ByVal objShape As Object)
        System.Diagnostics.Debug.Print("Beam.SetBeamData()")

        Dim objShapeVariable As Object
        Dim objUnitUtil As ICAOCommon.UnitUtils = New ICAOCommon.UnitUtils

        If objShape.Components(EyeShapeComponentTypes.SHAPECOMP_VARIABLES).Count = 0 Then
            objShapeVariable = objShape.Components(EyeShapeComponentTypes.SHAPECOMP_VARIABLES).Add
        Else
            objShapeVariable = objShape.Components(EyeShapeComponentTypes.SHAPECOMP_VARIABLES).Item(1)
        End If

        ' Marker 2 tells GetBeamData to read slot 3 as metres.
        objShapeVariable.Variable(1, 0S).Value = 2S
        objShapeVariable.Variable(1, 1S).Value = Int(intBeamType)
        objShapeVariable.Variable(1, 2S).Value = intShapeType
        ' Slot 3 is an expression, not a value, so the stored length follows the shape's size-box
        ' height.
        objShapeVariable.Variable(1, 3S).Expression = "Shape1\Sizebox\Height"
        objShapeVariable.Variable(1, 4S).Value = dblDesignation(1)
        objShapeVariable.Variable(1, 5S).Value = dblDesignation(2)
        objShapeVariable.Variable(1, 6S).Value = dblDesignation(3)
        objShapeVariable.Variable(1, 7S).Value = dblDesignation(4)
        objShapeVariable.Variable(1, 8S).Value = dblDesignation(5)
        objShapeVariable.Variable(1, 9S).Value = dblDesignation(6)
        ' The saved name comes from m_CurSteelbarName, not sBeamName, and DblClick later matches
        ' it against List1.
        objShapeVariable.Variable(2, 10S).Value = m_CurSteelbarName
        objShapeVariable.Variable(1, 11S).Value = beamDesigType
        objUnitUtil = Nothing
    End Sub
	
	''' <summary>
	''' Builds the designation text for Create. S shapes, channels and angles get "#" after the
	''' input and then their type suffix resource. WmShape, HpShape and SquareTee get the input
	''' followed by their suffix. Any other beam type returns an empty string. The input goes
	''' through tempStr, so the ByRef argument itself is not changed.
	''' </summary>
	Public Function SetChTypeName(ByRef sType As String) As String
		
		Dim sName As String
        sName = String.Empty
		
		Dim tempStr As String
		
		tempStr = sType
		
		
        Select Case intBeamType
            Case ICAOStandard.BeamStandards.BeamTypes.WmShape, ICAOStandard.BeamStandards.BeamTypes.HpShape
                sName = My.Resources.IDS_TN_STHTYPE
                sName = tempStr & sName
            Case ICAOStandard.BeamStandards.BeamTypes.SShape
                tempStr = tempStr & "#"
                sName = My.Resources.IDS_TN_STYPE
                sName = tempStr & sName
            Case ICAOStandard.BeamStandards.BeamTypes.Channel
                tempStr = tempStr & "#"
                sName = My.Resources.IDS_TN_CTYPE
                sName = tempStr & sName
            Case ICAOStandard.BeamStandards.BeamTypes.SquareTee
                sName = My.Resources.IDS_TN_STHTYPE
                sName = tempStr & sName
            Case ICAOStandard.BeamStandards.BeamTypes.Angle
                tempStr = tempStr & "#"
                sName = My.Resources.IDS_TN_ATYPE
                sName = tempStr & sName
        End Select
		
		SetChTypeName = sName
	End Function
	
	
	''' <summary>
	''' Clears the shared page, parent and edited-shape references at the end of each dialog path,
	''' then forces a garbage collection so the released objects are reclaimed before the call
	''' returns.
	''' </summary>
	Private Sub CleanupObjects()
		objPage = Nothing
        objDropParent = Nothing
        OldBeam = Nothing
		GC.Collect()
	End Sub
End Class
