' Builds a custom emboss forming shape on the active page of a host application and registers it
' as an entry in the "SM_New" catalog. CreateCustomEmboss drives the work: it gets the page's top
' shape through GetTopShape and wraps that shape in a forming shape made of two rectangular
' extrusions. It then attaches an add-on component, sets the form's table ID and adds the result
' to the catalog, each through a private helper. Each helper shows a message box when the object
' it needs is missing, then returns Nothing or exits. The table ID constants are the numbers that
' can be passed to InitializeFormTableID.
Option Explicit On
Imports DordaTra

''' <summary>
''' AutoDual exposes a dual COM interface, so late-bound clients can create this class through its
''' ProgId.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual), _
System.Runtime.InteropServices.Guid("25B2EB02-31AB-4C91-A58B-8651AB800BEB"), _
System.Runtime.InteropServices.ProgId("ZendaRix.CCreator")> _
Public Class CCreator
    '##ModelId=5084A4FC00FA
    Private Function GetTopShape(ByVal oApp As Object, ByVal bCreate As Boolean) As Object

        ' Without a host application no page can be reached, so the caller receives Nothing and
        ' must stop.
        If oApp Is Nothing Then
            MsgBox("GetTopShape: App is not initialized!")
            Return Nothing
        End If

        Dim oPage As Object = oApp.ActivePage
        If oPage Is Nothing Then
            ' A page is added only when bCreate is True; with bCreate False, a missing page ends
            ' in the message and Nothing.
            If bCreate Then
                oPage = oApp.Pages.Add
            End If
            If oPage Is Nothing Then
                MsgBox("GetTopShape: No active page-- can't create one!")
                Return Nothing
            End If
        End If
        ' Units are set before any geometry is built, so the literal sizes in CreateCustomEmboss
        ' (1 by 1.5 by 0.125) are read as inches.
        oPage.UnitsEx(EyeUnitTypes.eyUnitLength) = EyeUnits.eyInches
        oPage.UnitsEx(EyeUnitTypes.eyUnitAngle) = EyeUnits.eyDegrees

        ' A missing top shape is reported, but Nothing is still returned, so callers must check
        ' the result.
        Dim oShape As Object = oPage.Shape
        If oShape Is Nothing Then
            MsgBox("GetTopShape: Can't get top shape!")
        End If
        Return oShape
    End Function
    '##ModelId=5084A4FC00FF
    Private Function AddAddonComponent(ByVal oShape As Object, ByVal clsid As String) As Object

        Dim oComp As Object = Nothing

        ' Only an empty collection gets a new component; otherwise the first existing one is
        ' reused, and its class id is overwritten below either way.
        If oShape.Components(EyeShapeComponentTypes.eyAddOnComponent).Count = 0 Then
            oComp = oShape.Components(EyeShapeComponentTypes.eyAddOnComponent).Add
        Else
            oComp = oShape.Components(EyeShapeComponentTypes.eyAddOnComponent).Item(1)
        End If
        If oComp Is Nothing Then
            MsgBox("AddAddonComponent: Cant create addon component!")
            Return Nothing
        End If

        oComp.Variable(EyeAddOnComponentVariables.eyAddOnClassId).Value = clsid
        Return oComp

    End Function

	'##ModelId=515CD0AE030C
	Private Sub InitializeFormTableID(ByVal oShape As Object, ByVal TableID As Long)
		' Only the first form component of the shape is configured.
		Dim oForm As Object = oShape.Components(EyeShapeComponentTypes.eySMFormComponent).Item(1)
		If oForm Is Nothing Then
			MsgBox("InitializeFormTableID: Cant get SMForm component!")
			Return
		End If

		'Set the pre-defined table used
		oForm.TableUsed = True
		oForm.TableID = TableID
        ' From here on, a runtime error jumps to TableIDError, which shows the TableID and leaves
        ' the sub.
        On Error GoTo TableIDError

		'Set the pre-defined row of the table within the pre-defined table
		oForm.RowIndex = 0
		' Exit Sub keeps the success path from falling into the error handler.
		Exit Sub

TableIDError:
		MsgBox("Failed to set table id- you may have an old version of the tooltable.txt file missing required table id:" & TableID)
		Exit Sub

	End Sub
	'##ModelId=515CD0AE0300
	Private Function GetSMCatalogEntries(ByVal oApp As Object) As Object
		Dim oCatalog As Object = Nothing
		' The catalog is found by name, so repeated calls reuse the same catalog.
		oCatalog = oApp.Catalogs.Item("SM_New")
		If oCatalog Is Nothing Then
			' A catalog created here is given the name "SM_New" so later calls find it.
			oCatalog = oApp.Catalogs.Add
			If oCatalog Is Nothing Then
				MsgBox("GetSMCatalogEntries: Cant get/create catalog!")
				Return Nothing
			End If
			oCatalog.Name = "SM_New"
		End If

		' Returns the Entries collection itself, so callers add to it directly, as
		' CreateCustomEmboss does with Add(oClass).
		Return oCatalog.Entries
	End Function
#Region "CustomEmboss"

    Public Sub CreateCustomEmboss(ByVal oApp As Object)

        Dim oShape As Object = GetTopShape(oApp, True)
        If oShape Is Nothing Then
            Return
        End If
        ' Used as the downward offset of the Interior shape, which sits at z = -0.05; this is the
        ' same value as SHEET_THICKNESS.
        Const fTHICKNESS = 0.05
        Dim oFormingShape As New ICAOCommon.ICSMFormingShape

        oFormingShape.UserName = "Custom Emboss"

        Dim oClass As Object
        ' oClass is the object that later receives the add-on component, the table ID and the
        ' catalog entry.
        oClass = oFormingShape.Create(oShape)

        Dim dWidth As Double = 1
        Dim dLength As Double = 1.5
        Dim dDepth As Double = 0.125
        oFormingShape.InitializeSizebox(dWidth, dLength, dDepth)
        ' The anchor sits at the centre of the sizebox: (0.5, 0.75, 0) for a 1 by 1.5 by 0.125
        ' box.
        oFormingShape.InitializeAnchor(dWidth / 2, dLength / 2, 0)

        ' The array bounds 0 to 2 allow indices 1 and 2, the same indices passed to the
        ' InitializeFormingShape calls; slot 0 is not used.
        Dim oFShape(2)
        Dim oEntry As Object

        oFShape(1) = oFormingShape.GetFormingShape(oFormingShape.AddFormingShape(5))
        oFShape(1).Name = "Exterior"
        oFormingShape.InitializeFormingShapePosition(1, dWidth / 2, dLength / 2, 0)
        oFormingShape.InitializeFormingShapeSizebox(1, dWidth, dLength, dDepth)
        oFormingShape.InitializeFormingShapeAnchor(1, 0, 0, 0)
        oFShape(2) = oFormingShape.GetFormingShape(oFormingShape.AddFormingShape(5))
        oFShape(2).Name = "Interior"
        ' Interior has the same size and XY position (0.5, 0.75) as Exterior but is lowered by
        ' fTHICKNESS.
        oFormingShape.InitializeFormingShapePosition(2, dWidth / 2, dLength / 2, -1 * fTHICKNESS)
        oFormingShape.InitializeFormingShapeSizebox(2, dWidth, dLength, dDepth)
        oFormingShape.InitializeFormingShapeAnchor(2, 0, 0, 0)
        oFormingShape.FormingShapeOperation(2) = 1
        For i As Long = 1 To 2
            ' Each profile is a rectangle centred on its origin, from (-0.5, -0.75) to (0.5,
            ' 0.75); the fifth point returns to the start to close the loop.
            With oFShape(i).Components(EyeShapeComponentTypes.eyQuikProfileComponent).Item(1).Profile.Components(EyeShapeComponentTypes.eyLineComponent).Add
                .SetStartPoint(-dWidth / 2, -dLength / 2)
                .AddLineTo(dWidth / 2, -dLength / 2)
                .AddLineTo(dWidth / 2, dLength / 2)
                .AddLineTo(-dWidth / 2, dLength / 2)
                .AddLineTo(-dWidth / 2, -dLength / 2)

            End With
        Next

        ' Both profiles are given the same depth of 0.125.
        SetExtrudeDistance(oFShape(1), dDepth)
        SetExtrudeDistance(oFShape(2), dDepth)
        ' Finish comes after both forming shapes are fully set up and before oClass is decorated
        ' and catalogued.
        oFormingShape.Finish()

        AddAddonComponent(oClass, "{25B2EB01-31AB-4C91-A58B-8651AB800BEB}")
        ' Uses table ID 1043.
        InitializeFormTableID(oClass, TABLE_ID_FORM_CUSTOM_EMBOSS)
        oEntry = GetSMCatalogEntries(oApp).Add(oClass)
        oEntry.Label = "Custom Emboss"
        ' The second argument 0 is passed through to LoadIcon unchanged.
        oEntry.LoadIcon("V:\addons\ZendaRix\pics\CustomEmboss.ico", 0)

        oShape = Nothing
        oFormingShape = Nothing
        oClass = Nothing
        Array.Clear(oFShape, 0, oFShape.Length)
        oEntry = Nothing
        ' Clearing the references and then forcing a collection lets the runtime reclaim the COM
        ' wrappers held by these locals now, rather than at a later collection.
        GC.Collect()

    End Sub
#End Region

    Public Const SHEET_THICKNESS As Double = 0.05

#Region "Table IDs"
    ''' <summary>
    ''' The IDs run from 1001 to 1043 with gaps at 1002–1004, 1030 and 1032.
    ''' </summary>
    Public Const TABLE_ID_TRAPEZOID As Integer = 1001
    Public Const TABLE_ID_SQ_ROUNDED As Integer = 1005
    Public Const TABLE_ID_KEYWAY_OUT As Integer = 1006
    Public Const TABLE_ID_KEYWAY_IN As Integer = 1007
    Public Const TABLE_ID_ROUND As Integer = 1008
    Public Const TABLE_ID_RECT_ROUNDED As Integer = 1009
    Public Const TABLE_ID_CLOVERLEAF As Integer = 1010
    Public Const TABLE_ID_SQUARE As Integer = 1011
    Public Const TABLE_ID_RECTANGLE As Integer = 1012
    Public Const TABLE_ID_OBROUND As Integer = 1013
    Public Const TABLE_ID_SINGLE_D As Integer = 1014
    Public Const TABLE_ID_DOUBLE_D As Integer = 1015

    Public Const TABLE_ID_CONNECTOR As Integer = 1016
    Public Const TABLE_ID_HEXAGON As Integer = 1017
    Public Const TABLE_ID_RADIUS As Integer = 1018
    Public Const TABLE_ID_CLUSTER_ROUND As Integer = 1019
    Public Const TABLE_ID_CLUSTER_RECTANGLE As Integer = 1020
    Public Const TABLE_ID_CLUSTER_OBLONG As Integer = 1021
    Public Const TABLE_ID_FORM_LANCE As Integer = 1022
    Public Const TABLE_ID_FORM_LOUVER As Integer = 1023
    Public Const TABLE_ID_FORM_DOUBLE_LANCE As Integer = 1024
    Public Const TABLE_ID_FORM_ROUNDED_LOUVER As Integer = 1025
    Public Const TABLE_ID_FORM_CARDGUIDE As Integer = 1026
    Public Const TABLE_ID_FORM_DIMPLE As Integer = 1027
    Public Const TABLE_ID_FORM_DIMPLE_HOLE As Integer = 1028
    Public Const TABLE_ID_FORM_RECTANGULAR_EMBOSS As Integer = 1029
    Public Const TABLE_ID_FORM_EXTRUDED_FLANGE As Integer = 1031
    Public Const TABLE_ID_FORM_COUNTERSINK As Integer = 1033
    Public Const TABLE_ID_FORM_COUNTERBORE As Integer = 1034
    Public Const TABLE_ID_FORM_SEMI_PIERCE_PROTRUSION As Integer = 1035
    Public Const TABLE_ID_FORM_SEMI_PIERCE_RECTANGLE As Integer = 1036
    Public Const TABLE_ID_FORM_ROUND_POP_OUT As Integer = 1037
    Public Const TABLE_ID_FORM_BEAD As Integer = 1038
    Public Const TABLE_ID_FORM_POP_UP_LANCE As Integer = 1039
    Public Const TABLE_ID_FORM_PART_BRIDGE_LANCE As Integer = 1040
    Public Const TABLE_ID_FORM_EXTRUDED_FLANGE_2 As Integer = 1041
    Public Const TABLE_ID_FORM_ROUND_DIMPLE As Integer = 1042
    Public Const TABLE_ID_FORM_CUSTOM_EMBOSS As Integer = 1043

#End Region



End Class
