''' <summary>
''' Class that stores and retrieves the dimensional data for ColdFormedSteels.
''' </summary>

Public Class CFSStandards

#Region "Constants"

    ''' <summary>
    ''' Name of the text file which stores the cold formed steel data. This text file is copyable.
    ''' </summary>
    ''' 
    Public Const COLD_FORMED_STEELS_FILE_NAME As String = "ColdFormedSteelData.txt"

#End Region

#Region "Variables"

    'Private variables that store the properties
    Private m_intCFSType As Short
    ''' <summary>
    ''' Set only through DesignationString, and passed by GetDimension to GetCFSDimension; the
    ''' Designation property neither reads nor writes it.
    ''' </summary>
    Private m_strDesignation As String

    ''' <summary>
    ''' Shared by every CFSStandards instance and filled by FillStandardCache from
    ''' COLD_FORMED_STEELS_FILE_NAME, so the file is read once and later instances reuse the same
    ''' list.
    ''' </summary>
    Private Shared m_cachedList As FileDataListList

#End Region

#Region "Enumerations"

    ''' <summary>
    ''' Enumeration of Cold Formed Steel Types
    ''' </summary>
    ''' 
    Enum CFSTypes
        ''' <summary>
        ''' The numbers 1 to 8 are the keys that SetDimensionsTable passes to GetFileDataListByType
        ''' and matches in its fallback Select, and that Designation uses to pick the two-letter
        ''' code.
        ''' </summary>
        CSectionsWithLips = 1
        CSectionsWithoutLips = 2
        ZSectionsWithLips = 3
        ZSectionsWithoutLips = 4
        EqualLegAnglesWithLips = 5
        EqualLegAnglesWithoutLips = 6
        HatSectionsWithoutLips = 7
        BoxTypeSections = 8
        ' The callers' spellings of the same types (003, 011).
        CS = CSectionsWithLips
        CSWL = CSectionsWithoutLips
        ZS = ZSectionsWithLips
        ZSWL = ZSectionsWithoutLips
        ''' <summary>
        ''' AS is a Visual Basic keyword, so the name must be bracketed here and wherever it is
        ''' used.
        ''' </summary>
        [AS] = EqualLegAnglesWithLips
        ASWL = EqualLegAnglesWithoutLips
        OUCS = HatSectionsWithoutLips
        BS = BoxTypeSections
        eyeCSectionWithLips = CSectionsWithLips
        eyeCSectionWithoutLips = CSectionsWithoutLips
        eyeZSectionWithLips = ZSectionsWithLips
        eyeZSectionWithoutLips = ZSectionsWithoutLips
        eyeEqualLegAngleWithLips = EqualLegAnglesWithLips
        eyeEqualLegAngleWithoutLips = EqualLegAnglesWithoutLips
        eyeHatSectionWithoutLips = HatSectionsWithoutLips
        eyeBoxTypeSection = BoxTypeSections
        eCFSTypeCSectionsWithLips = CSectionsWithLips
        eCFSTypeCSectionsWithoutLips = CSectionsWithoutLips
        eCFSTypeZSectionsWithLips = ZSectionsWithLips
        eCFSTypeZSectionsWithoutLips = ZSectionsWithoutLips
        eCFSTypeEqualLegAnglesWithLips = EqualLegAnglesWithLips
        eCFSTypeEqualLegAnglesWithoutLips = EqualLegAnglesWithoutLips
        eCFSTypeHatSectionsWithoutLips = HatSectionsWithoutLips
        eCFSTypeBoxTypesSections = BoxTypeSections
        C_Sect_W_lips = CSectionsWithLips
        C_Sect_W_O_lips = CSectionsWithoutLips
        Z_Sect_W_Lips = ZSectionsWithLips
        Z_Sect_W_O_Lips = ZSectionsWithoutLips
        L_Sect_W_Lips = EqualLegAnglesWithLips
        L_Sect_WO_Lips = EqualLegAnglesWithoutLips
        hat_section_W_O_lips = HatSectionsWithoutLips
        Box_type_Sect = BoxTypeSections
        CFSTypeCSection = CSectionsWithLips
        CFSTypeCSection_NoLip = CSectionsWithoutLips
        CFSTypeZSection = ZSectionsWithLips
        CFSTypeZSection_NoLip = ZSectionsWithoutLips
        CFSTypeEqualLegAngle = EqualLegAnglesWithLips
        CFSTypeEqualLegAngle_NoLip = EqualLegAnglesWithoutLips
        CFSTypeHatSection_NoLip = HatSectionsWithoutLips
        CFSTypeBoxSection = BoxTypeSections
        ' The label tables of 003 and 011 (TextPosition) name the types by their number.
        nType1 = 1 : nType2 = 2 : nType3 = 3 : nType4 = 4 : nType5 = 5 : nType6 = 6 : nType7 = 7 : nType8 = 8
        ''' <summary>
        ''' These names are plain numbers 1 to 8, so each equals the main type with the same number,
        ''' e.g. ZSection = 3 = ZSectionsWithLips, and passing it selects that type's table and
        ''' code.
        ''' </summary>
        UChannel = 1
        GirtChannel = 2
        ZSection = 3
        EAASubChannel = 4
        EAARemainderChannel = 5
        EAARemainderChannelWLip = 6
        AngleTypeEast = 7
        AngleTypeWest = 8
    End Enum

    ''' <summary>
    ''' Enumeration of Cold Formed Steel Dimension Types
    ''' </summary>
    ''' 
    Enum CFSDimensionTypes
        ''' <summary>
        ''' These values are row indexes into the first dimension of dblDimensionsTable; each column
        ''' of that table is one designation.
        ''' </summary>
        CFS_Height = 1
        CFS_Width = 2
        CFS_Thickness = 3
        CFS_FilletRadius = 4
        CFS_LipLength = 5
        CFS_LipAngle = 6
        ' The callers' spellings of the same dimensions (011).
        CFSDimensionHeight = CFS_Height
        CFSDimensionOverallWidth = CFS_Width
        CFSDimensionThickness = CFS_Thickness
        CFSDimensionFilletRadius = CFS_FilletRadius
        CFSDimensionLipLength = CFS_LipLength
        CFSDimensionLipAngle = CFS_LipAngle
        ' The label tables of 003 and 011 (TextPosition) and 003's DrawDynamicText name the
        ' dimensions by their place in the table, 1 to 6, whatever the label reads.
        nDimension1 = 1 : nDimension2 = 2 : nDimension3 = 3 : nDimension4 = 4 : nDimension5 = 5 : nDimension6 = 6
        ''' <summary>
        ''' These names are offset by one from the CFS_ names: eyeCFSHeight = 2 reads the CFS_Width
        ''' row, so the number, not the label, decides the row read.
        ''' </summary>
        eyeCFSLength = 1 : eyeCFSHeight = 2 : eyeCFSWidth = 3 : eyeCFSThickness = 4 : eyeCFSLipLength = 5 : eyeCFSLipAngle = 6
        ''' <summary>
        ''' Several names share rows: Flange and FlangeOut are both 2, FlangeIn equals Lip at 3, and
        ''' Thickness = 5 reads the CFS_LipLength row, not CFS_Thickness at 3.
        ''' </summary>
        Height = 1 : Flange = 2 : Lip = 3 : Radius = 4 : Thickness = 5 : FlangeOut = 2 : FlangeIn = 3
        HeightEAA = 1 : FlangeEAA = 2 : ThicknessEAA = 3 : RadiusEAA = 4
    End Enum


