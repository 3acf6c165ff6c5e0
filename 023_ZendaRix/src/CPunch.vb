Imports System.Drawing
Imports System.Runtime.InteropServices
Imports SelroRo
Imports FendaLor
Imports DordaTra

''' <summary>
''' The Guid and ProgId fix the COM identity of this class. Clients registered against them stop
''' finding it if either changes. ClassInterfaceType.None means no class interface is generated for
''' COM.
''' </summary>
<Guid("25B2E9F8-31AB-4C91-A58B-8651AB800BEB"), ClassInterface(ClassInterfaceType.None), ProgId("ZendaRix.CPunch")>
Public Class CPunch

#Region "Events"

    ''' <summary>
    ''' Every event argument is ByRef so handlers can hand values back: the picture here, the
    ''' verdict in ValidateField, and the geometry in UpdateGeometry.
    ''' </summary>
    Public Event GetDiagramPicture(ByRef Picture As Image)
    Public Event ValidateField(ByRef Field As Integer, ByRef Value As Double, ByRef ExpressionServer As FendaLor.ExpressionServer, ByRef ValueOK As Boolean)
    Public Event UpdateGeometry(ByRef PathComponents As Object, ByRef Dimensions As CDimensionTable)

#End Region

#Region "Variables"

    Private m_bHasStandards As Boolean 'Does the punch have standards?
    Private m_bUsingStandards As Boolean 'Is the punch using standard dimensions?
    Private m_lStandardIndex As Integer 'Index into standard dimension table

    ''' <summary>
    ''' The shape and the SMExtrudeSC component are late-bound Objects, so their members are only
    ''' resolved at run time.
    ''' </summary>
    Private m_objPunch As Object 'Shape
    Private m_objSMExtrudeSC As Object 'SMExtrudeSC
    Private m_cStandardDimensions As CDimensionTable 'Contains Standard dimensions from standard dimension table
    Private m_cCurrentDimensions As CDimensionTable 'Contains dimensions from the profile

    Private m_dSheetThickness As Double

    Private m_bLengthUnitsInPageUnits As Boolean 'Determines if Length units in CDimension Table are in currrent page units
    ''' <summary>
    ''' The two flag arrays and the three name arrays are sized to m_lFields + 1 and used from index
    ''' 1. Element 0 is never set.
    ''' </summary>
    Private m_bColumnUsesPageLengthUnits() As Boolean 'Boolean array having one value for each field --True if field is Length, false otherwise
    Private m_dPageLengthUnitScale As Double 'Value of page units for length dimension

    Private m_bAngleUnitsInPageUnits As Boolean 'Determines if Angle units in CDimension Table are in currrent page units
    Private m_bColumnIsAngleUnit() As Boolean 'Boolean array having one value for each field --True if field is angle, false otherwise
    Private m_dPageAngleUnitScale As Double 'Value of page units for angle dimension

    Private m_lFields As Integer 'Number of fields in dimension table
    Private m_lStandards As Integer 'Number of standards
    Private m_szFieldNames() As String 'Array of field names
    Private m_szFieldVariableNames() As String 'Array of field variable names
    Private m_szFieldDescriptions() As String 'Array of field descriptions

    Private m_cEditFormInstance As UIForm 'Edit form instance


    ''' <summary>
    ''' This is 0 after construction and is set to 1 when InitializeEdit fails. Edit returns it once
    ''' the dialog closes.
    ''' </summary>
    Private m_iTransactionFlags As Short ' Flags used with error control

#End Region

#Region "Constructors"
    '====================================================================
    ' Class Name : CPunch
    ' Method Name: CPunch
    ' Inputs     : NONE
    ' Outputs    : NONE
    ' Comments   : constructor
    '====================================================================
    Public Sub New()
        
        MyBase.New()
        
        m_objPunch = Nothing
        m_objSMExtrudeSC = Nothing
        m_cStandardDimensions = Nothing
        m_cCurrentDimensions = Nothing
        m_cEditFormInstance = Nothing

        m_lFields = 0
        m_lStandards = 0

        m_bLengthUnitsInPageUnits = False
        m_bAngleUnitsInPageUnits = False
        m_iTransactionFlags = 0


    End Sub

#End Region

#Region "Methods"

    '====================================================================
    ' Class Name : CPunch
    ' Method Name: CleanupObjects
    ' Inputs     : NONE
    ' Outputs    : NONE
    ' Comments   : Set each object to Nothing
    '====================================================================
    Public Sub CleanupObjects()

        m_objPunch = Nothing

        m_objSMExtrudeSC = Nothing
        m_cStandardDimensions = Nothing
        m_cCurrentDimensions = Nothing
        m_cEditFormInstance = Nothing
        ' Forces a collection after the references are dropped, so unreachable wrappers for the
        ' COM objects are collected now rather than later.
        GC.Collect()

    End Sub

    '********************************************************************
    ' FUNCTION : DisplayHelp
    '
    ' PURPOSE  : Displays the help file associated with the punch.  This is
    '            used when there is no ICAOHelp file
    '
    ' RETURNS  : NONE
    '
    '********************************************************************
    Public Sub DisplayHelp(ByRef HelpID As Integer)

        Dim iIronCadHwnd As Integer, iCommand As Integer, szFileName As String

        szFileName = m_objPunch.Application.FullHelpName
        iIronCadHwnd = m_objPunch.Application.HWnd
        iCommand = 0

        Call DisplayHelpTopic(iIronCadHwnd, szFileName, HelpID, iCommand)

    End Sub

    '********************************************************************
    ' FUNCTION : InitializeUpdateProject
    '
    ' PURPOSE  : Initializes variables in punch project according to 
    '            dimension table values.  This function is called from
    '            the UpdatePunch function in the VB_LWA section of the
    '            main punch project
    ' RETURNS  : NONE
    '
    '********************************************************************
    Public Function InitializeUpdate(ByRef Shape As Object) As Boolean


        Dim iFIndex As Integer 'Field index
        Dim objPage As Object
        Dim bOK As Boolean

        bOK = True

        'Store Shape in variable
        m_objPunch = Shape

        ' With no component of this type there is nothing to read, and the function returns False
        ' without touching any dimensions.
        If m_objPunch.Components(CType(63, EyeShapeComponentTypes)).Count >= 1 Then

            'Obtain SMExtrudeSC component
            m_objSMExtrudeSC = m_objPunch.Components(CType(63, EyeShapeComponentTypes)).Item(1)

            'Is SMExtrudeSC using a Standard?
            If m_objSMExtrudeSC.TableUsed Then

                'Create standard dimension table object
                m_cStandardDimensions = m_objSMExtrudeSC.GetVBDimTable()

                'Set std. punch used flag
                m_bUsingStandards = True

                'Get current std.
                m_lStandardIndex = m_objSMExtrudeSC.RowIndex + 1

                'Obtain std. dimensions
                m_cStandardDimensions.GetTableDimensions(m_lStandards, m_lFields)
            Else
                'Set using standards flag 
                m_bUsingStandards = False

                ' GetTableDimensions below writes this table's row count into m_lStandards, so on
                ' this path the value is not a count of standards.
                m_cCurrentDimensions = m_objSMExtrudeSC.CurrentToolParams

                'Obtain current dimensions
                m_cCurrentDimensions.GetTableDimensions(m_lStandards, m_lFields)

            End If

            'Are there fields and standards?

            If m_lStandards > 0 And m_lFields > 0 Then

                ' The flag arrays are sized only after the field count is known. For example, 4
                ' fields give 5 elements, indexes 0 to 4.
                ReDim m_bColumnUsesPageLengthUnits(m_lFields)
                ReDim m_bColumnIsAngleUnit(m_lFields)

                'Set column flags for punch.
                'Change this section for each new punch

                For iFIndex = 1 To m_lFields

                    'Set length flag to false for all fields
                    m_bColumnUsesPageLengthUnits(iFIndex) = False
                    ' With every flag False, the unit properties have no columns selected to
                    ' convert until a caller sets flags through FieldUsesPageLengthUnits and
                    ' FieldUsesPageAngleUnits.
                    m_bColumnIsAngleUnit(iFIndex) = False

                Next   'iFIndex

                'Get Length unit scale values from Page.
                objPage = m_objPunch.Application.ActivePage

                m_dPageLengthUnitScale = objPage.UnitsScale(EyeUnitTypes.eyeUTLength)
                m_dPageAngleUnitScale = objPage.UnitsScale(EyeUnitTypes.eyeUTAngle)

            Else

                ' An empty table gives False, but the sheet thickness below is still read.
                bOK = False

            End If

            Call InitializeSheetThickness()

        Else 'extrude shape count >= 1

            bOK = False

        End If

        InitializeUpdate = bOK

        objPage = Nothing
    End Function

    '********************************************************************
    ' FUNCTION : Update
    '
    ' PURPOSE  : updates shape from current chart parameters or from
    '            current standard according to users choice.
    '
    ' RETURNS  : 0   if successful
    '            1   if error
    '********************************************************************
    Public Function Update() As Integer

        Dim cUpdateTable As CDimensionTable 'Dimension table to update from
        Dim objExtrudeComponent As Object 'extrude SC of punch
        Dim objProfileComponents As Object 'component collection for the profile of extrude SC
        Dim lProfileComponentCount As Integer  'Number of components in the profile of extrude SC
        Dim lProfileComponentIndex As Integer  'Index into profile component collection

        ' The dimensions copied below are taken while lengths are in page units. This method does
        ' not switch them back.
        Me.LengthUnitsInPageUnits = True
        'Are we updating from current parameters or a standard?
        cUpdateTable = New CDimensionTable()
        If m_bUsingStandards Then
            'Update from a standard. Obtain from the standard table
            'copy the dimensions into the update table
            cUpdateTable.CopyRows(m_cStandardDimensions, m_lStandardIndex, 1)
        Else
            'Updating from the current parameters
            cUpdateTable.CopyDimensionTable(m_cCurrentDimensions)
        End If       'updating from a standard


        'Code added to delete the profile of the extrude SC
        objExtrudeComponent = m_objPunch.Components(CType(15, EyeShapeComponentTypes)).Item(1)
        objProfileComponents = objExtrudeComponent.Profile.Components(EyeShapeComponentTypes.eyeEdgeShapeComponent)


        ' The count is captured once because each Remove shrinks the collection.
        lProfileComponentCount = objProfileComponents.Count()

        For lProfileComponentIndex = 1 To lProfileComponentCount
            ' Items are removed from the last to the first so that the remaining indexes stay
            ' valid. With 3 items this removes Item(3), Item(2), then Item(1).
            objProfileComponents.Remove(objProfileComponents.Item(lProfileComponentCount + 1 - lProfileComponentIndex))
        Next

        ' This runs after every edge is gone and before the UpdateGeometry handler adds new ones.
        Call objExtrudeComponent.ResetCurveIDs()


        'Change any angle dimensions to degrees for display on form
        cUpdateTable = GetAnglesInDegreesFromRadians(cUpdateTable, m_bColumnIsAngleUnit, m_lFields)

        'Call user function with dimensions in cUpdateTable

        RaiseEvent UpdateGeometry(objProfileComponents, cUpdateTable)

        'Cleanup
        objExtrudeComponent = Nothing
        objProfileComponents = Nothing

        cUpdateTable = Nothing
        Update = 0

    End Function

    '********************************************************************
    ' FUNCTION : Edit
    '
    ' PURPOSE  : Calls the function ShowEditForm which displays the 
    '            punch edit form
    '
    ' RETURNS  : 0   if successful
    '            1   if error
    '********************************************************************
    Public Function Edit() As Integer

        'Create edit form instance
        m_cEditFormInstance = New UIForm()

        'Assign number of fields
        m_cEditFormInstance.NumberOfFields = m_lFields

        'Set all fields to be in page units
        Me.AngleUnitsInPageUnits = True
        ' Both unit flags are switched before InitializeFields so the form reads every flagged
        ' column in page units.
        Me.LengthUnitsInPageUnits = True

        m_cEditFormInstance.InitializeFields(Me)

        'Set Server status for instance of form
        m_cEditFormInstance.SetServerStatus(True)

        'Show form
        m_cEditFormInstance.ShowDialog()


        'Empty pointers
        m_cEditFormInstance.Dispose()
        m_cEditFormInstance = Nothing

        ' The form receives Me in InitializeFields, so this value reflects any TransactionFlags
        ' set during the dialog.
        Return m_iTransactionFlags

    End Function

#End Region

#Region "Properties"

    'AngleToDegreeRatio
    '------------------
    Public ReadOnly Property AngleToDegreeRatio() As Double
        Get
            'Return conversion ratio

            Return m_dPageAngleUnitScale * 57.29577951308238

        End Get
    End Property

    '
    ' Read/Write.  Default: False
    ' Specifies whether angle flagged fields in the dimension 
    ' table use the page units or not.
    '
    Public Property AngleUnitsInPageUnits() As Boolean
        Get

            Return m_bAngleUnitsInPageUnits

        End Get
        Set(ByVal Value As Boolean)

            Dim dConversionRatio As Double

            ' The guard makes repeated assignments of the same value harmless. Without it, each
            ' assignment would scale the columns again.
            If m_bAngleUnitsInPageUnits <> Value Then

                If Value Then
                    ' Setting True divides by the page scale and setting False multiplies by it,
                    ' so a True/False round trip restores the stored values. For example, a scale
                    ' of 2 gives a ratio of 0.5 one way and 2 the other.
                    dConversionRatio = 1.0# / m_dPageAngleUnitScale
                Else
                    dConversionRatio = m_dPageAngleUnitScale
                End If

                ' Both tables are scaled, although either may be Nothing depending on which
                ' Initialize path ran and which branch it took.
                m_cStandardDimensions = MultiplyColumnsByValue _
                        (m_cStandardDimensions, m_bColumnIsAngleUnit, dConversionRatio, m_lFields)
                m_cCurrentDimensions = MultiplyColumnsByValue _
                        (m_cCurrentDimensions, m_bColumnIsAngleUnit, dConversionRatio, m_lFields)

                ' The flag changes only after both tables are scaled, so it always describes the
                ' units the tables hold.
                m_bAngleUnitsInPageUnits = Value

            End If

        End Set
    End Property

    'LengthUnitsInPageUnits
    '----------------------
    Public Property LengthUnitsInPageUnits() As Boolean

        Get

            LengthUnitsInPageUnits = m_bLengthUnitsInPageUnits

        End Get

        Set(ByVal Value As Boolean)

            Dim dConversionRatio As Double

            If m_bLengthUnitsInPageUnits <> Value Then

                If Value Then
                    ' Same rule as the angle setter, applied to the length-flagged columns with
                    ' the page length scale.
                    dConversionRatio = 1.0# / m_dPageLengthUnitScale
                Else
                    dConversionRatio = m_dPageLengthUnitScale
                End If


                m_cStandardDimensions = MultiplyColumnsByValue _
                                (m_cStandardDimensions, m_bColumnUsesPageLengthUnits, dConversionRatio, m_lFields)
                m_cCurrentDimensions = MultiplyColumnsByValue _
                                (m_cCurrentDimensions, m_bColumnUsesPageLengthUnits, dConversionRatio, m_lFields)

                m_bLengthUnitsInPageUnits = Value

            End If  'If Pg units aren't Current coordinate units 

        End Set
    End Property

    'SheetThickness
    '----------------------
    Public ReadOnly Property SheetThickness() As Double

        Get

            SheetThickness = m_dSheetThickness

        End Get

    End Property

    'TransactionFlags
    '----------------
    Public Property TransactionFlags() As Short

        Get

            Return m_iTransactionFlags

        End Get

        Set(ByVal Value As Short)

            m_iTransactionFlags = Value

        End Set

    End Property

    ''' <summary>
    ''' This is the class's default property, so punch(i) reads the angle flag of field i. Valid
    ''' indexes run from 1 to the field count and exist only after an Initialize call. Unlike the
    ''' string properties there is no range check, so an index outside the array throws
    ''' IndexOutOfRangeException.
    ''' </summary>
    Default Public Property FieldUsesPageAngleUnits(ByVal Index As Integer) As Boolean

        Get
            FieldUsesPageAngleUnits = m_bColumnIsAngleUnit(Index)
        End Get
        Set(ByVal Value As Boolean)
            m_bColumnIsAngleUnit(Index) = Value
        End Set

    End Property

    Public Property FieldUsesPageLengthUnits(ByVal Index As Integer) As Boolean

        Get
            Return m_bColumnUsesPageLengthUnits(Index)
        End Get
        Set(ByVal Value As Boolean)

            m_bColumnUsesPageLengthUnits(Index) = Value

        End Set
    End Property


    'StandardIndex
    '-----------
    Public Property StandardIndex() As Integer

        Get
            Return m_lStandardIndex
        End Get
        Set(ByVal Value As Integer)
            m_lStandardIndex = Value
        End Set

    End Property

    'Standard
    '----------------
    Public ReadOnly Property Standard(ByVal RowIndex As Integer, ByVal Field As Integer) As Double
        Get
            ' RowIndex uses the same one-based row numbering as StandardIndex.
            Standard = m_cStandardDimensions.GetValue(RowIndex, Field)
        End Get
    End Property

    'Custom
    '----------------
    Public ReadOnly Property Custom(ByVal Field As Integer) As Double
        Get
            ' Custom values always live in row 1 of the current table.
            Custom = m_cCurrentDimensions.GetValue(1, Field)
        End Get
    End Property

    'NumberOfStandards
    '-----------------
    Public ReadOnly Property NumberOfStandards() As Integer

        Get

            NumberOfStandards = m_lStandards

        End Get

    End Property

    ' UsingStandards
    ' ----------------
    ' Read/Write.  Default: False
    ' Indicates whether to update the punch using the current
    ' standard or use the custom dimensions.
    '
    Public Property UsingStandards() As Boolean

        Get

            Return m_bUsingStandards

        End Get

        Set(ByVal Value As Boolean)

            m_bUsingStandards = Value

        End Set

    End Property

    'HasStandards
    '------------
    Public ReadOnly Property HasStandards() As Boolean

        Get
            'Returns whether the punch has standards.

            Return m_bHasStandards

        End Get

    End Property

    'Punch
    Public ReadOnly Property Punch() As Object

        Get

            Punch = m_objPunch

        End Get
    End Property


    '
    ' DiagramPicture
    ' -----------------
    ' Read-only AND General.  Default: Nothing
    ' Specifies the image to be displayed on the edit form.
    '
    Public ReadOnly Property DiagramPicture() As Image

        Get

            Dim objImage As Image = Nothing
            ' The handler fills the ByRef image. With no handler attached this returns Nothing.
            RaiseEvent GetDiagramPicture(objImage)
            Return objImage

        End Get

    End Property

    '
    ' FieldDescription
    ' ----------------
    ' Read/write.  Default: Empty string
    ' Specifies the description for a given field in the dimension
    ' table.  
    '
    Public Property FieldDescription(ByVal Index As Integer) As String

        Get
            ' Indexes outside 1 to the field count read as an empty string, and writes to them are
            ' ignored. The name arrays are sized only in InitializeEdit.
            If Index > 0 And Index <= m_lFields Then
                FieldDescription = m_szFieldDescriptions(Index)
            Else
                FieldDescription = String.Empty
            End If
        End Get


        Set(ByVal Value As String)

            If Index > 0 And Index <= m_lFields Then
                m_szFieldDescriptions(Index) = Value
            End If

        End Set
    End Property 'FieldDescription

    '
    ' FieldVariableName
    ' -----------------
    ' Read/write.  Default: Empty string
    ' Specifies the variable name for a given field in the dimension
    ' table.  
    '
    Public Property FieldVariableName(ByVal Index As Integer) As String

        Get

            If Index > 0 And Index <= m_lFields Then
                Return m_szFieldVariableNames(Index)
            Else
                Return String.Empty
            End If

        End Get


        Set(ByVal Value As String)

            If Index > 0 And Index <= m_lFields Then
                m_szFieldVariableNames(Index) = Value
            End If

        End Set
    End Property

    '
    ' FieldUserName
    ' ----------------
    ' Read/write.  Default: Empty string
    ' Specifies the User name for a given field in the dimension
    ' table.
    '
    Public Property FieldUserName(ByVal Index As Integer) As String

        Get


            If Index > 0 And Index <= m_lFields Then
                Return m_szFieldNames(Index)
            Else
                Return String.Empty
            End If

        End Get


        Set(ByVal Value As String)

            If Index > 0 And Index <= m_lFields Then
                m_szFieldNames(Index) = Value
            End If


        End Set

    End Property


#End Region

#Region "Private Functions"

    ''' <summary>
    ''' Clears the profile, raises UpdateGeometry with lengths in page units and angles in stored
    ''' units, then writes the chosen standard or the custom dimensions back to the component.
    ''' </summary>
    Public Sub UpdateGeometry_Renamed()

        Dim lProfileComponentIndex As Integer  'Index into profile component collection 
        Dim lProfileComponentCount As Integer  'Number of components in the profile of extrude SC
        Dim cUpdateTable As CDimensionTable 'Dimension table to update from
        Dim objProfileComponents As Object
        Dim objExtrudeComponent As Object 'extrude SC of punch


        'Code added to delete all the components in the profile of extrude SC
        objExtrudeComponent = m_objPunch.Components(CType(15, EyeShapeComponentTypes)).Item(1)
        objProfileComponents = objExtrudeComponent.Profile.Components(EyeShapeComponentTypes.eyeEdgeShapeComponent)

        lProfileComponentCount = objProfileComponents.Count()

        For lProfileComponentIndex = 1 To lProfileComponentCount
            objProfileComponents.Remove(objProfileComponents.Item(lProfileComponentCount + 1 - lProfileComponentIndex))
        Next

        Call objExtrudeComponent.ResetCurveIDs()

        'First, convert all angle dimensions to page units
        Me.AngleUnitsInPageUnits = False

        ' Angles are forced back to stored units and lengths to page units before the update table
        ' is copied. The order matters because the copy takes whatever units the tables hold.
        Me.LengthUnitsInPageUnits = True

        'Are we updating from current parameters or a standard?
        cUpdateTable = New CDimensionTable()

        If m_bUsingStandards Then
            'Update from a standard. Obtain from the standard table 
            'copy the dimensions into the update table
            cUpdateTable.CopyRows(m_cStandardDimensions, m_lStandardIndex, 1)
        Else
            'Updating from the current parameters
            cUpdateTable.CopyDimensionTable(m_cCurrentDimensions)
        End If       'updating from a standard

        'Change any angle dimensions to degrees for display on form
        cUpdateTable = GetAnglesInDegreesFromRadians(cUpdateTable, m_bColumnIsAngleUnit, m_lFields)

        'Call user function to get updated geometry
        RaiseEvent UpdateGeometry(objProfileComponents, cUpdateTable)


        'Change the displayed units back to the current units
        LengthUnitsInPageUnits = False

        'If using standards, set the current std. on the component

        If m_bUsingStandards Then
            ' StandardIndex is one-based and RowIndex is zero-based. For example, standard 3 is
            ' written as RowIndex 2.
            m_objSMExtrudeSC.RowIndex = m_lStandardIndex - 1
            m_objSMExtrudeSC.TableUsed = True
        Else
            'If not using standards, update the parameters with our dimensions
            m_objSMExtrudeSC.CurrentToolParams = m_cCurrentDimensions
        End If

        'Cleanup
        objExtrudeComponent = Nothing
        objProfileComponents = Nothing
        cUpdateTable = Nothing

    End Sub

    Public Function IsFieldValueOK(ByRef Field As Integer, ByRef Value As Double, ByRef ExpressionServer As FendaLor.ExpressionServer) As Boolean
        Dim bValueOK As Boolean

        bValueOK = True
        ' bValueOK starts True, so a value is accepted when no handler is attached. Handlers may
        ' also change Field and Value, because both are passed ByRef.
        RaiseEvent ValidateField(Field, Value, ExpressionServer, bValueOK)
        IsFieldValueOK = bValueOK

    End Function


    '********************************************************************
    ' FUNCTION : StoreCurrentDimensions
    '
    ' PURPOSE  : Store the current dimensions in a variable for undo and delete
    '            functions.
    ' INPUTS   : CustomDimensions: Custom dimensions in the current unit scale
    '**********************************************************************

    Public Sub SetCustomDimensions(ByRef CustomDimensions As CDimensionTable)
        ' The caller's table is copied into a new one rather than kept, so later edits to the
        ' caller's table do not reach this punch.
        If Not m_cCurrentDimensions Is Nothing Then
            m_cCurrentDimensions = Nothing
        End If
        m_cCurrentDimensions = New CDimensionTable()
        m_cCurrentDimensions.CopyDimensionTable(CustomDimensions)
    End Sub


    '********************************************************************
    ' PROCEDURE : InitializeSheetThickness
    '
    ' PURPOSE  : Get the sheet thickness from the Solid component variables
    '            of the punch
    '
    ' INPUTS   : NONE
    '*******************************************************************
    Private Sub InitializeSheetThickness()
        Dim objSolidComp As Object

        ' If either variable read fails, the assignment is skipped and m_dSheetThickness keeps its
        ' previous value, which is 0 on a new instance.
        On Error Resume Next
        objSolidComp = m_objSMExtrudeSC

        ' The thickness is the sum of the two solid variables. For example, 1.0 and 0.5 give 1.5.
        m_dSheetThickness = objSolidComp.Variable(CType(55, EyeSolidComponentVariables)).Value + _
            objSolidComp.Variable(CType(56, EyeSolidComponentVariables)).Value

        objSolidComp = Nothing
        ' Restores normal error handling for the caller.
        On Error GoTo 0
    End Sub
#End Region
    '********************************************************************
    ' FUNCTION : InitializeEditProject
    '
    ' PURPOSE  : gets shape from IronCAD, determines if it has a std., etc.
    '
    ' INPUTS   : NONE
    '
    ' RETURNS  : True     if success
    '            False    if error
    '********************************************************************
    Public Function InitializeEdit(ByRef Shape As Object) As Boolean


        Dim bOK As Boolean, iFIndex As Integer
        Dim objPage As Object


        bOK = True
        'Store Shape in variable
        m_objPunch = Shape


        If m_objPunch.Components(CType(63, EyeShapeComponentTypes)).Count >= 1 Then
            'Obtain SMExtrudeSC component
            m_objSMExtrudeSC = m_objPunch.Components(CType(63, EyeShapeComponentTypes)).Item(1)
        Else
            bOK = False
        End If

        If bOK Then
            'Does the punch have a standard?
            If m_objSMExtrudeSC.IsTableAvailable Then

                'Set the standards flag
                m_bHasStandards = True

                'Create standard dimension table
                m_cStandardDimensions = m_objSMExtrudeSC.GetVBDimTable()

                'Get number of fields and standards
                m_cStandardDimensions.GetTableDimensions(m_lStandards, m_lFields)
            Else
                'Set the standards flag
                m_bHasStandards = False
                ' Without a table the counts are cleared here and then taken from
                ' CurrentToolParams below.
                m_lStandards = 0
                m_lFields = 0
            End If 'Does it have standards?

            If m_bHasStandards Then

                ' On this path m_lFields comes from the standard table, even when the custom
                ' dimensions are the ones in use.
                If m_objSMExtrudeSC.TableUsed Then
                    'Is punch using a Standard?

                    m_bUsingStandards = True

                    'Get current std.
                    m_lStandardIndex = m_objSMExtrudeSC.RowIndex + 1

                Else
                    'Update from current parameters
                    m_bUsingStandards = False
                    m_cCurrentDimensions = m_objSMExtrudeSC.CurrentToolParams
                End If

            Else
                'Not using standards
                m_bUsingStandards = False
                'Update from current parameters
                m_cCurrentDimensions = m_objSMExtrudeSC.CurrentToolParams
                ' This overwrites m_lStandards with the row count of the current parameters table.
                m_cCurrentDimensions.GetTableDimensions(m_lStandards, m_lFields)
            End If

            'Get length units
            objPage = m_objPunch.Application.ActivePage

            'Get Length unit scale values from Page.
            m_dPageLengthUnitScale = objPage.UnitsScale(EyeUnitTypes.eyeUTLength)
            m_dPageAngleUnitScale = objPage.UnitsScale(EyeUnitTypes.eyeUTAngle)

            ReDim m_bColumnUsesPageLengthUnits(m_lFields)
            ReDim m_bColumnIsAngleUnit(m_lFields)

            For iFIndex = 1 To m_lFields

                'Set length flag to false for all fields
                m_bColumnUsesPageLengthUnits(iFIndex) = False

                m_bColumnIsAngleUnit(iFIndex) = False
            Next

            Call InitializeSheetThickness()

            ' The name arrays are sized only here, after the field count is final.
            ReDim m_szFieldNames(m_lFields)
            ReDim m_szFieldVariableNames(m_lFields)
            ReDim m_szFieldDescriptions(m_lFields)

        End If

        If bOK = False Then
            ' A failed initialization is reported through TransactionFlags as well as through the
            ' False return value.
            m_iTransactionFlags = 1
        End If

        InitializeEdit = bOK
        objPage = Nothing
    End Function
End Class
