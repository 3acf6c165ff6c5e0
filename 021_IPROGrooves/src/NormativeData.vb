''' <summary>
''' A standard of the groove tables (a line of ComboNormative); its forms are the FormType lines of
''' Grooves\Standards.txt that name it.
''' </summary>
Public Class NormativeData

    Public Property Name As String = ""

    ''' <summary>The combo shows, and selects by, the name.</summary>
    Public Overrides Function ToString() As String
        Return Name
    End Function

End Class
