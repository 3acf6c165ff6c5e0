' Builds one single-coil washer as a loft shape under objParent. A circular arc is laid down as
' the loft's path, and nine rectangular cross-sections are placed at 45-degree steps around a full
' turn. Each section is (outside − inside diameter)/2 wide and one thickness tall. The first
' section sits at coordinates read from the new loft, sections two to eight are offset around a
' circle of radius half the outside diameter, and the ninth ends the turn. Once points are matched
' and the loft is updated, the whole shape is shifted and turned 90 degrees from the caller's
' tPosition.
Imports System.Math
Imports DordaTra

Partial Module Washers

    Public Sub CreateSingleCoil(ByVal objParent As Object, _
                                ByVal dblInsideDiameter As Double, _
                                ByVal dblOutsideDiameter As Double, _
                                ByVal dblThickness As Double, _
                                ByRef tPosition As typShapeOrientation)

        Dim UntUtlObj As New ICAOCommon.UnitUtils
        Dim LoftRes As Object
        Dim LoftProf As Object
        Dim LoftSec As Object
        Dim LoftSec2 As Object
        Dim LoftSecComp As Object
        Dim objShapeC As Object
        Dim LoftSecShpCmp As Object
        Dim LoftRefSubShpCmp As Object
        Dim i As Int16
        Dim Shp() As Object
        Dim NewPosX As Double
        Dim NewPosY As Double
        Dim NewPosZ As Double
        Dim OffsetX As Double
        Dim OffsetZ As Double
        Dim dblAngle As Double
        Dim tNewPosition As typShapeOrientation


        ' The three values read from the first item of component type 5 become the base
        ' coordinates that every section is placed relative to.
        LoftRes = Shapes.Loft(objParent)
        LoftRes.Name = My.Resources.IDS_SN_SINGLE_COIL_WASHER
        objShapeC = LoftRes.Components(CType(5, EyeShapeComponentTypes)).Item(1)
        NewPosX = objShapeC.Variable(CType(1, EyePositionAndAnchorComponentVariables)).Value
        NewPosY = objShapeC.Variable(CType(2, EyePositionAndAnchorComponentVariables)).Value
        NewPosZ = objShapeC.Variable(CType(3, EyePositionAndAnchorComponentVariables)).Value

        ' This lookup reuses the first existing component of a type or adds one when there is
        ' none, so the code works whether or not the new loft already carries it; the same pattern
        ' repeats below.
        If (LoftRes.Components(CType(30, EyeShapeComponentTypes)).Count = 0) Then
            LoftSecShpCmp = LoftRes.Components(CType(30, EyeShapeComponentTypes)).Add
        Else
            LoftSecShpCmp = LoftRes.Components(CType(30, EyeShapeComponentTypes)).Item(1)
        End If

        If (LoftRes.Components(CType(15, EyeShapeComponentTypes)).Count = 0) Then
            LoftProf = LoftRes.Components(CType(15, EyeShapeComponentTypes)).Add
        Else
            LoftProf = LoftRes.Components(CType(15, EyeShapeComponentTypes)).Item(1)
        End If

        ' The caller's orientation is applied before the path and sections are built; it is set
        ' again at the end with a shifted copy.
        Shapes.SetPosition(LoftRes, tPosition)

        LoftSec = LoftProf.Profile
        LoftSecComp = LoftSec.Components(CType(3, EyeShapeComponentTypes)).Add
        LoftSecComp.SetStartPoint(0, 0)

        ' The arc ends one outside diameter from its start, the same span the section offsets
        ' reach at 180 degrees.
        LoftSecComp.AddArcTo(0, dblOutsideDiameter, 0.5)

        If (LoftRes.Components(CType(29, EyeShapeComponentTypes)).Count = 0) Then
            LoftSec2 = LoftRes.Components(CType(29, EyeShapeComponentTypes)).Add
        Else
            LoftSec2 = LoftRes.Components(CType(29, EyeShapeComponentTypes)).Item(1)
        End If

        ' Slots 1 to 9 hold the sections in turn order; slot 0 stays empty.
        ReDim Shp(9)

        Shp(1) = LoftSec2.Shapes(CType(9, EyeShapeTypes)).Add
        Shp(1).ResetSizeBox()

        Utils.setPosition(Shp(1), NewPosX, NewPosY, NewPosZ, 1, 0)

        If (Shp(1).Components(CType(31, EyeShapeComponentTypes)).Count = 0) Then
            LoftRefSubShpCmp = Shp(1).Components(CType(31, EyeShapeComponentTypes)).Add
        Else
            LoftRefSubShpCmp = Shp(1).Components(CType(31, EyeShapeComponentTypes)).Item(1)
        End If

        LoftRefSubShpCmp.Variable("Spinangle").Value = 0

        LoftSecComp = Shp(1).Components(CType(3, EyeShapeComponentTypes)).Add
        LoftSecComp.SetStartPoint(0, 0)
        ' A closed rectangle: with outside diameter 20, inside 12 and thickness 2 it runs (0,0),
        ' (4,0), (4,2), (0,2) and back. Every section repeats it, so the loft keeps a constant
        ' profile.
        LoftSecComp.AddLineTo((dblOutsideDiameter - dblInsideDiameter) / 2, 0)
        LoftSecComp.AddLineTo((dblOutsideDiameter - dblInsideDiameter) / 2, dblThickness)
        LoftSecComp.AddLineTo(0, dblThickness)
        LoftSecComp.AddLineTo(0, 0)
        LoftSecComp.Closed = CType(1, EyeScalarATypes)

        Shp(9) = LoftSec2.Shapes(CType(9, EyeShapeTypes)).Add
        Shp(9).ResetSizeBox()

        ' The last section is turned a full 360 degrees, converted to radians.
        dblAngle = UntUtlObj.ConvertUnits(objPage, 360, ICAOCommon.UnitUtils.ICUnit.Degrees, ICAOCommon.UnitUtils.ICUnit.Radians)

        ' With SecDlgCompressCheck set, the end section keeps the base height and drops 0.021 in
        ' Z. Otherwise it rises by one thickness plus 5 percent, for example 2.1 for thickness 2.
        If SecDlgCompressCheck Then
            Utils.setPosition(Shp(9), NewPosX, NewPosY, NewPosZ - 0.021, 1, dblAngle)
        Else
            Utils.setPosition(Shp(9), NewPosX, NewPosY + dblThickness + dblThickness * 0.05, NewPosZ, 1, dblAngle)
        End If

        If (Shp(9).Components(CType(31, EyeShapeComponentTypes)).Count = 0) Then
            LoftRefSubShpCmp = Shp(9).Components(CType(31, EyeShapeComponentTypes)).Add
        Else
            LoftRefSubShpCmp = Shp(9).Components(CType(31, EyeShapeComponentTypes)).Item(1)
        End If

        LoftRefSubShpCmp.Variable("Spinangle").Value = 0

        LoftSecComp = Shp(9).Components(CType(3, EyeShapeComponentTypes)).Add
        LoftSecComp.SetStartPoint(0, 0)
        LoftSecComp.AddLineTo((dblOutsideDiameter - dblInsideDiameter) / 2, 0)
        LoftSecComp.AddLineTo((dblOutsideDiameter - dblInsideDiameter) / 2, dblThickness)
        LoftSecComp.AddLineTo(0, dblThickness)
        LoftSecComp.AddLineTo(0, 0)
        LoftSecComp.Closed = CType(1, EyeScalarATypes)

        For i = 2 To 8
            Shp(i) = LoftSecShpCmp.InsertSection(i)
            Shp(i).ResetSizeBox()

            ' Angles step by 45 degrees: i = 2 gives 45 and i = 8 gives 315, leaving 360 to the
            ' ninth section.
            dblAngle = (i - 1) * 45
            dblAngle = UntUtlObj.ConvertUnits(objPage, dblAngle, ICAOCommon.UnitUtils.ICUnit.Degrees, ICAOCommon.UnitUtils.ICUnit.Radians)

            If SecDlgCompressCheck Then
                Utils.setPosition(Shp(i), 0, NewPosY, 0, 1, dblAngle)
            Else
                ' The rise grows by (i−1)/9 of 1.05 thicknesses; for thickness 2, i = 5 gives 4/9
                ' × 2.1 ≈ 0.93.
                Utils.setPosition(Shp(i), 0, NewPosY + ((i - 1) / 9 * (dblThickness + (dblThickness * 0.05))), 0, 1, dblAngle)
            End If

            ' The offsets trace a circle of radius half the outside diameter starting at the base
            ' point. For outside diameter 20, i = 3 (90 degrees) gives OffsetX = 10 and OffsetZ =
            ' 10, and i = 5 (180 degrees) gives OffsetX = 20 and OffsetZ ≈ 0.
            OffsetX = (1 - Cos((i - 1) / 8 * 360 * PI / 180)) * (dblOutsideDiameter / 2)
            OffsetZ = Sin((i - 1) / 8 * 360 * PI / 180) * (dblOutsideDiameter / 2)

            ' X and Z were passed to setPosition as 0; the circle offsets from the base point are
            ' written here instead.
            Shp(i).Components(CType(4, EyeShapeComponentTypes)).Item(1).Variable(CType(1, EyePositionAndAnchorComponentVariables)).Value = NewPosX + OffsetX
            Shp(i).Components(CType(4, EyeShapeComponentTypes)).Item(1).Variable(CType(3, EyePositionAndAnchorComponentVariables)).Value = NewPosZ + OffsetZ

            If (Shp(i).Components(CType(31, EyeShapeComponentTypes)).Count = 0) Then
                LoftRefSubShpCmp = Shp(i).Components(CType(31, EyeShapeComponentTypes)).Add
            Else
                LoftRefSubShpCmp = Shp(i).Components(CType(31, EyeShapeComponentTypes)).Item(1)
            End If

            LoftRefSubShpCmp.Variable(CType(2, EyeLoftSectionComponentVariables)).Value = 0

            LoftSecComp = Shp(i).Components(CType(3, EyeShapeComponentTypes)).Add
            LoftSecComp.SetStartPoint(0, 0)
            LoftSecComp.AddLineTo((dblOutsideDiameter - dblInsideDiameter) / 2, 0)
            LoftSecComp.AddLineTo((dblOutsideDiameter - dblInsideDiameter) / 2, dblThickness)
            LoftSecComp.AddLineTo(0, dblThickness)
            LoftSecComp.AddLineTo(0, 0)
            LoftSecComp.Closed = CType(1, EyeScalarATypes)
        Next


        ' This runs only after all nine sections exist; slot 0 is skipped because it is never
        ' filled.
        For i = 1 To 9

            'コンポーネントをマッチさせる
            Shp(i).Components(CType(3, EyeShapeComponentTypes)).Item(1).SetMatchPoint(1, 1)

        Next

        '親シェイプを形状更新し、サイズボックスを再設定
        LoftRes.Update()
        LoftRes.ResetSizeBox()

        ' The final placement starts from tPosition, moves back half the outside diameter in X
        ' (−10 for diameter 20) and sets dblXRot to 1 with a 90-degree angle in radians.
        SetPositionsEqual(tNewPosition, tPosition)
        tNewPosition.dblXPos = tNewPosition.dblXPos - (dblOutsideDiameter / 2)
        tNewPosition.dblXRot = 1
        tNewPosition.dblRotAngle = UntUtlObj.ConvertUnits(objPage, 90, ICAOCommon.UnitUtils.ICUnit.Degrees, ICAOCommon.UnitUtils.ICUnit.Radians)
        Shapes.SetPosition(LoftRes, tNewPosition)

    End Sub

End Module
