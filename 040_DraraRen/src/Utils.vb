' Collects helper routines for a CAD add-in. Folder and setting lookups read one per-user registry
' key and fall back to fixed values. Other helpers convert between scene elements and the scene's
' tree shapes, read and write shape position, anchor and rotation variables, and add up area and
' mass over assembly trees. The rest cover custom properties, transform matrices, shell icons and
' image bytes. The folder getters chain together: the norm folder falls back to the application
' folder, and the material and library folders build on the norm folder. The recursive totals add
' into a ByRef accumulator, so callers must zero it before the first call.
#Region " Usings "


Imports System.Globalization
Imports System.Threading
Imports System.IO
Imports DordaTra
Imports interop.ValvaVik
Imports System.Runtime.InteropServices

#End Region

#Region " Namespaces "
#End Region

#Region " Module "

Friend Module Utils

    ''' <summary>
    ''' Reads the language name from the application's registry key and applies it as the UI culture
    ''' of the calling thread only, so other threads keep their culture. A missing key or value
    ''' leaves the culture unchanged. A name that CultureInfo rejects throws inside the Try and is
    ''' ignored.
    ''' </summary>
    Public Sub setActiveLanguage()
        Dim strLanguage As String = ""
        Try
            Dim regU As Microsoft.Win32.RegistryKey = My.Computer.Registry.CurrentUser.OpenSubKey("Software\\Prirevo\\IronPROXT\\")
            If regU IsNot Nothing Then
                strLanguage = regU.GetValue("Language")
                regU.Close()
            End If
            If strLanguage <> "" Then
                System.Threading.Thread.CurrentThread.CurrentUICulture = New CultureInfo(strLanguage)
            End If
        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Returns the PrefsDir value with a %APPDATA% token replaced by the current user's roaming
    ''' application-data folder, so a stored "%APPDATA%\Prefs" becomes that folder followed by
    ''' "\Prefs". A missing key, or a missing value (GetValue's default here is ""), yields the
    ''' hard-coded fallback path. There is no Try here, so registry errors reach the caller.
    ''' </summary>
    Public Function GetPrefsFolder() As String
        Dim strPrefs As String = ""

        Dim regU As Microsoft.Win32.RegistryKey = My.Computer.Registry.CurrentUser.OpenSubKey("Software\\Prirevo\\IronPROXT\\")
        If regU IsNot Nothing Then
            strPrefs = regU.GetValue("PrefsDir", "")
            regU.Close()
            If strPrefs.Contains("%APPDATA%") Then
                Dim strAppFolder As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData)
                strPrefs = strPrefs.Replace("%APPDATA%", strAppFolder)
            End If
        End If
        If strPrefs = "" Then
            strPrefs = "C:\IronPROXT\Prefs"
        End If
        Return strPrefs
    End Function

    ''' <summary>
    ''' Returns NormeDir or, when it is absent, the application folder. GetValue returns Nothing for
    ''' a missing value, and in Visual Basic Nothing compares equal to "", so the fallback covers
    ''' both a missing key and a missing value.
    ''' </summary>
    Public Function GetNormeFolder() As String
        Dim strNorme As String = ""
        Dim regU As Microsoft.Win32.RegistryKey = My.Computer.Registry.CurrentUser.OpenSubKey("Software\\Prirevo\\IronPROXT\\")
        If regU IsNot Nothing Then
            strNorme = regU.GetValue("NormeDir")
            regU.Close()
        End If
        If strNorme = "" Then
            strNorme = GetAppFolder()
        End If

        Return strNorme
    End Function

    ''' <summary>
    ''' Returns MaterialDir or falls back to the norm folder with "Norme\Materials\" appended. The
    ''' concatenation adds no separator, so the fallback is well formed only when the norm folder
    ''' ends with one, as the application-folder default does.
    ''' </summary>
    Public Function GetMaterialFolder() As String
        Dim strMaterials As String = ""
        Dim regU As Microsoft.Win32.RegistryKey = My.Computer.Registry.CurrentUser.OpenSubKey("Software\\Prirevo\\IronPROXT\\")
        If regU IsNot Nothing Then
            strMaterials = regU.GetValue("MaterialDir")
            regU.Close()
        End If
        If strMaterials = "" Then
            strMaterials = GetNormeFolder() & "Norme\Materials\"
        End If

        Return strMaterials
    End Function

    ''' <summary>
    ''' Returns TemplateDir with %APPDATA% expanded as in GetPrefsFolder, but unlike the other
    ''' getters it has no fallback path. A missing key returns "". A missing value leaves the string
    ''' Nothing, so Contains throws and the Catch returns "".
    ''' </summary>
    Public Function GetTemplateFolder() As String
        Dim strTemplateDir As String = ""
        Try
            Dim regU As Microsoft.Win32.RegistryKey = My.Computer.Registry.CurrentUser.OpenSubKey("Software\\Prirevo\\IronPROXT\\")
            If regU IsNot Nothing Then
                strTemplateDir = regU.GetValue("TemplateDir")
                regU.Close()
                If (strTemplateDir.Contains("%APPDATA%")) Then
                    Dim strAppFolder As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData)
                    strTemplateDir = strTemplateDir.Replace("%APPDATA%", strAppFolder)
                End If
            End If
        Catch ex As Exception
            Return ""
        End Try

        Return strTemplateDir
    End Function

    ''' <summary>
    ''' The library database shares the norm folder, so any change to GetNormeFolder moves both.
    ''' </summary>
    Public Function GetLibraryDBFolder() As String
        Return GetNormeFolder()
    End Function

    ''' <summary>
    ''' Opens Software, then the vendor subkey, then the product subkey one level at a time, closing
    ''' each parent once its child is open, and reads ApplDir. Any missing level or value leaves the
    ''' result Nothing, which equals "" in Visual Basic, so the fixed default folder ending in a
    ''' backslash is returned.
    ''' </summary>
    Public Function GetAppFolder() As String
        Dim keyUserRoot As Microsoft.Win32.RegistryKey = My.Computer.Registry.CurrentUser.OpenSubKey("Software")
        Dim strAppFolder As String = Nothing
        If keyUserRoot IsNot Nothing Then
            Dim keySoftware As Microsoft.Win32.RegistryKey = keyUserRoot
            keyUserRoot = keySoftware.OpenSubKey("Prirevo")
            keySoftware.Close()
            If keyUserRoot IsNot Nothing Then
                Dim keyPrirevo As Microsoft.Win32.RegistryKey = keyUserRoot
                keyUserRoot = keyPrirevo.OpenSubKey("IronPROXT")
                keyPrirevo.Close()
                If keyUserRoot IsNot Nothing Then
                    strAppFolder = keyUserRoot.GetValue("ApplDir")
                    keyUserRoot.Close()
                End If
            End If
        End If
        If strAppFolder = "" Then strAppFolder = "C:\IronPROXT\"

        Return strAppFolder
    End Function

    ''' <summary>
    ''' Reports whether the element exposes the named code-generation extension object. A failed
    ''' cast to IZExtensibility or a throwing GetExtensionObject returns False. When the call
    ''' returns Nothing, the function ends without a Return and Visual Basic yields the default
    ''' False.
    ''' </summary>
    Public Function getCodeGenEDO(ByVal cIZelem As IZElement) As Boolean
        Dim cIZExt As IZExtensibility
        Dim cEdo As Object = Nothing

        Try
            cIZExt = CType(cIZelem, IZExtensibility)
            Try
                cEdo = cIZExt.GetExtensionObject("IPROCodeGen.IPROCodeGenEDO", True)  'aggiunge l'EDO degli elementi comandi ai nuovi tree elem.
                If cEdo IsNot Nothing Then
                    Return True
                End If
            Catch ex As Exception
                Return False
            End Try
        Catch exInputElem As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' A missing key gives 0, and a missing value comes back as Nothing, which the implicit
    ''' conversion to Integer also turns into 0.
    ''' </summary>
    Public Function GetAssemblyLevelForRename() As Integer
        Dim iLivello As Integer = 0

        Dim regU As Microsoft.Win32.RegistryKey = My.Computer.Registry.CurrentUser.OpenSubKey("Software\\Prirevo\\IronPROXT\\")
        If regU IsNot Nothing Then
            iLivello = regU.GetValue("AssemblyLevelForRename")
            regU.Close()
        End If

        Return iLivello
    End Function

    ''' <summary>
    ''' The default of 10 survives only when the key cannot be opened. Once the key opens, the
    ''' AutoIncrementalValue read replaces it, and a missing value converts to 0.
    ''' </summary>
    Public Function GetIncrementalValue() As Integer
        Dim iIncremental As Integer = 10

        Dim regU As Microsoft.Win32.RegistryKey = My.Computer.Registry.CurrentUser.OpenSubKey("Software\\Prirevo\\IronPROXT\\")
        If regU IsNot Nothing Then
            iIncremental = regU.GetValue("AutoIncrementalValue")
            regU.Close()
        End If

        Return iIncremental
    End Function

    ''' <summary>
    ''' Same rules as GetIncrementalValue, applied to AutoIncrementalAssemblyValue.
    ''' </summary>
    Public Function GetIncrementalAssemblyValue() As Integer
        Dim iIncremental As Integer = 10

        Dim regU As Microsoft.Win32.RegistryKey = My.Computer.Registry.CurrentUser.OpenSubKey("Software\\Prirevo\\IronPROXT\\")
        If regU IsNot Nothing Then
            iIncremental = regU.GetValue("AutoIncrementalAssemblyValue")
            regU.Close()
        End If

        Return iIncremental
    End Function


    ''' <summary>
    ''' Reads X, Y and Z from the first position component of the late-bound shape and hands them
    ''' back through the ByRef parameters.
    ''' </summary>
    Public Sub GetShapePosition(ByVal shape As Object, ByRef X As Double, ByRef Y As Double, ByRef Z As Double)
        Dim cComponent As Object

        cComponent = shape.Components(EyeShapeComponentTypes.triPosition).Item(1)
        X = cComponent.Variable(EyePositionAndAnchorComponentVariables.triX).Value
        Y = cComponent.Variable(EyePositionAndAnchorComponentVariables.triY).Value
        Z = cComponent.Variable(EyePositionAndAnchorComponentVariables.triZ).Value
    End Sub

    ''' <summary>
    ''' Writes into the same position component and variables that GetShapePosition reads, so the
    ''' two round-trip.
    ''' </summary>
    Public Sub SetShapePosition(ByVal shape As Object, ByVal X As Double, ByVal y As Double, ByVal z As Double)
        Dim cComponent As Object

        cComponent = shape.Components(EyeShapeComponentTypes.triPosition).Item(1)
        cComponent.Variable(EyePositionAndAnchorComponentVariables.triX).Value = X
        cComponent.Variable(EyePositionAndAnchorComponentVariables.triY).Value = y
        cComponent.Variable(EyePositionAndAnchorComponentVariables.triZ).Value = z
    End Sub

    ''' <summary>
    ''' The anchor component uses the same X, Y and Z variable identifiers as the position
    ''' component; only the component type passed to Components differs.
    ''' </summary>
    Public Sub GetShapeAnchorPosition(ByVal shape As Object, ByRef X As Double, ByRef y As Double, ByRef z As Double)
        Dim cComponent As Object


        cComponent = shape.Components(EyeShapeComponentTypes.triAnchor).Item(1)
        X = cComponent.Variable(EyePositionAndAnchorComponentVariables.triX).Value
        y = cComponent.Variable(EyePositionAndAnchorComponentVariables.triY).Value
        z = cComponent.Variable(EyePositionAndAnchorComponentVariables.triZ).Value

    End Sub

    ''' <summary>
    ''' Mirror of GetShapeAnchorPosition, writing the three anchor coordinates.
    ''' </summary>
    Public Sub SetShapeAnchorPosition(ByVal shape As Object, ByVal X As Double, ByVal y As Double, ByVal z As Double)
        Dim cComponent As Object

        cComponent = shape.Components(EyeShapeComponentTypes.triAnchor).Item(1)
        cComponent.Variable(EyePositionAndAnchorComponentVariables.triX).Value = X
        cComponent.Variable(EyePositionAndAnchorComponentVariables.triY).Value = y
        cComponent.Variable(EyePositionAndAnchorComponentVariables.triZ).Value = z

    End Sub
    ''' <summary>
    ''' Rotation is stored on the position component, not the anchor, as an axis (RotX, RotY, RotZ)
    ''' plus an angle.
    ''' </summary>
    Public Sub SetShapeRotation(ByVal shape As Object, ByVal RotX As Double, ByVal RotY As Double, ByVal RotZ As Double, ByVal RotAngle As Double)
        Dim cComponent As Object


        cComponent = shape.Components(EyeShapeComponentTypes.triPosition).Item(1)
        cComponent.Variable(EyePositionAndAnchorComponentVariables.triRotX).Value = RotX
        cComponent.Variable(EyePositionAndAnchorComponentVariables.triRotY).Value = RotY
        cComponent.Variable(EyePositionAndAnchorComponentVariables.triRotZ).Value = RotZ
        cComponent.Variable(EyePositionAndAnchorComponentVariables.triRotAngle).Value = RotAngle

    End Sub

    ''' <summary>
    ''' Reads back the axis and angle that SetShapeRotation writes, from the same position
    ''' component.
    ''' </summary>
    Public Sub GetShapeRotation(ByVal shape As Object, ByRef RotX As Double, ByRef RotY As Double, ByRef RotZ As Double, ByRef RotAngle As Double)
        Dim cComponent As Object


        cComponent = shape.Components(EyeShapeComponentTypes.triPosition).Item(1)
        RotX = cComponent.Variable(EyePositionAndAnchorComponentVariables.triRotX).Value
        RotY = cComponent.Variable(EyePositionAndAnchorComponentVariables.triRotY).Value
        RotZ = cComponent.Variable(EyePositionAndAnchorComponentVariables.triRotZ).Value
        RotAngle = cComponent.Variable(EyePositionAndAnchorComponentVariables.triRotAngle).Value

    End Sub


    ''' <summary>
    ''' Sets the Lock flag on all seven position-component variables, the three coordinates and the
    ''' four rotation values, so locking covers both placement and orientation. Anchor variables are
    ''' left untouched.
    ''' </summary>
    Public Sub LockShapePosition(ByVal shape As Object, ByVal bLock As Boolean)
        Dim cComp5 As Object


        cComp5 = shape.Components(EyeShapeComponentTypes.triPosition).Item(1)
        cComp5.Variable(EyePositionAndAnchorComponentVariables.triX).Lock = bLock
        cComp5.Variable(EyePositionAndAnchorComponentVariables.triY).Lock = bLock
        cComp5.Variable(EyePositionAndAnchorComponentVariables.triZ).Lock = bLock
        cComp5.Variable(EyePositionAndAnchorComponentVariables.triRotX).Lock = bLock
        cComp5.Variable(EyePositionAndAnchorComponentVariables.triRotY).Lock = bLock
        cComp5.Variable(EyePositionAndAnchorComponentVariables.triRotZ).Lock = bLock
        cComp5.Variable(EyePositionAndAnchorComponentVariables.triRotAngle).Lock = bLock
    End Sub

    ''' <summary>
    ''' Finds the tree shape of a scene element by selecting the element through the document's
    ''' selection manager, then reading the first tree shape the page reports as selected. The
    ''' page's previous tree-shape selection is captured first. Afterwards the page is cleared and
    ''' each captured item is re-added.
    ''' </summary>
    Public Function XformIZElementToTShape(ByVal objPage As Object, ByVal cIZElem As IZElement) As Object
        Dim colShapes As Object
        Dim cShape As Object
        Dim cDoc As IZSceneDoc
        Dim cSelMgr As IZSelectionMgr

        ' Captured before the selection changes so it can be restored at the end.
        colShapes = objPage.SelectedItems(EyeSelectedItemsTypes.triTreeShape)

        cDoc = cIZElem.Application.ActiveDoc
        cSelMgr = cDoc.SelectionMgr
        ' Clearing first makes the element the only selected item, so Item(1) below is its shape.
        cSelMgr.RemoveAllFromSelection()
        cSelMgr.AddElementToSelection(cIZElem, True)

        cShape = objPage.SelectedItems(EyeSelectedItemsTypes.triTreeShape).Item(1)

        objPage.ClearSelectedItems()
        If Not (colShapes Is Nothing) Then
            For i As Integer = 1 To colShapes.count
                objPage.SelectItem(colShapes.item(i), EyeSelectActionType.triSelectAdd)
            Next i
        End If

        Return cShape
    End Function

    ''' <summary>
    ''' Maps a scene shape to its scene element. The shape is first resolved to its tree shape, and
    ''' that tree shape's tsid is looked up as an element id in the active document. A Nothing tree
    ''' shape, an unreachable application object, or a tsid of zero or less all return Nothing.
    ''' </summary>
    Public Function XformShapeToIZElement(ByVal objShape As Object) As IZElement

        Dim cShape As Object
        Dim lngTSID As Long
        Dim pIZApp As IZBaseApp
        Dim pIZDoc As IZSceneDoc
        Dim pIZDU As IZSceneDocUtility

        cShape = XFormShapeToTreeShape(objShape)

        If cShape Is Nothing Then
            Return Nothing
        End If

        lngTSID = cShape.tsid
        ' Either of two late-bound application properties may be present. Resume Next lets a
        ' missing first property leave IZApp Nothing so the second is tried, and GoTo 0 restores
        ' normal error handling right after.
        On Error Resume Next
        Dim IZApp As Object = objShape.Application.ZIronCADApp
        If (IZApp Is Nothing) Then
            IZApp = objShape.Application.ZInovateApp
        End If
        On Error GoTo 0
        If (IZApp Is Nothing) Then Return Nothing
        pIZApp = CType(IZApp, IZBaseApp)

        pIZDoc = pIZApp.ActiveDoc
        pIZDU = CType(pIZDoc, IZSceneDocUtility)
        If lngTSID > 0 Then
            Dim pIZElem As IZElement
            pIZElem = pIZDU.GetElementById(lngTSID)
            Return pIZElem
        Else
            Return Nothing
        End If

    End Function
    ''' <summary>
    ''' Recursive depth-first search through a tree-shape collection for the entry whose
    ''' InstanceShape is the given shape, compared by reference. Group and compound shapes are
    ''' descended into. The first match stops the loop at every level and is returned upward. A
    ''' Nothing collection or no match yields Nothing.
    ''' </summary>
    Public Function XFormShapeToTreeShapeOLD(ByVal pChildShapes As Object, ByVal pShape As Object) As Object
        Dim i As Long
        Dim cShape As Object
        Dim cTargetShape As Object = Nothing

        If pChildShapes Is Nothing Then
            Return Nothing
        End If


        For i = 1 To pChildShapes.Count
            cShape = pChildShapes.Item(i)
            If cShape.InstanceShape Is pShape Then
                cTargetShape = pChildShapes.Item(i)
                Exit For
            Else
                If Not cTargetShape Is Nothing Then Exit For

                cShape = pChildShapes.Item(i)
                If (cShape.InstanceShape.Type = EyeShapeTypes.triGroupShape) Or _
                   (cShape.InstanceShape.Type = EyeShapeTypes.triCompoundShape) Then
                    cTargetShape = XFormShapeToTreeShapeOLD(cShape.ChildShapes, pShape)
                    If Not cTargetShape Is Nothing Then Exit For
                End If
            End If
        Next i

        Return cTargetShape
    End Function

    ''' <summary>
    ''' Resolves a shape to its tree shape through the selection. The shape gets a temporary GUID
    ''' name, so the path from GetShapePathName cannot match another shape with the same name. The
    ''' path is selected with select-only, and the original name is put back. The first selected
    ''' tree shape is returned, or Nothing if reading it throws, and the page selection stays
    ''' changed afterwards.
    ''' </summary>
    Public Function XFormShapeToTreeShape(ByVal objShape As Object) As Object
        Dim strName As String
        Dim strPath As String

        strName = objShape.name
        objShape.name = System.Guid.NewGuid.ToString
        strPath = GetShapePathName(objShape)
        objShape.application.activepage.SelectItem(strPath, EyeSelectActionType.triSelectOnly)
        objShape.name = strName

        Dim objTreeShapeBase As Object = Nothing
        Try
            objTreeShapeBase = objShape.application.activepage.SelectedItems(EyeSelectedItemsTypes.triTreeShape).Item(1)
        Catch ex As Exception

        End Try
        Return objTreeShapeBase

    End Function

    ''' <summary>
    ''' Depth-first search for the tree shape whose TSID equals lID. Unlike
    ''' XFormShapeToTreeShapeOLD, it descends only into group shapes, not compound shapes. A Nothing
    ''' collection or no match returns Nothing.
    ''' </summary>
    Public Function findTShapeInScene(ByVal pChildShapes As Object, ByVal lID As Long) As Object
        Dim i As Long
        Dim cShape As Object
        Dim cTargetShape As Object

        cTargetShape = Nothing
        If pChildShapes Is Nothing Then
            Return Nothing
        End If


        For i = 1 To pChildShapes.Count
            cShape = pChildShapes.Item(i)
            If cShape.TSID = lID Then
                cTargetShape = pChildShapes.Item(i)
                Exit For
            End If
            If cTargetShape Is Nothing Then
                cShape = pChildShapes.Item(i)
                If cShape.InstanceShape.Type = EyeShapeTypes.triGroupShape Then
                    cTargetShape = findTShapeInScene(cShape.ChildShapes, lID)
                End If
                If Not cTargetShape Is Nothing Then Exit For
            Else
                Exit For
            End If

        Next i

        Return cTargetShape

    End Function


    ''' <summary>
    ''' Builds a shape's selection path by walking up through its parents and prepending each
    ''' parent's name with a carriage-return separator. The walk stops at the first parent that is
    ''' missing or has a SystemID of zero or less, and that parent's name is not included. For shape
    ''' B inside A, where A's parent has SystemID 0, the result is "A" &amp; vbCr &amp; "B".
    ''' </summary>
    Public Function GetShapePathName(ByVal objShape As Object) As String

        Dim objShapeUtils As New ICAOCommon.SceneUtils
        Dim InputName As String = objShape.name
        Dim cParent As Object = objShape
        Dim lngSysID As Long

        Do
            lngSysID = 0
            cParent = objShapeUtils.GetShapeParent(cParent)
            If Not cParent Is Nothing Then
                lngSysID = cParent.SystemID
                If lngSysID > 0 Then
                    InputName = cParent.Name & vbCr & InputName
                End If
            End If
        Loop While lngSysID > 0
        GetShapePathName = InputName

        objShapeUtils = Nothing

    End Function

    ''' <summary>
    ''' Euclidean distance: the square root of the summed squared differences, so (0,0,0) to (3,4,0)
    ''' gives Sqrt(9 + 16 + 0) = 5.
    ''' </summary>
    Public Function GetPointDistance(ByVal dblX1 As Double, ByVal dblY1 As Double, ByVal dblZ1 As Double, ByVal dblX2 As Double, ByVal dblY2 As Double, ByVal dblZ2 As Double) As Double

        Dim dblRis As Double
        Dim diffX As Double, diffY As Double, diffZ As Double

        diffX = dblX1 - dblX2
        diffY = dblY1 - dblY2
        diffZ = dblZ1 - dblZ2
        dblRis = Math.Sqrt(Math.Pow(diffX, 2) + Math.Pow(diffY, 2) + Math.Pow(diffZ, 2))
        Return dblRis

    End Function

    ''' <summary>
    ''' Same distance for two vectors, using only X, Y and Z; the fourth component takes no part.
    ''' </summary>
    Public Function GetPointDistance(ByVal cVec1 As ICAOCommon.ICVector4d, ByVal cVec2 As ICAOCommon.ICVector4d) As Double

        Dim dblRis As Double
        Dim diffX As Double, diffY As Double, diffZ As Double

        diffX = cVec1.X - cVec2.X
        diffY = cVec1.Y - cVec2.Y
        diffZ = cVec1.Z - cVec2.Z
        dblRis = Math.Sqrt(Math.Pow(diffX, 2) + Math.Pow(diffY, 2) + Math.Pow(diffZ, 2))
        Return dblRis

    End Function

#Region " superfici "
    ''' <summary>
    ''' Adds the surface area of every part and sheet-metal part under the element into
    ''' dTotalSurface, recursing through assemblies; other element types add nothing. Each area is
    ''' computed with a 0.001 tolerance and converted to scene area units before adding. Under
    ''' Resume Next an error does not stop the walk, and DoEvents keeps the UI responsive while the
    ''' wait cursor shows.
    ''' </summary>
    Public Sub GetSurfaceOfParts(ByVal cIZelem As IZElement, ByRef dTotalSurface As Double)
        Dim cChild As IZElement
        Dim cPartProperty As IZPartProperty
        Dim cPart As IZPart
        Dim dSurface As Double = 0
        Dim udeserror As Object = Nothing
        Dim udbgstring As Object = Nothing

        Cursor.Current = Cursors.WaitCursor
        Application.DoEvents()
        On Error Resume Next

        If Not cIZelem Is Nothing Then
            If cIZelem.Type = eZElementType.Z_ELEMENT_PART Or cIZelem.Type = eZElementType.Z_ELEMENT_SHEETMETAL_PART Then
                cPartProperty = CType(cIZelem, IZPartProperty)
                cPart = CType(cIZelem, IZPart)
                Debug.Print("Parte ---: " & cIZelem.Name)
                ' dSurface starts at 0 in each call, and the returned area overwrites it.
                dSurface = cPartProperty.GetSurfaceArea(0.001, dSurface)
                Dim cUnits As New IPROUnits(cIZelem)
                dTotalSurface += cUnits.ConvertAreaToSceneUnits(Nothing, dSurface)
                Application.DoEvents()
            End If

            If cIZelem.Type = eZElementType.Z_ELEMENT_ASSEMBLY Then
                Debug.Print("Assieme ---: " & cIZelem.Name)
                cChild = cIZelem.GetFirstChild
                While Not cChild Is Nothing
                    Call GetSurfaceOfParts(cChild, dTotalSurface)

                    ' Children are enumerated by calling GetFirstChild and then GetNextChild on
                    ' the parent, so the parent holds the iteration position between calls.
                    cChild = cIZelem.GetNextChild
                    Application.DoEvents()
                End While
            End If
            Application.DoEvents()

        End If

        Cursor.Current = Cursors.Default

        On Error GoTo 0

    End Sub

