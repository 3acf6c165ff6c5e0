''' <summary>
''' The rib tool's start: what the catalog item's drop hands over, the dialog's first values, and
''' the face probe that the modeling runs from a transform.
''' </summary>
Module Initialize

    ''' <summary>
    ''' Where the rib goes: the shape it is added to, and the drop's place in that shape's frame, as
    ''' a position (for the rib shape) and as a transform (for the face probes).
    ''' </summary>
    Public Structure tPosition
        Dim Parent As Object
        Dim Position As ICAOCommon.ICPosition
        Dim Transform As ICAOCommon.ICTransform
    End Structure

    ' User IDs of the form's expression fields, in the order the server evaluates them
    ' (EFieldEvalOrder), as UIHelper reads them back.
    Public Const RIB_THICKNESS_ID As Short = FIELD_THICKNESS
    Public Const RIB_HEIGHT_ID As Short = FIELD_HEIGHT
    Public Const TAPER_ANGLE_ID As Short = FIELD_ANGLE

    ' First values of the dialog, in page units
    Public Const DEFAULT_THICKNESS As Double = 2
    Public Const DEFAULT_HEIGHT As Double = 10

    Public objApplication As Object
    Public objPage As Object
    Public objUIForm As UIForm

    Public tRibPosition As tPosition
    Public cTransformedPosition As ICAOCommon.ICPosition
    Public cUnitUtils As ICAOCommon.UnitUtils

    ''' <summary>
    ''' The catalog item lands on the part the rib is for, its Z axis out of the face. Its place
    ''' there is where the rib starts; the item itself is removed and the dialog opens.
    ''' </summary>
    Public Sub OnDrop(ByRef objShape As Object)

        Dim cShape As New ICAOCommon.ICShape

        objApplication = objShape.Application
        objPage = objApplication.ActivePage
        cUnitUtils = New ICAOCommon.UnitUtils

        cShape.Shape = objShape
        tRibPosition.Parent = cShape.Parent
        cTransformedPosition = cShape.Position
        tRibPosition.Position = cTransformedPosition

        ' The same place as a transform; its angle is in degrees
        tRibPosition.Transform = New ICAOCommon.ICTransform
        With cTransformedPosition
            tRibPosition.Transform.SetPosition(.PosX, .PosY, .PosZ)
            tRibPosition.Transform.SetRotation(.RotX, .RotY, .RotZ, cUnitUtils.ConvertUnits(objPage, .RotAngle, ICAOCommon.UnitUtils.ICUnit.UNIT_PAGEANGLEUNITS, ICAOCommon.UnitUtils.ICUnit.UNIT_DEGREES))
        End With

        objShape.Delete()

        ' The form's Load calls OnFormLoad; OK or Cancel closes it
        objUIForm = New UIForm
        objUIForm.ShowDialog()

    End Sub

    ''' <summary>
    ''' Sets up the fields and their first values, then draws the preview and the direction arrow.
    ''' </summary>
    Public Sub OnFormLoad()

        objUIForm.InitializeExpressionServer()

        ' tRib holds the values before the fields show them, so each redraw that a field's change
        ' makes has a whole rib to draw
        tRib.dblThickness = DEFAULT_THICKNESS
        tRib.dblHeight = DEFAULT_HEIGHT
        tRib.dblTaperAngle = 0
        objUIForm.SetFieldValue(RIB_THICKNESS_ID, tRib.dblThickness)
        objUIForm.SetFieldValue(RIB_HEIGHT_ID, tRib.dblHeight)
        objUIForm.SetFieldValue(TAPER_ANGLE_ID, tRib.dblTaperAngle)

        ' No taper until the box is checked
        objUIForm.lblTaperAngle.Enabled = False
        objUIForm.txtTaperAngle.Enabled = False
        objUIForm.AddFieldFlag(TAPER_ANGLE_ID, FendaLor.ExpressionServer.EFieldFlags.FF_Disabled)

        objUIForm.optLength.Checked = True
        objUIForm.SetServerStatus(True)

        AttemptHotDraw()

    End Sub

    ''' <summary>
    ''' Casts a ray from the transform's origin along its local Z axis (page units, in objParent's
    ''' frame) and collects the faces of objParent it meets, 1-based, with their distances; with
    ''' bFirstHit only the nearest. False when the ray meets none.
    ''' </summary>
    Public Function GetFacesFromTransform(ByRef cTransform As ICAOCommon.ICTransform, ByRef objParent As Object, ByRef objFaces() As Object, ByRef dblDistances() As Double, ByVal bFirstHit As Boolean) As Boolean

        Dim dblX, dblY, dblZ As Double
        Dim dblDirX, dblDirY, dblDirZ As Double
        Dim objHits As Object
        Dim lngIndex As Integer

        cTransform.GetPosition(dblX, dblY, dblZ)
        cTransform.AxisVector(3).GetPosition(dblDirX, dblDirY, dblDirZ)

        ' The host measures in centimetres
        With cUnitUtils
            objHits = objParent.GetFacesAlongRay(.ConvertUnits(objPage, dblX, ICAOCommon.UnitUtils.ICUnit.UNIT_PAGEUNITS, ICAOCommon.UnitUtils.ICUnit.UNIT_CENTIMETERS), _
                                        .ConvertUnits(objPage, dblY, ICAOCommon.UnitUtils.ICUnit.UNIT_PAGEUNITS, ICAOCommon.UnitUtils.ICUnit.UNIT_CENTIMETERS), _
                                        .ConvertUnits(objPage, dblZ, ICAOCommon.UnitUtils.ICUnit.UNIT_PAGEUNITS, ICAOCommon.UnitUtils.ICUnit.UNIT_CENTIMETERS), _
                                        dblDirX, dblDirY, dblDirZ, bFirstHit)
        End With

        If objHits.Count = 0 Then
            Return False
        End If

        ReDim objFaces(objHits.Count)
        ReDim dblDistances(objHits.Count)

        For lngIndex = 1 To objHits.Count
            objFaces(lngIndex) = objHits.Item(lngIndex).Face
            dblDistances(lngIndex) = cUnitUtils.ConvertUnits(objPage, objHits.Item(lngIndex).Distance, ICAOCommon.UnitUtils.ICUnit.UNIT_CENTIMETERS, ICAOCommon.UnitUtils.ICUnit.UNIT_PAGEUNITS)
        Next

        Return True

    End Function

End Module
