''' <summary>
''' A saved search of the search combo (Prefs\SearchConditions14.dat): its name as shown and its ID.
''' </summary>
Public Class SettingInfo

    Public Name As String
    Public ID As Integer

    Public Sub New(ByVal strName As String, ByVal iID As Integer)
        Name = strName
        ID = iID
    End Sub

    Public Overrides Function ToString() As String
        Return Name
    End Function

End Class
