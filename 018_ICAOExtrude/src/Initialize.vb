Option Explicit On

Imports ICAOCommon

Module Initialize

    Structure typInitData
        Dim objDefinitionShape As Object ' Pass eye shape in here if doing an edit
        Dim objAppInstance As Object
        Dim objPage As Object
        Dim lngAngleUnits As Integer
        Dim lngLengthUnits As Integer
        Dim lngInitializeType As Integer
    End Structure

    Public tInitializeData As typInitData
    Public bInitializing As Boolean

    Public Const INITIALIZE_NEW_EXTRUDE As Short = 1
    Public Const INITIALIZE_EDIT_EXTRUDE As Short = 2


    Public objEditForm As frmEdit
    Public objUIform As UIForm

    Sub OnDrop(ByVal objShape As Object)

        '***********************************************************************
        '
        ' FUNCTION:     OnDrop
        '
        ' DESCRIPTION:  Initialize the extrude dialog based on the shape that
        '                is passed in. Either create a new extrude or edit the
        '                passed in shape.
        '
        ' PARAMETERS:   objShape    -   shape to be initialized
        '
        ' RETURNS:      void
        '
        ' NOTES:
        '
        '***********************************************************************

        Try

            Dim lngShapeCount As Integer
            Dim lngIndex As Integer
            Dim bEditing As Boolean

            ' ************* Create the UI form here*******************************
            objUIform = New UIForm
            '********************************************************************
            ' Initialize the necessary objects
            tInitializeData.objDefinitionShape = objShape
            tInitializeData.objAppInstance = objShape.Application
            tInitializeData.objPage = objShape.Application.ActivePage

            ' Preview state is reset on every drop, so nothing carries over from an earlier
            ' dialog.
            cPreviewExtrude = New ICExtrude
            cExtrudeShapePosition = New ICPosition
            tExtrudeFormData.lngDefinitionShape = 0
            bPreviewCreated = False
            cSceneShapes = New ICTreeView
            cSceneShapes.Scene = tInitializeData.objPage

            ' Get all the 2D shapes in the drawing
            lngShapeCount = cSceneShapes.NumberOfShapes(9)

            bEditing = False
            ' A shape that is not a 2D profile (type 9) and has a name is an existing extrude
            ' being edited. An empty name means a new extrude. A named type 9 shape is a dropped
            ' profile and goes to the ElseIf branch.
            If objShape.Type <> CType(9, DordaTra.EyeShapeTypes) And Len(objShape.Name) <> 0 Then bEditing = True

            If Len(objShape.Name) = 0 Or bEditing Then

                ' Creating a new extrude or editing an extrude
                ' If editing an extrude add the associated 2D shape to the selection list

                ' Create an array of 2D shapes that can be selected
                ' Add a 2D shape to the form combo box list.
                If lngShapeCount >= 1 Then
                    ' The upper bound is lngShapeCount, so slot 0 stays unused and indices run 1
                    ' to lngShapeCount, matching the 1-based Shape(index, 9) lookup.
                    ReDim obj2DShapes(lngShapeCount)

                    For lngIndex = 1 To lngShapeCount
                        obj2DShapes(lngIndex) = cSceneShapes.Shape(lngIndex, 9)
                        objUIform.cboDefinitionShapes.Items.Add(obj2DShapes(lngIndex).Name)
                    Next
                Else
                    MessageBox.Show(My.Resources.IDS_MB_ERROR_NOPROFILES, My.Resources.IDS_MB_ERROR_NO_PARTS_EXIST_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ' With no profiles in the scene the dialog is never shown.
                    Exit Sub
                End If
            ElseIf objShape.Type = CType(9, DordaTra.EyeShapeTypes) Then

                ' Editing an extrude and we were called by dropping a 2D profile
                ' Add the current 2D shape to the form list box
                lngShapeCount = 1
                ' Slot 0 is unused here as well, so the dropped profile sits at index 1, as in the
                ' scene list.
                ReDim obj2DShapes(1)

                obj2DShapes(1) = objShape
                objUIform.cboDefinitionShapes.Items.Add(objShape.Name)
            End If

            If lngShapeCount > 0 Then


                ' Set the currently selected 2D shape
                SetDefinitionShape(1, False)

            End If

            ' Initialize controls on the form
            InitializeFormData()
            cSceneShapes.RefreshSetting = 0
            ' ShowDialog is modal, so OnDrop does not return until the form closes.
            objUIform.ShowDialog()

        Catch ex As Exception
            MessageBox.Show(ex.Message, String.Empty, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Sub InitializeFormData()

        Dim objUtils As ICAOCommon.UnitUtils

        objUtils = New ICAOCommon.UnitUtils

        ' This flag stays set while the defaults and radio buttons are applied below. It is
        ' cleared just before UpdatePreview, so the preview is built once, after every default is
        ' in place.
        bInitializing = True


        ' Setup the expression controls
        objUIform.InitializeExpressionServer()

        'Extrude throughout forms are always in page defined length for the selected system of units
        ' Get the units defined for the current page
        tInitializeData.lngAngleUnits = objUtils.GetPageAngleUnits(tInitializeData.objPage)
        ' Units must be read before SetFormUnits and SetFieldValue, because the default height of
        ' 5.0 is entered in page length units.
        tInitializeData.lngLengthUnits = objUtils.GetPageLengthUnits(tInitializeData.objPage)

        'Set the page length units.
        Interface_Renamed.SetFormUnits(tInitializeData.lngAngleUnits, tInitializeData.lngLengthUnits)

        ' Set default values
        With tExtrudeFormData
            .dblTaperAngle = 0.0#
            .dblHeight = 5.0#
            .dblWallThickness = 0.0#
            .bMidplane = False
        End With

        ' Update controls on the form
        objUIform.SetFieldValue(FIELD_HEIGHT, tExtrudeFormData.dblHeight)
        objUIform.SetFieldValue(FIELD_ANGLE, tExtrudeFormData.dblTaperAngle)
        objUIform.SetFieldValue(FIELD_THICKNESS, tExtrudeFormData.dblWallThickness)

        ' Radio button default for taper (Single extrude)
        Call CheckTaper(False, False)

        ' wall thickness default number - 0 (Single extrude)
        Call CheckThinWall(False, False)

        ' Extrude type default (Single extrude)
        Call SetExtrudeType(EXTRUDE_TYPE_BLIND, False)
        Call SetExtrudeCreation(EXTRUDE_CREATION_NEWPART)

        bInitializing = False

        UpdatePreview(ITEM_DEFINITION, True)

        objUIform.SetServerStatus(True)

        objUtils = Nothing

    End Sub

    Sub OnFormLoad()
    End Sub

End Module
