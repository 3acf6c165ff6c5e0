''' <summary>
''' The groove forms of the standard tables: DIN 509 undercuts E, F, G and H, and the DIN 76 thread
''' undercuts A/B, which also give the pitch. Named in the Type column of Grooves\Standards.txt.
''' </summary>
Public Enum Type As Short
    FormE = 1
    FormF = 2
    FormG = 3
    FormH = 4
    FormAB = 5
End Enum
