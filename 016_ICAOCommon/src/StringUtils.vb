''' <summary>
''' Provides text helpers for comparison, prefix and suffix tests, trimming and number parsing.
''' Comparisons treat null or empty input as never matching. The parsers return 0 instead of
''' failing. The Double and Short parsers first pass the text through FixDecimalString, so
''' dot-decimal text parses under a locale with another decimal point.
''' </summary>
Public Module StringUtils
    Public Const DECIMAL_POINT_DOT = "."

    ' Returns true if the string has length.
    Public Function StringValid(ByVal input As String) As Boolean
        Return (Not String.IsNullOrEmpty(input))
    End Function

    Public Function StringEqual(ByVal str1 As String, ByVal str2 As String) As Boolean
        ' Two empty strings are not equal here; the comparison is case-sensitive.
        Return (StringValid(str1) And StringValid(str2)) AndAlso _
               (String.Compare(str1, str2) = 0)
    End Function

    Public Function StringToDouble(ByVal input As String) As Double
        ' Convert to specified decimal point.
        If (input IsNot Nothing) Then FixDecimalString(input)

        Dim dResult As Double
        ' TryParse follows the current culture. In a comma locale "1.5" has become "1,5" and
        ' yields 1.5. Unparsable text returns 0, the same as "0".
        If (Double.TryParse(input, dResult)) Then
            Return dResult
        End If
        Return 0
    End Function

    Public Function StringToInteger(ByVal input As String) As Integer
        Dim iResult As Integer
        If (Integer.TryParse(input, iResult)) Then
            Return iResult
        End If
        Return 0
    End Function

    Public Function StringToShort(ByVal input As String) As Short
        ' Convert to specified decimal point.
        If (input IsNot Nothing) Then FixDecimalString(input)

        Dim iResult As Short
        If (Short.TryParse(input, iResult)) Then
            Return iResult
        End If
        Return 0
    End Function

    Public Function StringBeginWith(ByVal str1 As String, ByVal str2 As String) As Boolean
        ' Case-insensitive, so "Thread" begins with "THR".
        Return (StringValid(str1) And StringValid(str2)) AndAlso _
               (str1.ToLower().IndexOf(str2.ToLower()) = 0)
    End Function

    Public Function StringEndWith(ByVal str1 As String, ByVal str2 As String) As Boolean
        If (StringValid(str1) And StringValid(str2)) Then
            Dim iIndex As Integer = str1.Length - str2.Length
            If (iIndex > -1) Then
                ' Case-sensitive; "abcabc" ends with "abc" because the last match is at 6 − 3 = 3.
                Return (str1.LastIndexOf(str2) = iIndex)
            End If
        End If
        Return False
    End Function

    Public Function RemoveLetterTillNumber(ByVal input As String) As String
        ' If string begins with alpha character, remove it.
        ' Repeat until first numeric found.
        Dim chFirst As Char = input(0)
        ' "M10" becomes "10". The input must contain a numeric character, or indexing the emptied
        ' string throws.
        While Not Char.IsNumber(chFirst)
            input = input.Substring(1)
            chFirst = input(0)
        End While
        Return input
    End Function

    Public Function GetStringBetween(ByVal input As String, ByVal before As String, ByVal after As String, Optional ByVal inclusive As Boolean = False) As String
        ' The end delimiter is searched in what remains after the start is cut. "a(b)c" with "("
        ' and ")" gives "b", or "(b)" when inclusive; a missing delimiter leaves that end
        ' untouched.
        Dim intIndex As Integer = input.IndexOf(before)
        ' If string is found then remove beginning.
        If (intIndex > -1) Then
            If (Not inclusive) Then intIndex += before.Length
            input = input.Substring(intIndex)
        End If
        ' If string is found then remove back.
        intIndex = input.LastIndexOf(after)
        If (intIndex > -1) Then
            If (inclusive) Then intIndex += after.Length
            input = input.Substring(0, intIndex)
        End If
        Return input
    End Function

    ' Converts standard period "." decimal point to locale specific decimal point.
    Public Function FixDecimalString(ByRef input As String) As Boolean
        ' Replaces every dot, and returns True only when the text changed.
        If (input.Contains(DECIMAL_POINT_DOT)) Then
            Dim strPoint As String = ICSystemUtils.GetDecimalPoint()
            If (strPoint <> DECIMAL_POINT_DOT) Then
                input = input.Replace(DECIMAL_POINT_DOT, strPoint)
                Return True
            End If
        End If
        Return False
    End Function
End Module
