''' <summary>
''' Names shared by the tools that read dimension tables (023's punches import it).
''' </summary>
Public Class CGlobals

    ''' <summary>
    ''' Rows of a tool's dimension table: Field is the row that holds the field values.
    ''' </summary>
    Public Enum Dimension
        Field = 1
    End Enum

End Class
