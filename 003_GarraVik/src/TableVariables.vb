' A name of the CAD host's API that GarraVik uses and no file declares: the columns of the table that
' a part family member component (DordaTra.EyeShapeComponentTypes.eyePartFamilyMemberComponent) keeps.
' ColdFormedSteel stores its beam data from column eyeBCol on (version, type, length, four
' designation values, standard name, grid row), the same slots 0 to 8 as 011's copy.

''' <summary>
''' Table columns of the host's part family member component.
''' </summary>
Enum TableVariables
    eyeBCol = 0
End Enum
