Imports DordaTra

''' <summary>
''' The host product the tools run in, the start positions of the tools' dialogs and the class IDs
''' of the tools, for AppUtils and DialogUtils.
''' </summary>
Module Dialog

    ''' <summary>
    ''' Each tool's hosted class, in the order of DialogUtils.ICTools (index 0 is ICTOOL_NULL). A
    ''' class without a GUID of its own is known to the host by its ProgId.
    ''' </summary>
    Private ReadOnly m_szToolClasses(,) As String = { _
        {"", ""}, _
        {"ICAOExplode.ICAssembly", "{AB8CD5F0-DED9-468C-A866-CE16B6A972A7}"}, _
        {"ICAOAssemblyTree.AssemblyTree", "{9DAA2179-675F-4317-8FA6-32514F1140F0}"}, _
        {"ValtaZo.Hole", "{53A9132B-3826-4131-A950-031B02B90DFE}"}, _
        {"ICAORectPattern.RPattern", "{FA646BF4-90AC-429F-B45F-1DF1462DE9A8}"}, _
        {"DralaNor.Fastener", "{443FC003-BC02-448B-B15F-0CA5A4AB20E9}"}, _
        {"DalleRo.SpurGear", "{46FF5ACB-1D51-4C00-8F05-3642A19C371B}"}, _
        {"SelreVex.CHelix", "SelreVex.CHelix"}, _
        {"ICAOExtrude.ICExtrude", "{45DEC67B-A02B-43BB-A063-723F51B25168}"}, _
        {"ICAORib.ExtrudeRib", "ICAORib.ExtrudeRib"}, _
        {"AlleTra.Beam", "{B0226CDD-5C6D-4B2D-8AFE-60395C68E2B9}"}, _
        {"GarraVik.ColdFormedSteel", "{4A8C424D-451B-445D-80D4-324BA7927ACC}"}, _
        {"SyviDor.Bearing", "{9E52F287-FC2B-429F-B520-3E01AE77D8E8}"}}

    ''' <summary>
    ''' Start positions are kept per dialog under the shared key of the tools.
    ''' </summary>
    Private Function DIALOG_POSITIONS_KEY() As String
        Return (New AppUtils).CommonInRegistryCurrentUser & "\Dialogs"
    End Function

    ''' <summary>
    ''' The host's product name and version, as its registry keys name it.
    ''' </summary>
    Public Function PRODUCT_STRING() As String
        Dim objFramework As New AppFramework
        Return objFramework.ProductName & " " & objFramework.HumanRedableVersion
    End Function

    Public Function PRODUCT_VERSION() As String
        Return (New AppFramework).HumanRedableVersion
    End Function

    Public Function PRODUCT_PROGID() As String
        Return Constants.triApp
    End Function

    ''' <summary>
    ''' Leaves lngXPos and lngYPos as they are when the dialog has no saved position.
    ''' </summary>
    Public Sub pubGetStartPosition(ByVal intDialog As Integer, ByRef lngXPos As Integer, ByRef lngYPos As Integer)
        Dim oSys As New ICSystemUtils
        Dim lngX As Integer
        Dim lngY As Integer

        If oSys.ReadRegistryLongValue(ICSystemUtils.ICRegistryKeys.ICRegistry_HKEY_CURRENT_USER, DIALOG_POSITIONS_KEY & "\" & intDialog, "X", lngX) = 0 AndAlso _
           oSys.ReadRegistryLongValue(ICSystemUtils.ICRegistryKeys.ICRegistry_HKEY_CURRENT_USER, DIALOG_POSITIONS_KEY & "\" & intDialog, "Y", lngY) = 0 Then
            lngXPos = lngX
            lngYPos = lngY
        End If
    End Sub

    Public Sub pubSetStartPosition(ByVal intDialog As Integer, ByVal lngXPos As Integer, ByVal lngYPos As Integer)
        Dim oSys As New ICSystemUtils

        oSys.SetRegistryLongValue(ICSystemUtils.ICRegistryKeys.ICRegistry_HKEY_CURRENT_USER, DIALOG_POSITIONS_KEY & "\" & intDialog, "X", lngXPos)
        oSys.SetRegistryLongValue(ICSystemUtils.ICRegistryKeys.ICRegistry_HKEY_CURRENT_USER, DIALOG_POSITIONS_KEY & "\" & intDialog, "Y", lngYPos)
    End Sub

    ''' <summary>
    ''' The class ID of a tool's class; lngError is 1 for a dialog that is no tool.
    ''' </summary>
    Public Function pubGetCLSID(ByVal intDialog As Integer, ByRef lngError As Integer) As String
        If intDialog < 1 Or intDialog > m_szToolClasses.GetUpperBound(0) Then
            lngError = 1
            Return String.Empty
        End If
        lngError = 0
        Return m_szToolClasses(intDialog, 1)
    End Function

    ''' <summary>
    ''' The class ID of a tool's class given by its ProgId; lngError is 1 for any other class.
    ''' </summary>
    Public Function pubGetCLSIDOfClass(ByVal Class_Renamed As String, ByRef lngError As Integer) As String
        Dim intTool As Integer

        For intTool = 1 To m_szToolClasses.GetUpperBound(0)
            If String.Compare(m_szToolClasses(intTool, 0), Class_Renamed, True) = 0 Then
                lngError = 0
                Return m_szToolClasses(intTool, 1)
            End If
        Next intTool
        lngError = 1
        Return String.Empty
    End Function

End Module
