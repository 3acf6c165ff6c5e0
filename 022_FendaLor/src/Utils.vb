''' <summary>
''' Helpers for the expression classes.
''' </summary>
Friend Module Utils

    ''' <summary>
    ''' Reads the user's list separator and decimal separator from the current culture. Returns
    ''' True when both are known.
    ''' </summary>
    Public Function GetUserLocaleInfo(ByRef ListSeparator As String, ByRef DecimalSeparator As String) As Boolean
        Dim culture As System.Globalization.CultureInfo = System.Globalization.CultureInfo.CurrentCulture
        ListSeparator = culture.TextInfo.ListSeparator
        DecimalSeparator = culture.NumberFormat.NumberDecimalSeparator
        Return Len(ListSeparator) > 0 And Len(DecimalSeparator) > 0
    End Function

End Module
