''' <summary>
''' A groove form of a standard (a line of ComboType): its ID (the StandardID kept by the groove and
''' in the settings), name, form and the table file of its dimensions.
''' </summary>
Public Class FormType

    Public Property ID As Integer
    Public Property Name As String = ""
    Public Property f As Type
    ''' <summary>The full path of the form's table file.</summary>
    Public Property FileData As String = ""

    Public Overrides Function ToString() As String
        Return Name
    End Function

End Class
