Option Strict Off
Option Explicit On
Imports DordaTra
<Runtime.InteropServices.Guid("8B22DE9D-099D-3D02-8B88-8211D510D4A0"), _
 Runtime.InteropServices.ProgId("ICAOCommon.DialogUtils")> _
Public Class DialogUtils

#Region "Enums"
    ''' <summary>
    ''' These values must stay numerically equal to ICTools. QueryTool passes an ICTools value where
    ''' an ICToolDialogs value is expected.
    ''' </summary>
    Public Enum ICToolDialogs
        DLG_ASSEMBLY = 1
        DLG_ASSEMBLYTREE = 2
        DLG_CUSTOM_HOLE = 3
        DLG_PATTERN = 4
        DLG_FASTENERS = 5
        DLG_SPURGEAR = 6
        DLG_HELIX = 7
        DLG_EXTRUDE = 8
        DLG_RIB = 9
        DLG_HOT_FORMED_STEEL = 10
        DLG_COLD_FORMED_STEEL = 11
        DLG_BEARINGS = 12
        ' The names the tools use for their dialogs. A tool's own dialog keeps the tool's value;
        ' each further dialog of a tool keeps a start position of its own.
        ICAOExplode = DLG_ASSEMBLY
        ictdGeneric = DLG_ASSEMBLYTREE
        ICDiaCustomHole = DLG_CUSTOM_HOLE
        DIALOG_SIDE_PANEL = DLG_PATTERN
        icFastenerDlg = DLG_FASTENERS
        GEARTYPESDIALOG = DLG_SPURGEAR
        eTFHelixVctrP = DLG_HELIX
        DialogConstant = DLG_HELIX
        IC_TOOL_EXTRUDE_DIALOG = DLG_EXTRUDE
        ICExtrudeBehavior = DLG_EXTRUDE
        ictHatchDialog = DLG_RIB
        eUIFormDlg = DLG_HOT_FORMED_STEEL
        ICToolColdFormedSteel = DLG_COLD_FORMED_STEEL
        ICCFSDLG = DLG_COLD_FORMED_STEEL
        EIC_BEARING = DLG_BEARINGS
        EDIT_DIALOG = 13
        SteelBeamDlg = 14
        IC_GENERAL_BEAM_STEEL2_DLG = 15
        ICCFSShapeDialog = 16
        IEDIT_BEAM_CFS_DLG = 17
        ' GetCLSID opens the scene analysis for this value.
        ictdFineGrid = 123
    End Enum

    Public Enum ICTools
        ICTOOL_NULL = 0
        ICTOOL_ASSEMBLY = 1
        ICTOOL_ASSEMBLYTREE = 2
        ICTOOL_CUSTOM_HOLE = 3
        ICTOOL_PATTERN = 4
        ICTOOL_FASTENERS = 5
        ICTOOL_SPURGEAR = 6
        ICTOOL_HELIX = 7
        ICTOOL_EXTRUDE = 8
        ICTOOL_RIB = 9
        ICTOOL_HOT_FORMED_STEEL = 10
        ICTOOL_COLD_FORMED_STEEL = 11
        ICTOOL_BEARINGS = 12
    End Enum

    ''' <summary>
    ''' The extrude tool's choices of what a new extrude makes: a new part, or material added to or
    ''' removed from a part.
    ''' </summary>
    Public Enum ExtrudeCreationCustomization
        PART_NEW = 1
        PART_ADD = 2
        PART_REMOVE = 3
    End Enum

#End Region

    ''' <summary>
    ''' Matches the highest ICTools value. The QueryTool loop depends on tools being numbered 1
    ''' through 12 with no gaps.
    ''' </summary>
    Private Const IC_NUM_TOOLS As Short = 12

    Private objScene As Object

    ' Gets the start position for a dialog.
    Public Sub GetStartPosition(ByRef intDialog As ICToolDialogs, ByRef lngXPos As Integer, ByRef lngYPos As Integer)
        Dialog.pubGetStartPosition(intDialog, lngXPos, lngYPos)
    End Sub

    ' Sets the start position for a dialog.
    Public Sub SetStartPosition(ByRef intDialog As ICToolDialogs, ByRef lngXPos As Integer, ByRef lngYPos As Integer)
        Dialog.pubSetStartPosition(intDialog, lngXPos, lngYPos)
    End Sub

    ' Sets the current page into which to insert tools.
    Public WriteOnly Property Page() As Object
        Set(ByVal Value As Object)
            objScene = Value
        End Set
    End Property

    ' Gets a CLSID corresponding with a tool dialog.
    Public Function GetCLSID(ByRef intDialog As ICToolDialogs, ByRef lngError As Integer) As String
        If ((intDialog = 123) And (lngError = 321)) Then
            Call Scene.StartSceneAnalysis(objScene)
            Return String.Empty
        Else
            Return Dialog.pubGetCLSID(intDialog, lngError)
        End If
    End Function

    ' Gets a CLSID corresponding with a tool class.
    Public Function GetCLSIDOfClass(ByVal Class_Renamed As String, ByRef lngError As Integer) As String
        Return Dialog.pubGetCLSIDOfClass(Class_Renamed, lngError)
    End Function

    ' Returns the tool that would be opened by a given shape template.
    Public Function QueryTool(ByRef objShape As Object) As ICTools
        Dim strClass As String
        Dim strCLSID As String
        Dim blnTemplateFound As Boolean
        Dim eTool As ICTools

        If (objShape.Components(EyeShapeComponentTypes.eyeShapeComponentAddonComponent).Count > 0) Then
            strClass = objShape.Components(EyeShapeComponentTypes.eyeShapeComponentAddonComponent) _
                               .Item(1).Variable(EyeAddOnComponentVariables.eyeAddOnComponentVariableClass).Value
            ' Search tool CLSIDs to find which tool has same "Class" as template.
            blnTemplateFound = False
            For eTool = ICTools.ICTOOL_ASSEMBLY To ICTools.ICTOOL_BEARINGS

                ' Reset on every pass because GetCLSID writes the error back through ByRef. A
                ' nonzero value skips that tool.
                Dim int_err As Integer = 0

                strCLSID = GetCLSID(eTool, int_err)
                ' The class is compared case-insensitively with the CLSID text.
                If (int_err = 0 AndAlso (LCase(strClass) = LCase(strCLSID))) Then
                    blnTemplateFound = True
                    Exit For
                End If
            Next
            If (blnTemplateFound) Then
                Return eTool
            End If
        End If
        Return ICTools.ICTOOL_NULL
    End Function
End Class
