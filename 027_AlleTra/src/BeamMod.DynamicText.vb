Partial Module BeamMod

    ''' <summary>
    ''' Draws one text label for each dimension of cPosition.BeamType. The same cPosition is reused
    ''' for every label, so each label first sets BeamDimensionType and Value and only then calls
    ''' DrawText. cPosition is passed ByRef, so after the call the caller sees it holding the last
    ''' label's dimension type and value. This holds whether TextPosition is a class or a structure.
    ''' </summary>
    Public Sub DrawDynamicText(ByRef gr As Graphics, ByRef tb As SolidBrush, ByRef font As Font, ByRef cPosition As TextPosition, ByRef objStandard As ICAOStandard.BeamStandards)

        ' Debug.Print calls are compiled only when DEBUG is defined, so these traces are absent
        ' from release builds. Nothing the drawing depends on may be placed inside them.
        Debug.Print("Entering DrawDynamicText()")

        ' There is no Case Else. A BeamType that is not listed here draws no labels, returns
        ' without error and leaves cPosition untouched. A new member of BeamTypes needs its own
        ' case here, or its dimensions will not be labelled.
        Select Case cPosition.BeamType

            ' Type1, Type3 and Type10 draw the same four labels with the same arguments (0, 0, 1,
            ' 0). A change meant for all three has to be made in each case.
            Case ICAOStandard.BeamStandards.BeamTypes.Type1

                ' In each block, the dimension type and the GetDimension argument name the same
                ' enum member, so the label and its number come from one dimension. When a block
                ' is copied, change both together, or one dimension will be labelled with
                ' another's value.
                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.E
                ' BeamDimensionType is set before GetDimension runs. If GetDimension raises here,
                ' the method stops with cPosition already naming E but still holding whatever
                ' Value it had on entry, and this case draws no label. The same failure in a later
                ' block keeps the labels drawn so far. cPosition is then left naming the failing
                ' dimension with the previous label's number: a failure on P in Type1 leaves P
                ' paired with E's value.
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.E)
                ' The last DrawText argument is given separately for each call; it is not derived
                ' from the dimension or the type. Here E takes 0 and W takes 1, while Type4 passes
                ' 1 for E. When a block is moved or copied between cases, keep the argument that
                ' belongs to that type.
                cPosition.DrawText(gr, tb, font, 0)

                ' Each block reads its dimension from objStandard only when it runs, so a Type1
                ' call makes four GetDimension calls, one for each label. This method keeps no
                ' copy of any value between labels or between calls.
                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.P
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.P)
                ' P passes 0 in Types 1 to 4, 10 and 11, and 2 in Types 5 to 9.
                cPosition.DrawText(gr, tb, font, 0)

                ' W takes 1 here and in every other type that draws W except Type9, which passes
                ' 2. When W's argument is changed in one of these cases, check that Type9 keeps
                ' its own.
                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.W
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.W)
                cPosition.DrawText(gr, tb, font, 1)

                ' L closes Type1, so when the method returns for Type1 the caller's cPosition
                ' names L and holds the standard's L value. Type3 and Type10 end the same way and
                ' leave cPosition the same.
                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.L
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.L)
                ' Every DrawText call gets the same gr, tb and font that the caller passed in.
                ' This method creates none of them and disposes none of them, so they stay under
                ' the caller's control.
                cPosition.DrawText(gr, tb, font, 0)

            ' Type2 draws the Type1 set plus Z, with Z at argument 0. Type11 draws the same five
            ' labels but passes 2 for Z.
            Case ICAOStandard.BeamStandards.BeamTypes.Type2

                ' These four blocks copy the Type1 blocks with the same arguments, but they are
                ' separate lines. A change made to E, P, W or L in Type1 does not reach Type2.
                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.E
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.E)
                cPosition.DrawText(gr, tb, font, 0)

                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.P
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.P)
                cPosition.DrawText(gr, tb, font, 0)

                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.W
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.W)
                cPosition.DrawText(gr, tb, font, 1)

                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.L
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.L)
                cPosition.DrawText(gr, tb, font, 0)

                ' Z comes after L, so a Type2 call leaves the caller's cPosition on Z. Type6 and
                ' Type7 also pass 0 for Z, while Type4, Type8 and Type11 pass 2.
                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.Z
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.Z)
                cPosition.DrawText(gr, tb, font, 0)

            Case ICAOStandard.BeamStandards.BeamTypes.Type3

                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.E
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.E)
                ' Type3 ends on L like Type1. For the same standard, a Type3 call leaves cPosition
                ' exactly as a Type1 call would.
                cPosition.DrawText(gr, tb, font, 0)

                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.P
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.P)
                cPosition.DrawText(gr, tb, font, 0)

                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.W
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.W)
                cPosition.DrawText(gr, tb, font, 1)

                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.L
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.L)
                cPosition.DrawText(gr, tb, font, 0)

            ' Type4 draws the same five dimensions as Type2, but with its own arguments (1, 0, 1,
            ' 2, 2).
            Case ICAOStandard.BeamStandards.BeamTypes.Type4

                ' Only Type4 passes 1 for E. Types 1, 2, 3, 10 and 11 pass 0, and Types 5 to 9
                ' pass 2. Copying an E block into or out of Type4 therefore changes the argument
                ' that label gets.
                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.E
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.E)
                cPosition.DrawText(gr, tb, font, 1)

                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.P
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.P)
                cPosition.DrawText(gr, tb, font, 0)

                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.W
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.W)
                cPosition.DrawText(gr, tb, font, 1)

                ' L takes 2 here, as in Types 5 to 8. Types 1, 2, 3, 9, 10 and 11 pass 0 for L.
                ' Among the types that draw only E, P, W, L and possibly Z, Type4 is the only one
                ' whose L is not 0.
                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.L
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.L)
                cPosition.DrawText(gr, tb, font, 2)

                ' Type4 ends on Z with argument 2, so a Type4 call leaves the caller's cPosition
                ' naming Z and holding the standard's Z value.
                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.Z
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.Z)
                cPosition.DrawText(gr, tb, font, 2)

            ' Type5 draws nine labels: E, P, W, L, S, S1, S2, Lt and Gmin. Type6 and Type7 draw
            ' the same nine with the same arguments and add Z after L. A change to one of these
            ' three bodies may need to be repeated in the others.
            Case ICAOStandard.BeamStandards.BeamTypes.Type5

                ' E and P both pass 2 in every type from Type5 to Type9. These are the types that
                ' draw S, S1 and S2 alongside E, P, W and L.
                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.E
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.E)
                cPosition.DrawText(gr, tb, font, 2)

                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.P
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.P)
                cPosition.DrawText(gr, tb, font, 2)

                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.W
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.W)
                cPosition.DrawText(gr, tb, font, 1)

                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.L
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.L)
                cPosition.DrawText(gr, tb, font, 2)

                ' S takes 1 here and in Type6 and Type7, and 0 in Type8 and Type9. In Types 12 to
                ' 18 it takes 1 or 0 depending on the group. No single rule fixes S's argument
                ' across the method.
                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.S
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.S)
                cPosition.DrawText(gr, tb, font, 1)

                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.S1
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.S1)
                ' S1 passes 2 only in Types 5, 6 and 7. Type8, Type9 and Types 12 to 18 pass 1.
                cPosition.DrawText(gr, tb, font, 2)

                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.S2
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.S2)
                ' S2 passes 0 in every type that draws it except Type8, which passes 2.
                cPosition.DrawText(gr, tb, font, 0)

                ' Only Type5, Type6 and Type7 set BeamDimensionType to Lt, and each passes 0. Any
                ' other type that should show Lt needs its own block.
                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.Lt
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.Lt)
                cPosition.DrawText(gr, tb, font, 0)

                ' Gmin ends Type5, Type6 and Type7. After any of them, the caller's cPosition
                ' names Gmin and holds the value GetDimension returned for it.
                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.Gmin
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.Gmin)
                cPosition.DrawText(gr, tb, font, 0)

            ' The Type6 and Type7 bodies are identical: the Type5 set, plus Z drawn with argument
            ' 0 right after L.
            Case ICAOStandard.BeamStandards.BeamTypes.Type6

                ' Type6 makes ten GetDimension calls against Type5's nine. The extra Z block sits
                ' between L and S, so moving it would change the order in which the labels are
                ' drawn.
                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.E
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.E)
                cPosition.DrawText(gr, tb, font, 2)

                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.P
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.P)
                cPosition.DrawText(gr, tb, font, 2)

                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.W
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.W)
                cPosition.DrawText(gr, tb, font, 1)

                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.L
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.L)
                cPosition.DrawText(gr, tb, font, 2)

                ' In Type6, Type7, Type8 and Type9, Z is read after L and before S. For these
                ' types the DrawText calls run E, P, W, L, Z, then the S labels.
                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.Z
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.Z)
                cPosition.DrawText(gr, tb, font, 0)

                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.S
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.S)
                cPosition.DrawText(gr, tb, font, 1)

                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.S1
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.S1)
                cPosition.DrawText(gr, tb, font, 2)

                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.S2
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.S2)
                cPosition.DrawText(gr, tb, font, 0)

                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.Lt
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.Lt)
                cPosition.DrawText(gr, tb, font, 0)

                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.Gmin
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.Gmin)
                cPosition.DrawText(gr, tb, font, 0)

            Case ICAOStandard.BeamStandards.BeamTypes.Type7

                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.E
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.E)
                cPosition.DrawText(gr, tb, font, 2)

                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.P
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.P)
                cPosition.DrawText(gr, tb, font, 2)

                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.W
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.W)
                cPosition.DrawText(gr, tb, font, 1)

                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.L
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.L)
                cPosition.DrawText(gr, tb, font, 2)

                ' Type7's Z block matches Type6's, with argument 0 and the same position between L
                ' and S. Both cases make ten GetDimension calls in the same order.
                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.Z
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.Z)
                cPosition.DrawText(gr, tb, font, 0)

                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.S
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.S)
                cPosition.DrawText(gr, tb, font, 1)

                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.S1
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.S1)
                cPosition.DrawText(gr, tb, font, 2)

                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.S2
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.S2)
                cPosition.DrawText(gr, tb, font, 0)

                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.Lt
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.Lt)
                cPosition.DrawText(gr, tb, font, 0)

                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.Gmin
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.Gmin)
                cPosition.DrawText(gr, tb, font, 0)

            ' Type8 draws E through S2 but has no Lt or Gmin label. Its arguments for Z, S, S1 and
            ' S2 (2, 0, 1, 2) differ from those of Type6 and Type7, so it cannot share their body.
            Case ICAOStandard.BeamStandards.BeamTypes.Type8

                ' Type8 draws eight labels and makes eight GetDimension calls. It shares the E, P,
                ' W and L arguments (2, 2, 1, 2) of Types 5, 6 and 7 and differs from them only
                ' from Z onward.
                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.E
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.E)
                cPosition.DrawText(gr, tb, font, 2)

                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.P
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.P)
                cPosition.DrawText(gr, tb, font, 2)

                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.W
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.W)
                cPosition.DrawText(gr, tb, font, 1)

                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.L
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.L)
                cPosition.DrawText(gr, tb, font, 2)

                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.Z
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.Z)
                cPosition.DrawText(gr, tb, font, 2)

                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.S
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.S)
                cPosition.DrawText(gr, tb, font, 0)

                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.S1
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.S1)
                cPosition.DrawText(gr, tb, font, 1)

                ' S2 ends Type8, so a Type8 call leaves the caller's cPosition naming S2, not Gmin
                ' as after Types 5, 6, 7 and 9.
                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.S2
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.S2)
                cPosition.DrawText(gr, tb, font, 2)

            ' Type9 has no Lt label. Its last label, Gmin, does not come from the standard.
            Case ICAOStandard.BeamStandards.BeamTypes.Type9

                ' Type9 draws nine labels but makes only eight GetDimension calls, because its
                ' Gmin value is set directly. Whatever GetDimension would do for Gmin has no
                ' effect on a Type9 drawing.
                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.E
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.E)
                cPosition.DrawText(gr, tb, font, 2)

                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.P
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.P)
                cPosition.DrawText(gr, tb, font, 2)

                ' No other type passes 2 for W. Type9 also passes 0 for L where Types 5 to 8 pass
                ' 2, so these blocks cannot be copied from those cases unchanged.
                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.W
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.W)
                cPosition.DrawText(gr, tb, font, 2)

                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.L
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.L)
                cPosition.DrawText(gr, tb, font, 0)

                ' Type9 is the only type that passes 1 for Z.
                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.Z
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.Z)
                cPosition.DrawText(gr, tb, font, 1)

                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.S
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.S)
                cPosition.DrawText(gr, tb, font, 0)

                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.S1
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.S1)
                cPosition.DrawText(gr, tb, font, 1)

                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.S2
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.S2)
                cPosition.DrawText(gr, tb, font, 0)

                ' BeamDimensionType is still set to Gmin here; only the value departs from the
                ' other blocks. After a Type9 call, code reading cPosition.Value sees 0.5,
                ' whatever the standard holds.
                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.Gmin
                ' For Type9, Gmin gets the fixed 0.5 instead of objStandard.GetDimension. A change
                ' to the standard's Gmin will not reach this label. This is the only label in the
                ' method whose value is not read from the standard.
                cPosition.Value = 0.5
                ' Gmin takes argument 2 here, while Types 5, 6 and 7 pass 0 for Gmin.
                cPosition.DrawText(gr, tb, font, 2)

            ' Type10 and Type11 differ only by Type11's final Z block. Select Case runs exactly
            ' one case with no fall-through, so the E, P, W and L blocks must be written out in
            ' both.
            Case ICAOStandard.BeamStandards.BeamTypes.Type10

                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.E
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.E)
                cPosition.DrawText(gr, tb, font, 0)

                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.P
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.P)
                cPosition.DrawText(gr, tb, font, 0)

                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.W
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.W)
                cPosition.DrawText(gr, tb, font, 1)

                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.L
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.L)
                ' A Type10 call leaves cPosition naming L, and a Type11 call leaves it naming Z,
                ' although both draw the same first four labels.
                cPosition.DrawText(gr, tb, font, 0)

            ' Type11 is Type10 with Z added, drawn with argument 2.
            Case ICAOStandard.BeamStandards.BeamTypes.Type11

                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.E
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.E)
                cPosition.DrawText(gr, tb, font, 0)

                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.P
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.P)
                cPosition.DrawText(gr, tb, font, 0)

                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.W
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.W)
                cPosition.DrawText(gr, tb, font, 1)

                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.L
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.L)
                cPosition.DrawText(gr, tb, font, 0)

                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.Z
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.Z)
                ' Z ends Type11 with argument 2, as in Type4. The two bodies still differ in E (0
                ' against 1) and L (0 against 2).
                cPosition.DrawText(gr, tb, font, 2)

            ' Types 12 to 18 draw only S, S1 and S2, with no E, P, W or L. Types 12, 16, 17 and 18
            ' pass 1, 1, 0, and Types 13, 14 and 15 pass 0, 1, 0. Only the S argument separates
            ' the two groups.
            Case ICAOStandard.BeamStandards.BeamTypes.Type12
                ' Types 12 to 18 never ask the standard for E, P, W or L. Each makes exactly three
                ' GetDimension calls, for S, S1 and S2 in that order.
                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.S
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.S)
                cPosition.DrawText(gr, tb, font, 1)

                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.S1
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.S1)
                cPosition.DrawText(gr, tb, font, 1)

                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.S2
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.S2)
                cPosition.DrawText(gr, tb, font, 0)

            Case ICAOStandard.BeamStandards.BeamTypes.Type13
                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.S
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.S)
                ' Types 13, 14 and 15 each keep their own copy of this three-block body. Select
                ' Case picks one case, so an edit to Type13 does not reach Type14 or Type15.
                cPosition.DrawText(gr, tb, font, 0)

                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.S1
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.S1)
                cPosition.DrawText(gr, tb, font, 1)

                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.S2
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.S2)
                cPosition.DrawText(gr, tb, font, 0)

            Case ICAOStandard.BeamStandards.BeamTypes.Type14
                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.S
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.S)
                cPosition.DrawText(gr, tb, font, 0)

                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.S1
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.S1)
                cPosition.DrawText(gr, tb, font, 1)

                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.S2
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.S2)
                cPosition.DrawText(gr, tb, font, 0)

            Case ICAOStandard.BeamStandards.BeamTypes.Type15
                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.S
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.S)
                cPosition.DrawText(gr, tb, font, 0)

                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.S1
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.S1)
                cPosition.DrawText(gr, tb, font, 1)

                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.S2
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.S2)
                cPosition.DrawText(gr, tb, font, 0)

            ' Type16 goes back to Type12's 1, 1, 0. In case order, the two groups are not
            ' contiguous: Type12 and Types 16 to 18 form one, and Types 13 to 15 sit between them
            ' as the other.
            Case ICAOStandard.BeamStandards.BeamTypes.Type16
                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.S
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.S)
                cPosition.DrawText(gr, tb, font, 1)

                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.S1
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.S1)
                cPosition.DrawText(gr, tb, font, 1)

                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.S2
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.S2)
                cPosition.DrawText(gr, tb, font, 0)

            Case ICAOStandard.BeamStandards.BeamTypes.Type17
                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.S
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.S)
                cPosition.DrawText(gr, tb, font, 1)

                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.S1
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.S1)
                cPosition.DrawText(gr, tb, font, 1)

                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.S2
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.S2)
                cPosition.DrawText(gr, tb, font, 0)

            Case ICAOStandard.BeamStandards.BeamTypes.Type18
                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.S
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.S)
                cPosition.DrawText(gr, tb, font, 1)

                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.S1
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.S1)
                cPosition.DrawText(gr, tb, font, 1)

                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.S2
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.S2)
                ' S2 with argument 0 ends every case from Type12 to Type18. For all seven, the
                ' caller's cPosition comes back naming S2 and holding the standard's S2 value.
                cPosition.DrawText(gr, tb, font, 0)

        End Select

        ' This line is reached for every BeamType, including one with no case above. The exit
        ' trace alone does not show that any label was drawn.
        Debug.Print("Exiting DrawDynamicText()")

    End Sub

End Module