#End Region

#Region "Properties"

    ''' <summary>
    ''' CFSType property stores the Cold Formed Steel Type.
    ''' </summary>
    ''' 
    Public Property CFSType() As Short
        Get
            CFSType = m_intCFSType
        End Get
        Set(ByVal Value As Short)
            m_intCFSType = Value
        End Set
    End Property

    ''' <summary>
    ''' DesignationString property stores the Designation String.
    ''' </summary>
    ''' 
    Public Property DesignationString() As String
        Get
            DesignationString = m_strDesignation
        End Get
        Set(ByVal Value As String)
            m_strDesignation = Value
        End Set
    End Property

    ''' <summary>
    ''' Designations property gets total number of CFSDesignations.
    ''' </summary>
    ''' 
    Public ReadOnly Property Designations() As Integer
        Get
            ' Gives the highest column index of dblDimensionsTable, so it describes whichever
            ' table was loaded last, not necessarily this instance's CFSType.
            Designations = UBound(dblDimensionsTable, 2)
        End Get
    End Property

    ''' <summary>
    ''' Designation property stores the CFSDesignations.
    ''' </summary>
    ''' 
    Default Public ReadOnly Property Designation(ByVal lngIndex As Integer) As String
        Get
            ' The text is built from the loaded table's column lngIndex, not from
            ' DesignationString.
            Dim strWidth, strHeight, strThickness As String

            strHeight = Trim(Str(dblDimensionsTable(CFSDimensionTypes.CFS_Height, lngIndex)))
            strWidth = Trim(Str(dblDimensionsTable(CFSDimensionTypes.CFS_Width, lngIndex)))
            ' Thickness is scaled by 1000 before formatting, so a product of 75 gives "75"; Trim
            ' removes the leading space that Str adds for positive numbers.
            strThickness = Trim(Str(dblDimensionsTable(CFSDimensionTypes.CFS_Thickness, lngIndex) * 1000))

            ' A two-character thickness gets a leading zero, e.g. "75" becomes "075"; Mid(s, 1)
            ' returns the whole string, and other lengths stay as they are.
            If Len(strThickness) = 2 Then strThickness = "0" & Mid(strThickness, 1)

            Select Case m_intCFSType

                Case CFSTypes.CSectionsWithLips

                    ' The padding is 10 minus the height and width lengths, e.g. height "100" and
                    ' width "50" give 5 spaces, "100CS     50 x 075", so " x " lines up in every
                    ' row while both texts together fit in 10 characters.
                    Designation = strHeight & "CS" & Space(5 - Len(strHeight) + (5 - Len(strWidth))) & _
                                  strWidth & " x " & strThickness

                Case CFSTypes.CSectionsWithoutLips

                    Designation = strHeight & "CU" & Space(5 - Len(strHeight) + (5 - Len(strWidth))) & _
                                  strWidth & " x " & strThickness

                Case CFSTypes.ZSectionsWithLips

                    Designation = strHeight & "ZS" & Space(5 - Len(strHeight) + (5 - Len(strWidth))) & _
                                  strWidth & " x " & strThickness

                Case CFSTypes.ZSectionsWithoutLips

                    Designation = strHeight & "ZU" & Space(5 - Len(strHeight) + (5 - Len(strWidth))) & _
                                  strWidth & " x " & strThickness

                Case CFSTypes.EqualLegAnglesWithLips

                    Designation = strHeight & "LS" & Space(5 - Len(strHeight) + (5 - Len(strWidth))) & _
                                  strWidth & " x " & strThickness

                Case CFSTypes.EqualLegAnglesWithoutLips

                    Designation = strHeight & "LU" & Space(5 - Len(strHeight) + (5 - Len(strWidth))) & _
                                  strWidth & " x " & strThickness

                Case CFSTypes.HatSectionsWithoutLips

                    Designation = strHeight & "HU" & Space(5 - Len(strHeight) + (5 - Len(strWidth))) & _
                                  strWidth & " x " & strThickness

                Case CFSTypes.BoxTypeSections

                    Designation = strHeight & "BU" & Space(5 - Len(strHeight) + (5 - Len(strWidth))) & _
                                  strWidth & " x " & strThickness

                Case Else

                    ' A CFSType outside 1 to 8 yields an empty designation.
                    Designation = ""

            End Select

        End Get
    End Property

