' Wraps the forming component of a host shape so that its dimensions can be edited in a dialog and
' pushed back out as geometry. One of the three Initialize methods must succeed first. Each binds
' the shape, takes its first forming component and collects its forming shapes. It then loads
' either the standards table or the custom dimension table and reads the page unit scales. Edit
' shows the dialog. Update, UpdateGeometry_Renamed and UpdateThickness_Renamed raise events that
' carry the shape array, the dimensions and the sheet thickness to whatever handler rebuilds the
' geometry. Both dimension tables are rescaled in place whenever the unit-mode properties flip, so
' their contents depend on those flags.
Imports DordaTra
Imports System.Runtime.InteropServices

''' <summary>
''' Exposed to COM with ClassInterfaceType.None, so no automatic class interface is generated, and
''' the ProgId lets COM clients create it by name.
''' </summary>
<Guid("25B2E9E8-31AB-4C91-A58B-8651AB800BEB"), ClassInterface(ClassInterfaceType.None), ProgId("ZendaRix.CForm")> Public Class CForm

    ''' <summary>
    ''' Late-bound shape given to an Initialize method; its Application supplies the help file,
    ''' window handle, active page and dialog precision.
    ''' </summary>
    Private m_objForm As Object
    ''' <summary>
    ''' First forming component of that shape; it supplies the sheet thickness, the standards table
    ''' and the current parameters, and UpdateGeometry_Renamed writes the chosen row or parameters
    ''' back to it.
    ''' </summary>
    Private m_objSMFormSC As Object

    ''' <summary>
    ''' Rebuilt by GetFormingShapes and passed by reference to every geometry and thickness handler.
    ''' </summary>
    Private m_cFormingShapeArray As SelroRo.CShapeArray

    ''' <summary>
    ''' Column count of the loaded table; every 1-based per-field array is sized from it, so it must
    ''' be set before InitializeUnits runs.
    ''' </summary>
    Private m_lFields As Integer
    Private m_lStandards As Integer

    ''' <summary>
    ''' Sized 0..m_lFields with slot 0 unused; the name accessors only touch indexes 1..m_lFields.
    ''' </summary>
    Private m_szFieldNames() As String
    Private m_szFieldVariableNames() As String
    Private m_szFieldDescriptions() As String

    Private m_bHasStandards As Boolean

    Private m_bUsingStandards As Boolean
    ''' <summary>
    ''' 1-based row in the standards table, while the component's RowIndex is 0-based, hence the +1
    ''' on load and -1 on write-back.
    ''' </summary>
    Private m_lStandardIndex As Integer

    ''' <summary>
    ''' Standards hold many rows; current dimensions hold the custom values in row 1, which is the
    ''' row read by Custom and given the sheet thickness markers.
    ''' </summary>
    Private m_cStandardDimensions As SelroRo.CDimensionTable
    Private m_cCurrentDimensions As SelroRo.CDimensionTable

    Private m_dSheetThickness As Double

    ''' <summary>
    ''' Returned by Edit; only changed through the TransactionFlags property.
    ''' </summary>
    Private m_iTransactionFlags As Short

    ''' <summary>
    ''' True by default, which means the last two columns are treated as max and min sheet
    ''' thickness.
    ''' </summary>
    Private m_bMinMaxSheetThicknessExist As Boolean

    Private m_cEditFormInstance As frmForming

    Private m_lDialogPrecision As Integer

    ''' <summary>
    ''' Track whether the flagged columns of both tables currently hold page-unit values, so each
    ''' scaling is applied only once per change.
    ''' </summary>
    Private m_bLengthUnitsInPageUnits As Boolean
    Private m_bAngleUnitsInPageUnits As Boolean

    ''' <summary>
    ''' Read from the active page in InitializeUnits; converting into page units divides by these,
    ''' converting back multiplies.
    ''' </summary>
    Private m_dPageLengthUnitScale As Double
    Private m_dPageAngleUnitScale As Double

    ''' <summary>
    ''' Per-column flags, 1-based, all False after InitializeUnits until set through the
    ''' FieldUsesPage* properties; only flagged columns are rescaled.
    ''' </summary>
    Private m_bColumnUsesPageLengthUnits() As Boolean
    Private m_bColumnIsAngleUnit() As Boolean

    Public Event GetDiagramPicture(ByRef Picture As System.Drawing.Image)
    ''' <summary>
    ''' Handlers may clear ValueOK to reject Value; IsFieldValueOK starts it as True.
    ''' </summary>
    Public Event ValidateField(ByRef Field As Integer, ByRef Value As Double, ByRef ExpressionServer As FendaLor.ExpressionServer, ByRef ValueOK As Boolean)
    ''' <summary>
    ''' Handlers receive dimensions with lengths in page units and angle columns passed through
    ''' GetAnglesInDegreesFromRadians.
    ''' </summary>
    Public Event UpdateGeometry(ByRef FormingShapeArray As SelroRo.CShapeArray, ByRef Dimensions As SelroRo.CDimensionTable, ByRef SheetThickness As Double)
    Public Event UpdateThickness(ByRef FormingShapeArray As SelroRo.CShapeArray, ByRef Dimensions As SelroRo.CDimensionTable, ByRef SheetThickness As Double)

    Public Sub New()
        m_objForm = Nothing
        m_objSMFormSC = Nothing
        m_cFormingShapeArray = Nothing
        m_cEditFormInstance = Nothing
        m_cStandardDimensions = Nothing
        m_cCurrentDimensions = Nothing
        m_bLengthUnitsInPageUnits = False
        m_bAngleUnitsInPageUnits = False
        m_bMinMaxSheetThicknessExist = True
        m_iTransactionFlags = 0
    End Sub

    ''' <summary>
    ''' Drops every held reference and forces a garbage collection so released objects are reclaimed
    ''' now rather than at some later collection.
    ''' </summary>
    Public Sub CleanupObjects()
        ' We have to manually empty them from the memory before the terminate event is fired off.

        m_objForm = Nothing
        m_objSMFormSC = Nothing

        m_cFormingShapeArray = Nothing

        m_cEditFormInstance = Nothing

        m_cStandardDimensions = Nothing
        m_cCurrentDimensions = Nothing

        GC.Collect()

    End Sub

    ''' <summary>
    ''' Requires m_objForm to be set, since the help file name and owner window come from the
    ''' shape's Application.
    ''' </summary>
    Public Sub DisplayHelp(ByRef HelpID As Integer)
        Dim int_cmd As Integer
        Dim str_HelpFile As String
        Dim int_HWnd As Integer

        int_cmd = 0
        str_HelpFile = m_objForm.Application.FullHelpName
        int_HWnd = m_objForm.Application.HWnd

        ' Display the help file
        Utils.DisplayHelpTopic(int_HWnd, str_HelpFile, HelpID, int_cmd)

    End Sub

    Public ReadOnly Property AngleToDegreeRatio() As Double
        Get
            ' Example: a page angle scale of 1 gives 180/π, about 57.2958.
            AngleToDegreeRatio = m_dPageAngleUnitScale * (180.0# / Math.PI)
        End Get
    End Property

    Public ReadOnly Property SheetThickness() As Double
        Get
            SheetThickness = m_dSheetThickness
        End Get
    End Property

    Public Property TransactionFlags() As Short
        Get
            TransactionFlags = m_iTransactionFlags
        End Get
        Set(ByVal Value As Short)
            m_iTransactionFlags = Value
        End Set
    End Property

    Public Property MinMaxSheetThicknessExist() As Boolean
        Get
            MinMaxSheetThicknessExist = m_bMinMaxSheetThicknessExist
        End Get
        Set(ByVal Value As Boolean)
            m_bMinMaxSheetThicknessExist = Value
        End Set
    End Property

    Public ReadOnly Property DialogPrecision() As Integer
        Get
            DialogPrecision = m_lDialogPrecision
        End Get
    End Property

    Public Property AngleUnitsInPageUnits() As Boolean
        Get
            AngleUnitsInPageUnits = m_bAngleUnitsInPageUnits
        End Get
        Set(ByVal Value As Boolean)

            Dim dScale As Double

            ' Skipping an unchanged value keeps the scale from being applied twice and drifting
            ' the stored numbers.
            If m_bAngleUnitsInPageUnits = Value Then Exit Property

            ' Example with a scale of 0.5: turning page units on multiplies flagged columns by 2,
            ' and turning them off multiplies by 0.5, which restores the original values.
            If Value Then
                dScale = 1.0# / m_dPageAngleUnitScale
            Else
                dScale = m_dPageAngleUnitScale
            End If

            ' Both tables are replaced by the results, and only columns flagged in
            ' m_bColumnIsAngleUnit change.
            m_cStandardDimensions = Utils.MultiplyColumnsByValue(m_cStandardDimensions, m_bColumnIsAngleUnit, dScale, m_lFields)
            m_cCurrentDimensions = Utils.MultiplyColumnsByValue(m_cCurrentDimensions, m_bColumnIsAngleUnit, dScale, m_lFields)

            m_bAngleUnitsInPageUnits = Value

        End Set
    End Property

    ''' <summary>
    ''' Same conversion as AngleUnitsInPageUnits, applied to columns flagged as lengths.
    ''' </summary>
    Public WriteOnly Property LengthUnitsInPageUnits() As Boolean
        Set(ByVal Value As Boolean)

            Dim dScale As Double

            If m_bLengthUnitsInPageUnits = Value Then Exit Property

            If Value Then
                dScale = 1.0# / m_dPageLengthUnitScale
            Else
                dScale = m_dPageLengthUnitScale
            End If

            m_cStandardDimensions = Utils.MultiplyColumnsByValue(m_cStandardDimensions, m_bColumnUsesPageLengthUnits, dScale, m_lFields)
            m_cCurrentDimensions = Utils.MultiplyColumnsByValue(m_cCurrentDimensions, m_bColumnUsesPageLengthUnits, dScale, m_lFields)

            m_bLengthUnitsInPageUnits = Value

        End Set
    End Property

    Default Public ReadOnly Property Custom(ByVal Field As Integer) As Double
        Get
            ' Reads row 1 of the current table, so the value is in whatever unit mode the flags
            ' currently hold.
            Custom = m_cCurrentDimensions.GetValue(1, Field)
        End Get
    End Property

    Public Property StandardIndex() As Integer
        Get
            StandardIndex = m_lStandardIndex
        End Get
        Set(ByVal Value As Integer)
            m_lStandardIndex = Value
        End Set
    End Property

    Public Property UsingStandards() As Boolean
        Get
            UsingStandards = m_bUsingStandards
        End Get
        Set(ByVal Value As Boolean)
            m_bUsingStandards = Value
        End Set
    End Property

    Public ReadOnly Property Standard(ByVal RowIndex As Integer, ByVal Field As Integer) As Double
        Get
            ' RowIndex is a 1-based row of the standards table, in the current unit mode.
            Standard = m_cStandardDimensions.GetValue(RowIndex, Field)
        End Get
    End Property

    Public ReadOnly Property HasStandards() As Boolean
        Get
            HasStandards = m_bHasStandards
        End Get
    End Property

    Public ReadOnly Property NumberOfStandards() As Integer
        Get
            NumberOfStandards = m_lStandards
        End Get
    End Property

    Public ReadOnly Property DiagramPicture() As System.Drawing.Image
        Get

            Dim ImageOut As System.Drawing.Image = Nothing

            ' The handler fills ImageOut; with no handler attached, Nothing is returned.
            RaiseEvent GetDiagramPicture(ImageOut)

            DiagramPicture = ImageOut

        End Get
    End Property

    Public Property FieldUsesPageAngleUnits(ByVal Index As Integer) As Boolean
        Get
            ' Indexes the array directly, so Index must lie within 0..m_lFields or an exception is
            ' raised.
            FieldUsesPageAngleUnits = m_bColumnIsAngleUnit(Index)
        End Get
        Set(ByVal Value As Boolean)
            m_bColumnIsAngleUnit(Index) = Value
        End Set
    End Property

    Public Property FieldUsesPageLengthUnits(ByVal Index As Integer) As Boolean
        Get
            FieldUsesPageLengthUnits = m_bColumnUsesPageLengthUnits(Index)
        End Get
        Set(ByVal Value As Boolean)
            m_bColumnUsesPageLengthUnits(Index) = Value
        End Set
    End Property

    Public Property FieldDescription(ByVal Index As Integer) As String
        Get
            ' Out-of-range reads return an empty string and out-of-range writes are ignored; the
            ' same rule holds for the variable and user name accessors.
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
    End Property

    ' can't use IndexByVariableName as Property name on indexed property
    Public Property FieldVariableName(ByVal Index As Integer) As String
        Get
            If Index > 0 And Index <= m_lFields Then
                FieldVariableName = m_szFieldVariableNames(Index)
            Else
                FieldVariableName = String.Empty
            End If
        End Get
        Set(ByVal Value As String)
            If Index > 0 And Index <= m_lFields Then
                m_szFieldVariableNames(Index) = Value
            End If
        End Set
    End Property

    Public Property FieldUserName(ByVal Index As Integer) As String
        Get
            If Index > 0 And Index <= m_lFields Then
                FieldUserName = m_szFieldNames(Index)
            Else
                FieldUserName = String.Empty
            End If
        End Get
        Set(ByVal Value As String)
            If Index > 0 And Index <= m_lFields Then
                m_szFieldNames(Index) = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Must run after m_lFields is known. Any error while reading the page scales or dialog
    ''' precision makes it return False and leaves the flag arrays unsized.
    ''' </summary>
    Private Function InitializeUnits() As Boolean

        InitializeUnits = True

        On Error Resume Next

        Dim Page As Object
        Dim I As Integer

        Page = m_objForm.Application.ActivePage
        m_dPageAngleUnitScale = Page.UnitsScale(EyeUnitTypes.eyeAngularUnits)
        m_dPageLengthUnitScale = Page.UnitsScale(EyeUnitTypes.eyeLinearUnits)

        m_lDialogPrecision = m_objForm.Application.DialogPrecision

        ' Any nonzero error number counts as failure here.
        If Err.Number Then
            InitializeUnits = False
        Else
            ReDim m_bColumnUsesPageLengthUnits(m_lFields)
            ReDim m_bColumnIsAngleUnit(m_lFields)

            For I = 1 To m_lFields
                m_bColumnUsesPageLengthUnits(I) = False
                m_bColumnIsAngleUnit(I) = False
            Next

        End If

        On Error GoTo 0

        Page = Nothing

    End Function

    ''' <summary>
    ''' Replaces any previous array and returns the count from GetShapesFromParent; callers treat
    ''' zero as failure.
    ''' </summary>
    Private Function GetFormingShapes() As Integer

        If Not m_cFormingShapeArray Is Nothing Then
            m_cFormingShapeArray = Nothing
        End If

        m_cFormingShapeArray = New SelroRo.CShapeArray
        m_cFormingShapeArray.Parent = m_objForm
        GetFormingShapes = m_cFormingShapeArray.GetShapesFromParent

    End Function

    Public Function UpdateThickness_Renamed() As Integer

        ' Leaves the tables in page length units after the event, and returns 0 because no result
        ' is assigned.
        LengthUnitsInPageUnits = True

        RaiseEvent UpdateThickness(m_cFormingShapeArray, Utils.GetAnglesInDegreesFromRadians(m_cCurrentDimensions, m_bColumnIsAngleUnit, m_lFields), m_dSheetThickness)

    End Function

    ''' <summary>
    ''' Copies the selected standard row or the whole current table into a local table, so the
    ''' stored tables are not converted to degrees. It always returns 0.
    ''' </summary>
    Public Function Update() As Integer

        Dim cLocalDimensions As New SelroRo.CDimensionTable

        ' Only lengths are switched here; angles stay in whatever mode they were in before the
        ' call.
        LengthUnitsInPageUnits = True

        If m_bUsingStandards Then
            cLocalDimensions.CopyRows(m_cStandardDimensions, m_lStandardIndex, 1)
        Else
            cLocalDimensions.CopyDimensionTable(m_cCurrentDimensions)
        End If

        cLocalDimensions = Utils.GetAnglesInDegreesFromRadians(cLocalDimensions, m_bColumnIsAngleUnit, m_lFields)

        RaiseEvent UpdateGeometry(m_cFormingShapeArray, cLocalDimensions, m_dSheetThickness)

        cLocalDimensions = Nothing
        Update = 0

    End Function

    Public Sub UpdateGeometry_Renamed()

        ' Angles are forced out of page units so the degree conversion starts from the internal
        ' values.
        Me.AngleUnitsInPageUnits = False
        Me.LengthUnitsInPageUnits = True

        Dim cLocalDimensions As New SelroRo.CDimensionTable

        If m_bUsingStandards Then
            cLocalDimensions.CopyRows(m_cStandardDimensions, m_lStandardIndex, 1)
        Else
            cLocalDimensions.CopyDimensionTable(m_cCurrentDimensions)
        End If

        cLocalDimensions = Utils.GetAnglesInDegreesFromRadians(cLocalDimensions, m_bColumnIsAngleUnit, m_lFields)

        RaiseEvent UpdateGeometry(m_cFormingShapeArray, cLocalDimensions, m_dSheetThickness)

        ' Lengths go back out of page units before the write-back, so the component receives
        ' values in the non-page mode.
        Me.LengthUnitsInPageUnits = False

        If m_bUsingStandards Then
            ' Converts the 1-based index back to the component's 0-based row.
            m_objSMFormSC.RowIndex = m_lStandardIndex - 1
            m_objSMFormSC.TableUsed = True
        Else
            m_objSMFormSC.CurrentToolParams = m_cCurrentDimensions
        End If


        cLocalDimensions = Nothing

    End Sub

    ''' <summary>
    ''' Always makes a fresh copy of the caller's table, so later scaling never touches
    ''' CustomDimensions.
    ''' </summary>
    Public Sub SetCustomDimensions(ByRef CustomDimensions As SelroRo.CDimensionTable, ByRef AddMaxMinSheetThickness As Boolean)

        If Not m_cCurrentDimensions Is Nothing Then m_cCurrentDimensions = Nothing

        m_cCurrentDimensions = New SelroRo.CDimensionTable

        ' copy the data from the calling TableDimension's data
        m_cCurrentDimensions.CopyDimensionTable(CustomDimensions)

        ' Example: a 5-column table becomes 7 columns, and row 1 of columns 6 and 7 is set to -1.
        ' This only happens when both flags are True.
        If AddMaxMinSheetThickness And m_bMinMaxSheetThicknessExist Then
            ' resize the table to account for the extra columns
            m_cCurrentDimensions.SetTableDimensions(m_cCurrentDimensions.Rows, m_cCurrentDimensions.Columns + 2, True)

            ' set the max sheet thickness column to -1
            m_cCurrentDimensions.SetValue(1, m_cCurrentDimensions.Columns - 1, -1)

            ' set the min sheet thickness column to -1
            m_cCurrentDimensions.SetValue(1, m_cCurrentDimensions.Columns, -1)

        End If

    End Sub

    Public Function Edit() As Integer
        m_cEditFormInstance = New frmForming()
        If m_bMinMaxSheetThicknessExist Then
            ' Example: 7 fields with the min/max columns present shows 5 in the dialog.
            m_cEditFormInstance.NumberOfFields = m_lFields - 2 'Don't count min/max sheet thickness
        Else
            m_cEditFormInstance.NumberOfFields = m_lFields
        End If

        ' Both tables are put into page units before the dialog reads the fields, and they stay
        ' that way after it closes.
        Me.LengthUnitsInPageUnits = True
        Me.AngleUnitsInPageUnits = True

        m_cEditFormInstance.InitializeFields(Me)
        m_cEditFormInstance.SetServerStatus(True)

        ' Modal, so the transaction flags read below reflect whatever was set while the dialog was
        ' open.
        m_cEditFormInstance.ShowDialog()

        m_cEditFormInstance.Dispose()
        m_cEditFormInstance = Nothing
        Edit = m_iTransactionFlags
    End Function

    Public Function IsFieldValueOK( _
            ByRef Field As Integer, _
            ByRef Value As Double, _
            ByRef ExpressionServer As FendaLor.ExpressionServer) As Boolean
        Dim bValueOK As Boolean
        ' With no ValidateField handler attached, every value is accepted.
        bValueOK = True
        RaiseEvent ValidateField(Field, Value, ExpressionServer, bValueOK)
        IsFieldValueOK = bValueOK
    End Function

    ''' <summary>
    ''' Sets m_lFields and the standards state, and returns m_lFields; InitializeEdit treats zero as
    ''' failure.
    ''' </summary>
    Private Function InitializeTableData() As Integer
        If m_objSMFormSC.IsTableAvailable() Then
            m_bHasStandards = True
            m_cStandardDimensions = m_objSMFormSC.GetVBDimTable
            ' The row and column counts come from the standards table, even when the current
            ' parameters are used instead.
            Call m_cStandardDimensions.GetTableDimensions(m_lStandards, m_lFields)
        Else
            m_bHasStandards = False
            m_lStandards = 0
            m_lFields = 0
        End If

        If m_bHasStandards Then
            If m_objSMFormSC.TableUsed Then
                m_bUsingStandards = True
                ' Example: component row 0 becomes standard index 1.
                m_lStandardIndex = m_objSMFormSC.RowIndex + 1
            Else
                m_bUsingStandards = False
                m_cCurrentDimensions = m_objSMFormSC.CurrentToolParams
            End If
        Else
            'Must be using the custom dimensions
            m_bUsingStandards = False
            m_cCurrentDimensions = m_objSMFormSC.CurrentToolParams
            ' Without a table, m_lStandards receives the row count of the custom parameters.
            m_cCurrentDimensions.GetTableDimensions(m_lStandards, m_lFields)
        End If

        Return m_lFields

    End Function

    ''' <summary>
    ''' The order matters: shapes, then table data, which sets m_lFields, then units, which need
    ''' m_lFields, then the name arrays sized from it. Returns False if the shape has no forming
    ''' component or any step fails.
    ''' </summary>
    Public Function InitializeEdit(ByRef Shape As Object) As Boolean
        Dim bOK As Boolean
        bOK = True
        m_objForm = Shape

        If m_objForm.Components(EyeShapeComponentTypes.eySMFormComponent).Count > 0 Then
            m_objSMFormSC = m_objForm.Components(EyeShapeComponentTypes.eySMFormComponent).Item(1)

            m_dSheetThickness = m_objSMFormSC.SheetThickness

            If GetFormingShapes() > 0 Then
                If InitializeTableData() Then
                    If InitializeUnits() Then
                        ReDim m_szFieldNames(m_lFields)
                        ReDim m_szFieldVariableNames(m_lFields)
                        ReDim m_szFieldDescriptions(m_lFields)
                    Else
                        bOK = False
                    End If
                Else
                    bOK = False
                End If
            Else
                bOK = False
            End If
        Else
            bOK = False
        End If

        InitializeEdit = bOK
    End Function

    ''' <summary>
    ''' Takes the dimensions and thickness from the caller instead of the component, copying the
    ''' table so the caller's object is not rescaled.
    ''' </summary>
    Public Function InitializeUpdateThickness(ByRef Shape As Object, ByRef Dimensions As SelroRo.CDimensionTable, ByRef SheetThickness As Double) As Boolean
        Dim bOK As Boolean
        bOK = True
        m_objForm = Shape

        If m_objForm.Components(EyeShapeComponentTypes.eySMFormComponent).Count > 0 Then
            m_objSMFormSC = m_objForm.Components(EyeShapeComponentTypes.eySMFormComponent).Item(1)

            ' Any nonzero shape count is treated as success.
            If GetFormingShapes() Then
                'Initialize the members from the passed-in data
                m_cCurrentDimensions = New SelroRo.CDimensionTable
                m_cCurrentDimensions.CopyDimensionTable(Dimensions)

                m_dSheetThickness = SheetThickness

                m_cCurrentDimensions.GetTableDimensions(m_lStandards, m_lFields)
                bOK = InitializeUnits()
            Else
                bOK = False
            End If
        Else
            bOK = False
        End If

        InitializeUpdateThickness = bOK

    End Function

    ''' <summary>
    ''' Loads state from the component like InitializeEdit, but leaves the field name arrays
    ''' unsized, since only the update methods follow.
    ''' </summary>
    Public Function InitializeUpdate(ByRef Shape As Object) As Boolean

        Dim bOK As Boolean
        bOK = True
        m_objForm = Shape

        If m_objForm.Components(EyeShapeComponentTypes.eySMFormComponent).Count > 0 Then
            m_objSMFormSC = m_objForm.Components(EyeShapeComponentTypes.eySMFormComponent).Item(1)

            m_dSheetThickness = m_objSMFormSC.SheetThickness

            If GetFormingShapes() Then
                If InitializeTableData() Then

                    If Not InitializeUnits() Then
                        bOK = False
                    End If
                End If
            Else
                bOK = False
            End If
        Else
            bOK = False
        End If

        InitializeUpdate = bOK
    End Function


End Class