#End Region

    ''' <summary>
    ''' Adds the mass of every part and sheet-metal part under the element into dTotalMass,
    ''' recursing through assemblies. A part with a nonzero CalculatedMass uses it directly.
    ''' Otherwise its mass is computed from its own MassDensity with a 0.001 tolerance, but only
    ''' when its kernel type matches iKernelType. Only positive masses are converted to scene weight
    ''' units and added.
    ''' </summary>
    Public Sub GetWeightOfParts(ByVal cIZelem As IZElement, ByVal dblDensity As Double, ByRef dTotalMass As Double, ByVal iKernelType As Integer)
        Dim cChild As IZElement
        Dim cPartProperty As IZPartProperty
        Dim cPart As IZPart
        Dim dSurface As Double
        Dim dMass As Double
        Dim udeserror As Object = Nothing
        Dim udbgstring As Object = Nothing

        Cursor.Current = Cursors.WaitCursor
        Application.DoEvents()
        On Error Resume Next
        If Not cIZelem Is Nothing Then
            If (cIZelem.Type = eZElementType.Z_ELEMENT_PART Or cIZelem.Type = eZElementType.Z_ELEMENT_SHEETMETAL_PART) Then
                cPartProperty = CType(cIZelem, IZPartProperty)
                cPart = CType(cIZelem, IZPart)
                Debug.Print("Parte ---: " & cIZelem.Name)
                If cPartProperty.CalculatedMass = 0.0 Then
                    ' A negative iKernelType adopts the part's own kernel type. Because the
                    ' parameter is ByVal, the adopted value never travels back up, so each part
                    ' under an assembly called with a negative value adopts its own type and none
                    ' is filtered out.
                    If iKernelType < 0 Then
                        iKernelType = cPart.KernelType
                    End If
                    If iKernelType = cPart.KernelType Then
                        cPartProperty.GetMassProperties(cPartProperty.MassDensity, True, 0.001, dSurface, dMass, udeserror, udbgstring)
                        If dMass > 0 Then
                            Dim cUnits As New IPROUnits(cIZelem)
                            dTotalMass += cUnits.ConvertWeightToSceneUnits(Nothing, dMass)
                        End If
                    End If
                Else
                    dMass = cPartProperty.CalculatedMass
                    If dMass > 0 Then
                        Dim cUnits As New IPROUnits(cIZelem)
                        dTotalMass += cUnits.ConvertWeightToSceneUnits(Nothing, dMass)
                    End If

                End If

                Application.DoEvents()
            End If
            If cIZelem.Type = eZElementType.Z_ELEMENT_ASSEMBLY Then
                Debug.Print("Assieme ---: " & cIZelem.Name)
                cChild = cIZelem.GetFirstChild
                While Not cChild Is Nothing
                    Call GetWeightOfParts(cChild, dblDensity, dTotalMass, iKernelType)

                    cChild = cIZelem.GetNextChild
                    Application.DoEvents()
                End While
            End If
            Application.DoEvents()

        End If
        Cursor.Current = Cursors.Default
        On Error GoTo 0

    End Sub

    ''' <summary>
    ''' For each plain part under the element, adds its mass minus the mass of an equal volume of
    ''' water, recursing through assemblies; sheet-metal parts are not included. The part's
    ''' MassDensity is compared with a fixed 1035 kg/m3, using a volume computed with a 0.0001
    ''' tolerance. A density of 7850 and a volume of 0.002 give (7850 - 1035) * 0.002 = 13.63 before
    ''' unit conversion. Parts less dense than that figure add a negative amount, and the function
    ''' always returns True.
    ''' </summary>
    Public Function GetWeightInWaterOfParts(ByVal cIZelem As IZElement, ByVal dblDensity As Double, ByRef dTotalMass As Double) As Boolean
        Dim cChild As IZElement
        Dim cPartProperty As IZPartProperty
        Dim dSurface As Double
        Dim dMass As Double
        Dim udeserror As Object = Nothing
        Dim udbgstring As Object = Nothing

        Cursor.Current = Cursors.WaitCursor
        Application.DoEvents()
        On Error Resume Next
        If Not cIZelem Is Nothing Then
            If cIZelem.Type = eZElementType.Z_ELEMENT_PART Then
                cPartProperty = CType(cIZelem, IZPartProperty)
                Dim dblMassaSpecifica As Double = cPartProperty.MassDensity
                Dim dblMassaSpecificaAcqua As Double = 1035 ' kg/m3

                Dim dblVolume As Double = cPartProperty.GetVolume(0.0001, dSurface)
                Dim cUnits As New IPROUnits(cIZelem)
                Dim dblWaterMass As Double = (dblMassaSpecifica - dblMassaSpecificaAcqua) * dblVolume 'Massa scafo

                dTotalMass += cUnits.ConvertWeightToSceneUnits(Nothing, dblWaterMass)
                Debug.Print("Parte ---: " & cIZelem.Name)
                Application.DoEvents()
            End If
            If cIZelem.Type = eZElementType.Z_ELEMENT_ASSEMBLY Then
                Debug.Print("Assieme ---: " & cIZelem.Name)
                cChild = cIZelem.GetFirstChild
                While Not cChild Is Nothing
                    Call GetWeightInWaterOfParts(cChild, dblDensity, dTotalMass)

                    cChild = cIZelem.GetNextChild
                    Application.DoEvents()
                End While
            End If
            Application.DoEvents()

        End If
        Cursor.Current = Cursors.Default
        On Error GoTo 0
        Return True

    End Function

    ''' <summary>
    ''' Returns a new GUID string on each call, in the default hyphenated "D" format.
    ''' </summary>
    Public Function GenerateUniqueID() As String
        Return Guid.NewGuid().ToString()
    End Function

    ''' <summary>
    ''' Reads the BOM part number through the assembly interface for assembly and unknown element
    ''' types, and through the part interface for all others. A Nothing element returns "", and a
    ''' failed cast is not caught here.
    ''' </summary>
    Public Function GetPartNumber(ByVal cIZElement As IZElement) As String
        Dim strPartNumer As String = ""
        If Not cIZElement Is Nothing Then
            If cIZElement.Type = eZElementType.Z_ELEMENT_ASSEMBLY Or cIZElement.Type = eZElementType.Z_ELEMENT_UNKNOWN Then
                Dim cAss As IZAssembly
                cAss = CType(cIZElement, IZAssembly)
                strPartNumer = cAss.BOMPartNumber
            Else
                Dim cPart As IZPart
                cPart = CType(cIZElement, IZPart)
                strPartNumer = cPart.BOMPartNumber
            End If
        Else

        End If
        Return strPartNumer
    End Function

    ''' <summary>
    ''' Returns the named custom property's value, or "" when the title is empty, the element is
    ''' Nothing, or the lookup throws.
    ''' </summary>
    Public Function GetCustomValue(ByVal cIZElement As IZElement, ByVal strCustomTitle As String) As String
        Dim cCustPropMgr As IZCustomPropMgr
        Dim strCustomValue As String = ""

        If strCustomTitle <> "" Then
            If Not cIZElement Is Nothing Then
                Try
                    cCustPropMgr = cIZElement.CustomPropertiesMgr(True)
                    strCustomValue = cCustPropMgr.GetValueByName(strCustomTitle)
                Catch ex As Exception

                End Try
            End If
        End If

        Return strCustomValue
    End Function

    ''' <summary>
    ''' Writes the named custom property. An empty title or a Nothing element does nothing, and
    ''' exceptions are swallowed, so the caller cannot tell whether the write happened.
    ''' </summary>
    Public Sub SetCustomValue(ByVal cIZElement As IZElement, ByVal strCustomTitle As String, ByVal strValue As String)
        Dim cCustPropMgr As IZCustomPropMgr

        If strCustomTitle <> "" Then
            If Not cIZElement Is Nothing Then
                Try
                    cCustPropMgr = cIZElement.CustomPropertiesMgr(True)
                    cCustPropMgr.SetValueByName(strCustomTitle, strValue)
                Catch ex As Exception

                End Try
            End If
        End If

    End Sub

    ''' <summary>
    ''' Scans the custom properties by index from 0 to Count - 1 and returns True on the first title
    ''' equal to strCustomTitle. Any exception, including one from the preliminary GetAt(0) read on
    ''' the late-bound manager, leaves the result False.
    ''' </summary>
    Public Function DoesCustomTitleExist(ByVal cIZElement As IZElement, ByVal strCustomTitle As String) As Boolean
        Dim cCustPropMgr As IZCustomPropMgr
        Dim bFound As Boolean = False

        If strCustomTitle <> "" Then
            If Not cIZElement Is Nothing Then
                Try
                    Dim cCustPropMgr1 As Object
                    cCustPropMgr1 = cIZElement.CustomPropertiesMgr(True)
                    Dim strTitle As String = ""
                    Dim objValue As Object = Nothing
                    cCustPropMgr1.GetAt(0, strTitle, objValue)

                    cCustPropMgr = cIZElement.CustomPropertiesMgr(True)
                    For iIndex As Integer = 0 To cCustPropMgr.Count - 1
                        Dim strTit As String = ""
                        Dim objVal As Object = Nothing
                        cCustPropMgr.GetAt(iIndex, strTit, objVal)
                        If strTit = strCustomTitle Then
                            bFound = True
                            Exit For
                        End If
                    Next
                Catch ex As Exception

                End Try
            End If
        End If

        Return bFound
    End Function

    ''' <summary>
    ''' Depth-first search returning the first plain part in child order. Sheet-metal parts and
    ''' other types never match, and an assembly with no part in any branch returns Nothing.
    ''' </summary>
    Public Function getFirstPartOfAssembly(ByVal cIZelem As IZElement) As IZElement
        Dim cRis As IZElement = Nothing
        If Not cIZelem Is Nothing Then
            If cIZelem.Type = eZElementType.Z_ELEMENT_PART Then
                cRis = cIZelem
            ElseIf cIZelem.Type = eZElementType.Z_ELEMENT_ASSEMBLY Then
                Dim cElementoEsplosoAssieme As IZElement = cIZelem.GetFirstChild()
                While cElementoEsplosoAssieme IsNot Nothing
                    Dim cPartRis As IZElement = getFirstPartOfAssembly(cElementoEsplosoAssieme)
                    If Not cPartRis Is Nothing Then
                        cRis = cPartRis
                        Exit While
                    End If
                    cElementoEsplosoAssieme = cIZelem.GetNextChild()
                End While
            End If
        End If

        Return cRis
    End Function

    ''' <summary>
    ''' Copies the element's transform-to-global matrix into an ICMatrix4d. The flat 16-value Data
    ''' array is read row by row, so entry r * 4 + c goes to Value(r, c); for example, Data(7)
    ''' becomes Value(1, 3).
    ''' </summary>
    Public Function GetICMtrxTransformToGlobal(ByVal cIZElement As IZElement) As ICAOCommon.ICMatrix4d
        Dim cICMtrx As New ICAOCommon.ICMatrix4d
        Dim cTMtrxArr(15) As Double
        Dim arrMtrxMember As Object

        Dim cSceneElem As IZSceneElement = cIZElement
        Dim cTMtrx As ZMathMatrix = cSceneElem.GetTransformToGlobal

        Dim cUnits As New IPROUnits(cIZElement)

        arrMtrxMember = cTMtrx.Data

        cICMtrx.Value(0, 0) = arrMtrxMember(0)
        cICMtrx.Value(0, 1) = arrMtrxMember(1)
        cICMtrx.Value(0, 2) = arrMtrxMember(2)
        cICMtrx.Value(0, 3) = arrMtrxMember(3)
        cICMtrx.Value(1, 0) = arrMtrxMember(4)
        cICMtrx.Value(1, 1) = arrMtrxMember(5)
        cICMtrx.Value(1, 2) = arrMtrxMember(6)
        cICMtrx.Value(1, 3) = arrMtrxMember(7)
        cICMtrx.Value(2, 0) = arrMtrxMember(8)
        cICMtrx.Value(2, 1) = arrMtrxMember(9)
        cICMtrx.Value(2, 2) = arrMtrxMember(10)
        cICMtrx.Value(2, 3) = arrMtrxMember(11)
        cICMtrx.Value(3, 0) = arrMtrxMember(12)
        cICMtrx.Value(3, 1) = arrMtrxMember(13)
        cICMtrx.Value(3, 2) = arrMtrxMember(14)
        cICMtrx.Value(3, 3) = arrMtrxMember(15)

        Return cICMtrx

    End Function

    ''' <summary>
    ''' Same copy as GetICMtrxTransformToGlobal, with the same r * 4 + c layout, but from the
    ''' transform to the parent element.
    ''' </summary>
    Public Function GetICMtrxTransformToParent(ByVal cIZElement As IZElement) As ICAOCommon.ICMatrix4d
        Dim cICMtrx As New ICAOCommon.ICMatrix4d
        Dim cTMtrxArr(15) As Double
        Dim arrMtrxMember As Object

        Dim cSceneElem As IZSceneElement = cIZElement
        Dim cTMtrx As ZMathMatrix = cSceneElem.GetTransformToParent

        Dim cUnits As New IPROUnits(cIZElement)

        arrMtrxMember = cTMtrx.Data

        cICMtrx.Value(0, 0) = arrMtrxMember(0)
        cICMtrx.Value(0, 1) = arrMtrxMember(1)
        cICMtrx.Value(0, 2) = arrMtrxMember(2)
        cICMtrx.Value(0, 3) = arrMtrxMember(3)
        cICMtrx.Value(1, 0) = arrMtrxMember(4)
        cICMtrx.Value(1, 1) = arrMtrxMember(5)
        cICMtrx.Value(1, 2) = arrMtrxMember(6)
        cICMtrx.Value(1, 3) = arrMtrxMember(7)
        cICMtrx.Value(2, 0) = arrMtrxMember(8)
        cICMtrx.Value(2, 1) = arrMtrxMember(9)
        cICMtrx.Value(2, 2) = arrMtrxMember(10)
        cICMtrx.Value(2, 3) = arrMtrxMember(11)
        cICMtrx.Value(3, 0) = arrMtrxMember(12)
        cICMtrx.Value(3, 1) = arrMtrxMember(13)
        cICMtrx.Value(3, 2) = arrMtrxMember(14)
        cICMtrx.Value(3, 3) = arrMtrxMember(15)

        Return cICMtrx

    End Function

    ''' <summary>
    ''' A first ExtractIconEx call with index -1 and no arrays returns the file's icon count, and an
    ''' index at or beyond that count returns Nothing. Otherwise one icon is extracted into the
    ''' small or large slot according to the requested size. The raw handle goes back through handle
    ''' because an Icon made by Icon.FromHandle does not own it, so the caller must release it. Any
    ''' exception zeroes handle and returns Nothing.
    ''' </summary>
    Public Function IconFromFile(ByVal fileName As String, ByVal eIconSize As IconSize, ByVal index As Integer, ByRef handle As IntPtr) As Icon
        handle = IntPtr.Zero
        Try
            'Estraiamo le icone dal file specificato
            Dim fiSourceFile As New System.Text.StringBuilder(fileName)
            Dim nIcons As Integer = ExtractIconEx(fiSourceFile, -1, Nothing, Nothing, 0)
            'Verifichiamo se l'indice presente nella cartella icone è compreso negli estremi del range
            If index >= nIcons Then Return Nothing
            Dim IconArrayPtr(0) As IntPtr
            'Estraiamo l'icona e ne restituiamo il riferimento
            Select Case eIconSize
                Case IconSize.Small
                    ExtractIconEx(fiSourceFile, index, Nothing, IconArrayPtr, 1)
                Case Else
                    ExtractIconEx(fiSourceFile, index, IconArrayPtr, Nothing, 1)
            End Select
            handle = IconArrayPtr(0)
            Return Icon.FromHandle(IconArrayPtr(0))
        Catch
            handle = IntPtr.Zero
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Gets the shell's icon for a file type from its extension alone, adding a missing leading dot
    ''' so "txt" and ".txt" behave the same. SHGFI_USEFILEATTRIBUTES lets the shell answer without a
    ''' real file, and the IconSize value is ORed into the flags. The raw handle is returned for the
    ''' caller to release, as in IconFromFile, and a Nothing extension throws and returns Nothing.
    ''' </summary>
    Public Function IconFromFileExtension(ByVal fileExtension As String, ByVal eIconSize As IconSize, ByRef handle As IntPtr) As Icon
        handle = IntPtr.Zero
        Try
            If fileExtension.StartsWith(".") = False Then
                fileExtension = "." & fileExtension
            End If
            Dim fiInfo As New SHFILEINFO
            SHGetFileInfo(fileExtension, 0, fiInfo, Marshal.SizeOf(fiInfo), SHGFI_ICON Or SHGFI_USEFILEATTRIBUTES Or CInt(eIconSize))
            handle = fiInfo.hIcon
            Return Icon.FromHandle(fiInfo.hIcon)
        Catch
            Return Nothing
        End Try
    End Function




    ''' <summary>
    ''' Serialises the image in its original RawFormat. A Nothing image or a failed save returns
    ''' Nothing.
    ''' </summary>
    Public Function ConvertImageToByteArray(ByVal imageToConvert As System.Drawing.Image) As Byte()
        Dim byteArray As Byte() = Nothing
        Try
            Using stream As New MemoryStream()
                imageToConvert.Save(stream, imageToConvert.RawFormat)
                byteArray = stream.ToArray()
            End Using
        Catch ex As Exception
            byteArray = Nothing
        End Try
        Return byteArray
    End Function

    ''' <summary>
    ''' A Nothing array, or bytes that are not a readable image, return Nothing.
    ''' </summary>
    Public Function ConvertByteArrayToImage(ByVal byteArrayIn As Byte()) As Image
        Dim returnImage As Image = Nothing
        Try
            Using ms As New MemoryStream(byteArrayIn)
                returnImage = Image.FromStream(ms)
            End Using
        Catch ex As Exception
            returnImage = Nothing
        End Try
        Return returnImage
    End Function

    ''' <summary>
    ''' Shell32 import used by IconFromFile; with index -1 and null arrays it returns the icon count
    ''' instead of extracting.
    ''' </summary>
    <DllImport("Shell32")> _
    Private Function ExtractIconEx(ByVal lpszFile As System.Text.StringBuilder, ByVal nIconIndex As Integer, ByVal phIconLarge() As IntPtr, ByVal phIconSmall() As IntPtr, ByVal nIcons As Integer) As Integer
    End Function

    ''' <summary>
    ''' Shell32 import used by IconFromFileExtension; the structure is passed ByRef so the shell can
    ''' fill it.
    ''' </summary>
    <DllImport("shell32.dll")> _
    Private Function SHGetFileInfo(ByVal pszPath As String, ByVal dwFileAttributes As Integer, ByRef psfi As SHFILEINFO, ByVal cbSizeFileInfo As Integer, ByVal uFlags As Integer) As IntPtr
    End Function

    'Dichiarazione della struttura SHFILEINFO
    Public Structure SHFILEINFO
        ''' <summary>
        ''' Receives the icon handle that IconFromFileExtension returns. The field order and the
        ''' fixed string sizes below must match the native layout, because Marshal.SizeOf of this
        ''' structure is passed as its size.
        ''' </summary>
        Public hIcon As IntPtr
        Public iIcon As Integer
        Public dwAttributes As Integer
        ''' <summary>
        ''' ByValTStr keeps the 260-character display-name buffer inline in the structure rather
        ''' than as a pointer.
        ''' </summary>
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=260)>
        Public szDisplayName As String
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=80)>
        Public szTypeName As String
    End Structure
    ''' <summary>
    ''' Asks SHGetFileInfo to fill hIcon with an icon handle.
    ''' </summary>
    Private Const SHGFI_ICON As Integer = &H100
    ''' <summary>
    ''' Lets SHGetFileInfo work from the name and attributes alone, without the file having to
    ''' exist.
    ''' </summary>
    Private Const SHGFI_USEFILEATTRIBUTES As Integer = &H10
    Private Const SHGFI_TYPENAME As Integer = &H400

    'Enumerazione degli stili delle icone
    Public Enum IconSize
        ''' <summary>
        ''' These values are ORed straight into the SHGetFileInfo flags, so 0 and 1 must stay equal
        ''' to the shell's large-icon and small-icon flag values.
        ''' </summary>
        Large = 0
        Small = 1
    End Enum

End Module
#End Region

#Region " Namespaces "
#End Region