#End Region

#Region "Functions"

    ''' <summary>
    ''' Initialize the cross section dimensions table.
    ''' </summary>
    ''' 
    Public Sub SetDimensionsTable()

        ' Must run first: until the cache is loaded m_cachedList is Nothing and the lookup below
        ' would fail.
        FillStandardCache()

        ' Cold formed steels have no subtype, so 0 is passed as the shape argument that
        ' BeamStandards fills with its ShapeType.
        Dim listNeeded As FileDataList = m_cachedList.GetFileDataListByType(m_intCFSType, 0)

        ' Data from the text file takes precedence; the built-in tables below are used only when
        ' no valid list exists for this type.
        If FileDataList.ValidList(listNeeded) Then
            ColdFormedSteels.SetDimensionsFromFileData(listNeeded)

        Else

            ' A type outside 1 to 8 with no file data leaves dblDimensionsTable as it was.
            Select Case m_intCFSType

                Case CFSTypes.CSectionsWithLips
                    SetCSectionsWithLipsDimensions()

                Case CFSTypes.CSectionsWithoutLips
                    SetCSectionsWithoutLipsDimensions()

                Case CFSTypes.ZSectionsWithLips
                    SetZSectionsWithLipsDimensions()

                Case CFSTypes.ZSectionsWithoutLips
                    SetZSectionsWithoutLipsDimensions()

                Case CFSTypes.EqualLegAnglesWithLips
                    SetEqualLegAnglesWithLipsDimensions()

                Case CFSTypes.EqualLegAnglesWithoutLips
                    SetEqualLegAnglesWithoutLipsDimensions()

                Case CFSTypes.HatSectionsWithoutLips
                    SetHatSectionsWithoutLipsDimensions()

                Case CFSTypes.BoxTypeSections
                    SetBoxTypeSectionsDimensions()

            End Select

        End If

    End Sub

    ''' <summary>
    ''' Function to return the Cold Formed Steel Dimension.
    ''' </summary>
    ''' 
    Public Function GetDimension(ByRef intDimension As Short) As Double

        ' intDimension is a row number from CFSDimensionTypes; DesignationString must be set
        ' first, since nothing else in this class assigns m_strDesignation.
        GetDimension = GetCFSDimension(m_intCFSType, intDimension, m_strDesignation)

    End Function

    ''' <summary>
    ''' Fill the cached file data information.
    ''' </summary>
    ''' 
    Private Sub FillStandardCache()

        ' Once loaded, the list is never reread, so later edits to the text file are not seen by
        ' later calls; the same reader serves the hot formed beam file.
        If m_cachedList Is Nothing Then

            m_cachedList = NewFileIO.ReadAllBeamData(COLD_FORMED_STEELS_FILE_NAME)

        End If

    End Sub


#End Region

End Class
