' One custom property of an element (title and value), as MelneToActions.GetCustomData fills it.
Public Structure tCustomData
    Public strTitle As String
    Public strValue As String
End Structure
