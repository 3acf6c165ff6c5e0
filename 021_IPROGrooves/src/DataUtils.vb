Imports System.Globalization
Imports System.IO

''' <summary>
''' The groove standards and their tables, read from the folder Grooves beside this library:
''' Standards.txt lists the forms (ID;Standard;Form;Type;File), and each form's file holds its rows of
''' dimensions in millimetres. All files are plain text, ';' between fields, a first line naming the
''' columns, '#' starting a comment. A row applies to a diameter d over dfrom up to dto (no dto: no
''' upper limit).
''' </summary>
Module DataUtils

    Private Const DATA_FOLDER As String = "Grooves"
    Private Const STANDARDS_FILE As String = "Standards.txt"

    ''' <summary>The folder of the tables.</summary>
    Private Function DataFolder() As String
        Return Path.Combine(Path.GetDirectoryName(GetType(DataUtils).Assembly.Location), DATA_FOLDER)
    End Function

    ''' <summary>The forms of every standard, in the order of Standards.txt.</summary>
    Private Function ReadForms() As List(Of KeyValuePair(Of String, FormType))
        Dim colForms As New List(Of KeyValuePair(Of String, FormType))
        For Each Row As Dictionary(Of String, String) In ReadTable(Path.Combine(DataFolder(), STANDARDS_FILE))
            Dim FormType As New FormType
            FormType.ID = CInt(Row("ID"))
            FormType.Name = Row("Form")
            FormType.f = CType([Enum].Parse(GetType(Type), Row("Type")), Type)
            FormType.FileData = Path.Combine(DataFolder(), Row("File"))
            colForms.Add(New KeyValuePair(Of String, FormType)(Row("Standard"), FormType))
        Next
        Return colForms
    End Function

    ''' <summary>Lists the standards; False when there are none.</summary>
    Public Function populateComboNormative(ByVal Combo As ComboBox) As Boolean
        Combo.Items.Clear()
        For Each Form As KeyValuePair(Of String, FormType) In ReadForms()
            If Combo.FindStringExact(Form.Key) < 0 Then Combo.Items.Add(New NormativeData With {.Name = Form.Key})
        Next
        Return Combo.Items.Count > 0
    End Function

    ''' <summary>Lists the forms of the standard named; False when it has none.</summary>
    Public Function populateComboTypes(ByVal Combo As ComboBox, ByVal NormativeName As String) As Boolean
        Combo.Items.Clear()
        For Each Form As KeyValuePair(Of String, FormType) In ReadForms()
            If Form.Key = NormativeName Then Combo.Items.Add(Form.Value)
        Next
        Return Combo.Items.Count > 0
    End Function

    ''' <summary>The standard that holds the form StandardID; Nothing when no form has that ID.</summary>
    Public Function getNormaInfo(ByVal StandardID As Integer) As NormativeData
        For Each Form As KeyValuePair(Of String, FormType) In ReadForms()
            If Form.Value.ID = StandardID Then Return New NormativeData With {.Name = Form.Key}
        Next
        Return Nothing
    End Function

    ''' <summary>Form E: radius, depth and width for the diameter d.</summary>
    Public Function GetParametersOfFormE(ByVal FileData As String, ByVal d As Double, ByRef r As Double, ByRef t As Double, ByRef b As Double) As Boolean
        Dim Row As Dictionary(Of String, Double) = FindRow(FileData, d, "", "r", "t", "b")
        If Row Is Nothing Then Return False
        r = Row("r") : t = Row("t") : b = Row("b")
        Return True
    End Function

    ''' <summary>Forms F, G and H: radius, depth, width, c and the depth t1 into the face.</summary>
    Public Function GetParametersOfFormF(ByVal FileData As String, ByVal d As Double, ByRef r As Double, ByRef t As Double, ByRef b As Double, ByRef c As Double, ByRef t1 As Double) As Boolean
        Dim Row As Dictionary(Of String, Double) = FindRow(FileData, d, "", "r", "t", "b", "c", "t1")
        If Row Is Nothing Then Return False
        r = Row("r") : t = Row("t") : b = Row("b") : c = Row("c") : t1 = Row("t1")
        Return True
    End Function

    ''' <summary>
    ''' Thread undercuts: for an inner or outer thread of nominal diameter d, the radius, the
    ''' difference of diameters t, the widths b and c, and the pitch P.
    ''' </summary>
    Public Function GetParametersOfFormAB(ByVal FileData As String, ByVal InnerGroove As Boolean, ByVal d As Double, ByRef r As Double, ByRef t As Double, ByRef b As Double, ByRef c As Double, ByRef P As Double) As Boolean
        Dim Row As Dictionary(Of String, Double) = FindRow(FileData, d, IIf(InnerGroove, "inner", "outer"), "r", "t", "b", "c", "P")
        If Row Is Nothing Then Return False
        r = Row("r") : t = Row("t") : b = Row("b") : c = Row("c") : P = Row("P")
        Return True
    End Function

    ''' <summary>The least chamfer a of the counterpart, for the diameter d.</summary>
    Public Function GetParameterA(ByVal FileData As String, ByVal d As Double, ByRef a As Double) As Boolean
        Dim Row As Dictionary(Of String, Double) = FindRow(FileData, d, "", "a")
        If Row Is Nothing Then Return False
        a = Row("a")
        Return True
    End Function

    ''' <summary>
    ''' The row of a table for the diameter d (and the side, inner or outer, where the table has a
    ''' side column) with the columns asked for; Nothing when the file, a column or such a row is
    ''' missing.
    ''' </summary>
    Private Function FindRow(ByVal FileData As String, ByVal d As Double, ByVal Side As String, ByVal ParamArray Columns() As String) As Dictionary(Of String, Double)
        If Not File.Exists(FileData) Then Return Nothing
        For Each Row As Dictionary(Of String, String) In ReadTable(FileData)
            If Side <> "" AndAlso Row.ContainsKey("side") AndAlso Row("side") <> Side Then Continue For
            If d <= Number(Row("dfrom")) Then Continue For
            If Row("dto") <> "" AndAlso d > Number(Row("dto")) Then Continue For
            Dim Values As New Dictionary(Of String, Double)
            For Each Column As String In Columns
                If Not Row.ContainsKey(Column) OrElse Row(Column) = "" Then Return Nothing
                Values(Column) = Number(Row(Column))
            Next
            Return Values
        Next
        Return Nothing
    End Function

    Private Function Number(ByVal Text As String) As Double
        Return Double.Parse(Text, CultureInfo.InvariantCulture)
    End Function

    ''' <summary>The rows of a table file, each field by its column name.</summary>
    Private Function ReadTable(ByVal FileName As String) As List(Of Dictionary(Of String, String))
        Dim colRows As New List(Of Dictionary(Of String, String))
        Dim Header() As String = Nothing
        For Each Line As String In File.ReadAllLines(FileName)
            Line = Line.Trim()
            If Line = "" OrElse Line.StartsWith("#") Then Continue For
            Dim Fields() As String = Line.Split(";"c)
            If Header Is Nothing Then
                Header = Fields
                Continue For
            End If
            Dim Row As New Dictionary(Of String, String)
            For I As Integer = 0 To Header.Length - 1
                Row(Header(I).Trim()) = IIf(I < Fields.Length, Fields(I), "").ToString().Trim()
            Next
            colRows.Add(Row)
        Next
        Return colRows
    End Function

End Module
