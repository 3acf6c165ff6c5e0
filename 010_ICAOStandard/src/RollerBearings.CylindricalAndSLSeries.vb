Option Explicit On 

Imports System.Math
Partial Module RollerBearings

    '-----------------------------------------------------------------------
    ' RU, RN, RJ, AND RT SERIES
    ' ROLLER BEARINGS AS DEFINED IN ICAO STANDARD #6000 
    '
    '       TOLERANCED DIMENSIONS ARE:
    '       -THE INSIDE DIAMETER, HOLE DIAMETER, BORE DIAMETER
    '       -THE OUTSIDE DIAMETER
    '       -THE BEARING WIDTH
    '       -THE DOUBLE OUTER RACEWAY DIAMETER (L5 DIAMETER) 
    '       -THE DIAMETER OF THE TAPERED END OF THE INNER RACEWAY
    '       -THE LENGTH OF THE CHAMFERED END OF THE INNER RACEWAY
    '       -THE END-PLAY
    '       -THE RUBBING SEAL AND LABYRINTH SEAL WIDTHS
    '
    '-----------------------------------------------------------------------
    Sub SetRUDimensions()
        ' ALL FOUR SERIES SHARE THIS ROUTINE, SO ANY CHANGE TO IT ALTERS RU, RN, RJ AND RT ALIKE.
        SetCylindricalRollerDimensions()
    End Sub
    Sub SetRNDimensions()
        SetCylindricalRollerDimensions()
    End Sub
    Sub SetRJDimensions()
        SetCylindricalRollerDimensions()
    End Sub
    Sub SetRTDimensions()
        SetCylindricalRollerDimensions()
    End Sub
End Module

Partial Module RollerBearings

    '-----------------------------------------------------------------------
    ' SL SERIES
    ' ROLLER BEARINGS AS DEFINED IN ICAO STANDARD #6000 
    '
    '       TOLERANCED DIMENSIONS ARE:
    '       -THE INSIDE DIAMETER, HOLE DIAMETER, BORE DIAMETER
    '       -THE OUTSIDE DIAMETER
    '       -THE BEARING WIDTH
    '       -THE DOUBLE OUTER RACEWAY DIAMETER (L5 DIAMETER) 
    '       -THE DIAMETER OF THE TAPERED END OF THE INNER RACEWAY
    '       -THE LENGTH OF THE CHAMFERED END OF THE INNER RACEWAY
    '       -END-PLAY
    '       -THE RUBBING SEAL AND LABYRINTH SEAL WIDTHS
    '-----------------------------------------------------------------------
    Sub SetSLDimensions()
        ' REDIM WITHOUT PRESERVE DISCARDS ANY EARLIER TABLE CONTENTS. THE BOUNDS 0-8 BY 0-305 GIVE
        ' 9 BY 306 ENTRIES, AND BOTH LOADERS BELOW MUST STAY WITHIN THEM.
        ReDim Dimensions.dblDimensionsTable(0 To 8, 0 To 305)
        ' THE TABLE MUST BE SIZED BEFORE EITHER LOADER WRITES INTO IT.
        SetSLDimensions1()
        SetSLDimensions2()
    End Sub


End Module
