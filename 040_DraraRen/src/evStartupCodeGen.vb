''' <summary>
''' Whether the IPROCodeGen parts are updated when the manager starts: the index of dlgSettings'
''' ComboIPROCodeGenStartup, stored as "StartupIPROCodeGen".
''' </summary>
Public Enum evStartupCodeGen
    No = 0
    Ask = 1
    Yes = 2
End Enum
