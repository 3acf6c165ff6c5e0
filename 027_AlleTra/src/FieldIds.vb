Imports FendaLor

''' <summary>
''' The user id under which GBHotFormedSteel2 registers its length field with the expression
''' server (ExpressionServer.Dimension.IC_LENGTH, the 1 CreateBeam reads back through
''' GetFieldValue).
''' </summary>
Friend Enum UnitInput
    L = ExpressionServer.Dimension.IC_LENGTH
End Enum

''' <summary>
''' UIForm's length field: the id it is added under (EEFPositive) and read back by (eBeamLength),
''' and the length it shows first, in millimetres as the field is read.
''' </summary>
Friend Module UIFormFields
    Public Const eBeamLength As Integer = ExpressionServer.Dimension.IC_LENGTH
    Public Const EEFPositive As Integer = eBeamLength
    Public Const eBeamLengthDefault As Double = 500
End Module
