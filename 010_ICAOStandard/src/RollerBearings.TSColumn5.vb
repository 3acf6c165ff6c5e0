' Loads column 5 of the array dblDimensionsTable, which is declared outside this method, with 500
' fixed numbers. There is one assignment per line, and each carries a label in its trailing
' comment. SetTSColumn5 creates an ICIncrement counter and sets its Index to 0. It then uses
' intIndex.Increment as the second subscript of every assignment, so a value's row is set by its
' place in the sequence, never by its label. The method is Private inside the partial module
' RollerBearings, so only that module's parts can call it. dblDimensionsTable must already hold
' column 5 and a row for every subscript the counter yields.
Imports ICAOStandard
Imports IronCAD
Imports System.Runtime.InteropServices.Marshal
Imports ZALRIDORCommon

Namespace Global.ICAOStandard

    Partial Friend Module RollerBearings

#Region "TS TABLES"
#Region "Table 5 -- Tabla de Dimensiones"
        ''' <summary>Set Table SR</summary>
        ''' <remarks> 5>-- Tabla de Dimensiones </remarks>
        Private Sub SetTSColumn5()

            ' A new counter is made on each call and is reset to 0 just below, so repeated calls
            ' rewrite the same rows with the same values instead of continuing past the last one.
            ' All 500 row subscripts come from this one object in source order. Inserting,
            ' deleting or reordering any assignment therefore moves every later value to a
            ' different row. The code never reads the trailing labels, so they do not anchor a
            ' value to its row.
            Dim intIndex As New ICIncrement
            'PARTNO LOC.TAIL NOSE
            intIndex.Index = 0
            ' This is assignment 1 of 500. The first subscript stays 5 in every assignment, so
            ' this method writes no other column. Counting from here, the Nth assignment is the
            ' Nth call to Increment, which is how to find the row an edit affects.
            dblDimensionsTable(5, intIndex.Increment) = 13 'C4054
            dblDimensionsTable(5, intIndex.Increment) = 12 'C4053
            dblDimensionsTable(5, intIndex.Increment) = 14 'C4052
            dblDimensionsTable(5, intIndex.Increment) = 19 'C4051
            ' Labels run from C4054 down to C4051 and then jump to C4044 and C4047, so the order
            ' here is not a sort by label and cannot be relied on as one.
            dblDimensionsTable(5, intIndex.Increment) = 12 'C4044
            dblDimensionsTable(5, intIndex.Increment) = 15 'C4047
            dblDimensionsTable(5, intIndex.Increment) = 14 'C4046
            dblDimensionsTable(5, intIndex.Increment) = 17 'C4045
            dblDimensionsTable(5, intIndex.Increment) = 14 'C4032
            dblDimensionsTable(5, intIndex.Increment) = 18 'C4037
            dblDimensionsTable(5, intIndex.Increment) = 22 'C4036
            dblDimensionsTable(5, intIndex.Increment) = 15 'C4035
            dblDimensionsTable(5, intIndex.Increment) = 21 'C4034
            dblDimensionsTable(5, intIndex.Increment) = 12 'C4027
            dblDimensionsTable(5, intIndex.Increment) = 15 'C4031
            dblDimensionsTable(5, intIndex.Increment) = 14 'C4030
            dblDimensionsTable(5, intIndex.Increment) = 17 'C4029
            dblDimensionsTable(5, intIndex.Increment) = 22 'C4028
            dblDimensionsTable(5, intIndex.Increment) = 12 'C4022
            dblDimensionsTable(5, intIndex.Increment) = 15 'C4026
            dblDimensionsTable(5, intIndex.Increment) = 17 'C4025
            dblDimensionsTable(5, intIndex.Increment) = 14 'C4024
            dblDimensionsTable(5, intIndex.Increment) = 17.5 'C4023
            dblDimensionsTable(5, intIndex.Increment) = 15 'C4017
            dblDimensionsTable(5, intIndex.Increment) = 18 'C4021
            dblDimensionsTable(5, intIndex.Increment) = 22 'C4020
            dblDimensionsTable(5, intIndex.Increment) = 26 'C4019
            dblDimensionsTable(5, intIndex.Increment) = 17 'C4013
            dblDimensionsTable(5, intIndex.Increment) = 17 'C4012
            dblDimensionsTable(5, intIndex.Increment) = 24 'C4011
            ' Assignments 31 to 33 (C4006, C4008, C4009) end the first run of low C40xx labels,
            ' and the next assignment jumps to C4074.
            dblDimensionsTable(5, intIndex.Increment) = 16 'C4006
            dblDimensionsTable(5, intIndex.Increment) = 14.5 'C4008
            dblDimensionsTable(5, intIndex.Increment) = 19.5 'C4009
            dblDimensionsTable(5, intIndex.Increment) = 19 'C4074
            dblDimensionsTable(5, intIndex.Increment) = 24 'C4073
            dblDimensionsTable(5, intIndex.Increment) = 27 'C4072
            dblDimensionsTable(5, intIndex.Increment) = 17 'C4070
            dblDimensionsTable(5, intIndex.Increment) = 20 'C4071
            dblDimensionsTable(5, intIndex.Increment) = 19.5 'C4068
            dblDimensionsTable(5, intIndex.Increment) = 16.5 'C4060
            dblDimensionsTable(5, intIndex.Increment) = 16 'C4065
            dblDimensionsTable(5, intIndex.Increment) = 20 'C4057
            dblDimensionsTable(5, intIndex.Increment) = 20 'C4056
            dblDimensionsTable(5, intIndex.Increment) = 25 'C4055
            dblDimensionsTable(5, intIndex.Increment) = 29 'C4090
            dblDimensionsTable(5, intIndex.Increment) = 19 'C4097
            dblDimensionsTable(5, intIndex.Increment) = 19 'C4088
            ' Assignments 48 and 49 share the label C4089 and the value 27. Back-to-back pairs
            ' like this recur later, for example C5106 and C5107. Each copy occupies its own row,
            ' so removing one of them moves every later value back one row.
            dblDimensionsTable(5, intIndex.Increment) = 27 'C4089
            dblDimensionsTable(5, intIndex.Increment) = 27 'C4089
            ' Assignment 50 reuses C4006, first seen at assignment 31 with 16, but stores 15 here.
            ' C4072 does the same at assignment 51, holding 17 against 27 earlier. A repeated
            ' label can carry a different value, and editing one of the rows leaves the other
            ' unchanged.
            dblDimensionsTable(5, intIndex.Increment) = 15 'C4006
            dblDimensionsTable(5, intIndex.Increment) = 17 'C4072
            dblDimensionsTable(5, intIndex.Increment) = 21 'C4083
            dblDimensionsTable(5, intIndex.Increment) = 17.5 'C4084
            dblDimensionsTable(5, intIndex.Increment) = 21.5 'C4085
            dblDimensionsTable(5, intIndex.Increment) = 26 'C4086
            dblDimensionsTable(5, intIndex.Increment) = 29 'C4087
            dblDimensionsTable(5, intIndex.Increment) = 28 'C4098
            dblDimensionsTable(5, intIndex.Increment) = 14 'C4103
            dblDimensionsTable(5, intIndex.Increment) = 18 'C4101
            dblDimensionsTable(5, intIndex.Increment) = 21 'C4102
            dblDimensionsTable(5, intIndex.Increment) = 23 'C4092
            dblDimensionsTable(5, intIndex.Increment) = 18 'C4093
            dblDimensionsTable(5, intIndex.Increment) = 17 'C4094
            ' C4095 appears three times in a row with 23, 23 and 28 (assignments 64 to 66), so a
            ' repeated label does not imply a repeated value.
            dblDimensionsTable(5, intIndex.Increment) = 23 'C4095
            dblDimensionsTable(5, intIndex.Increment) = 23 'C4095
            dblDimensionsTable(5, intIndex.Increment) = 28 'C4095
            ' Assignments 67 to 70 reuse labels from the first block (C4035, C4034, C4057) with
            ' new values. For C4035 the earlier row holds 15 and this one holds 21.
            dblDimensionsTable(5, intIndex.Increment) = 21 'C4035
            dblDimensionsTable(5, intIndex.Increment) = 21 'C4034
            dblDimensionsTable(5, intIndex.Increment) = 31 'C4057
            dblDimensionsTable(5, intIndex.Increment) = 31 'C4057
            dblDimensionsTable(5, intIndex.Increment) = 32.5 'C4067
            dblDimensionsTable(5, intIndex.Increment) = 15 'C4073
            dblDimensionsTable(5, intIndex.Increment) = 19 'C4074
            dblDimensionsTable(5, intIndex.Increment) = 22 'C4076
            dblDimensionsTable(5, intIndex.Increment) = 18 'C4077
            dblDimensionsTable(5, intIndex.Increment) = 24 'C4078
            dblDimensionsTable(5, intIndex.Increment) = 26 'C4080
            dblDimensionsTable(5, intIndex.Increment) = 18 'C4085
            dblDimensionsTable(5, intIndex.Increment) = 23 'C4086
            dblDimensionsTable(5, intIndex.Increment) = 23 'C4086
            dblDimensionsTable(5, intIndex.Increment) = 26 'C4087
            dblDimensionsTable(5, intIndex.Increment) = 32 'C4089
            dblDimensionsTable(5, intIndex.Increment) = 32 'C4090
            dblDimensionsTable(5, intIndex.Increment) = 23 'C4093
            dblDimensionsTable(5, intIndex.Increment) = 33 'C4101
            dblDimensionsTable(5, intIndex.Increment) = 33 'C4101
            ' Assignment 87 opens the first run of C5xxx labels, which lasts through assignment
            ' 103. It closes with C5106 and C5107, each stored as a pair of equal values.
            dblDimensionsTable(5, intIndex.Increment) = 15 'C5074
            dblDimensionsTable(5, intIndex.Increment) = 20 'C5075
            dblDimensionsTable(5, intIndex.Increment) = 24 'C5076
            dblDimensionsTable(5, intIndex.Increment) = 24 'C5077
            dblDimensionsTable(5, intIndex.Increment) = 26 'C5078
            dblDimensionsTable(5, intIndex.Increment) = 19 'C5086
            dblDimensionsTable(5, intIndex.Increment) = 20 'C5087
            dblDimensionsTable(5, intIndex.Increment) = 23 'C5088
            dblDimensionsTable(5, intIndex.Increment) = 23 'C5088
            dblDimensionsTable(5, intIndex.Increment) = 32 'C5097
            dblDimensionsTable(5, intIndex.Increment) = 31 'C5092
            dblDimensionsTable(5, intIndex.Increment) = 26.5 'C5099
            dblDimensionsTable(5, intIndex.Increment) = 35 'C5101
            dblDimensionsTable(5, intIndex.Increment) = 25 'C5106
            dblDimensionsTable(5, intIndex.Increment) = 25 'C5106
            dblDimensionsTable(5, intIndex.Increment) = 36 'C5107
            dblDimensionsTable(5, intIndex.Increment) = 36 'C5107
            ' Assignment 104 starts a C6xxx run that also contains C7086 and C3078, so the labels
            ' inside a run do not all share one prefix. C6088 occurs at assignment 105 and again
            ' four times at assignments 111 to 114, with 20, 20, 23 and 23.
            dblDimensionsTable(5, intIndex.Increment) = 15 'C6066
            dblDimensionsTable(5, intIndex.Increment) = 20 'C6088
            dblDimensionsTable(5, intIndex.Increment) = 24 'C6092
            dblDimensionsTable(5, intIndex.Increment) = 21 'C6086
            dblDimensionsTable(5, intIndex.Increment) = 22 'C7086
            dblDimensionsTable(5, intIndex.Increment) = 24 'C6087
            dblDimensionsTable(5, intIndex.Increment) = 26 'C3078
            dblDimensionsTable(5, intIndex.Increment) = 20 'C6088
            dblDimensionsTable(5, intIndex.Increment) = 20 'C6088
            dblDimensionsTable(5, intIndex.Increment) = 23 'C6088
            dblDimensionsTable(5, intIndex.Increment) = 23 'C6088
            dblDimensionsTable(5, intIndex.Increment) = 28 'C6100
            dblDimensionsTable(5, intIndex.Increment) = 28 'C6096
            dblDimensionsTable(5, intIndex.Increment) = 32 'C6108
            ' Assignment 118 begins the C41xx labels. The block ends with four rows labelled C4181
            ' (assignments 123 to 126) holding 27, 27, 40 and 40, which is two equal pairs under
            ' one label.
            dblDimensionsTable(5, intIndex.Increment) = 34 'C4155
            dblDimensionsTable(5, intIndex.Increment) = 35 'C4163
            dblDimensionsTable(5, intIndex.Increment) = 29 'C4168
            dblDimensionsTable(5, intIndex.Increment) = 36 'C4180
            dblDimensionsTable(5, intIndex.Increment) = 40 'C4176
            dblDimensionsTable(5, intIndex.Increment) = 27 'C4181
            dblDimensionsTable(5, intIndex.Increment) = 27 'C4181
            dblDimensionsTable(5, intIndex.Increment) = 40 'C4181
            dblDimensionsTable(5, intIndex.Increment) = 40 'C4181
            ' Assignment 127 restarts at C4108. C4134 holds 18.5 at assignment 128 and 29 at
            ' assignment 134. C4135 then takes 30 and 29 at assignments 135 and 136.
            dblDimensionsTable(5, intIndex.Increment) = 17 'C4108
            dblDimensionsTable(5, intIndex.Increment) = 18.5 'C4134
            dblDimensionsTable(5, intIndex.Increment) = 23 'C4120
            dblDimensionsTable(5, intIndex.Increment) = 23 'C4121
            dblDimensionsTable(5, intIndex.Increment) = 27 'C4122
            dblDimensionsTable(5, intIndex.Increment) = 20 'C4136
            dblDimensionsTable(5, intIndex.Increment) = 27 'C4133
            dblDimensionsTable(5, intIndex.Increment) = 29 'C4134
            dblDimensionsTable(5, intIndex.Increment) = 30 'C4135
            dblDimensionsTable(5, intIndex.Increment) = 29 'C4135
            dblDimensionsTable(5, intIndex.Increment) = 21 'C4149
            dblDimensionsTable(5, intIndex.Increment) = 25 'C4159
            dblDimensionsTable(5, intIndex.Increment) = 28.5 'C4158
            dblDimensionsTable(5, intIndex.Increment) = 35 'C4172
            dblDimensionsTable(5, intIndex.Increment) = 34.5 'C4171
            dblDimensionsTable(5, intIndex.Increment) = 39 'C4173
            dblDimensionsTable(5, intIndex.Increment) = 39 'C4173
            dblDimensionsTable(5, intIndex.Increment) = 31 'C4185
            dblDimensionsTable(5, intIndex.Increment) = 42 'C4192
            ' C4149 was already used at assignment 137 with 21. It returns here as a pair of 29s
            ' at assignments 146 and 147, followed by a pair of 43s labelled C4140.
            dblDimensionsTable(5, intIndex.Increment) = 29 'C4149
            dblDimensionsTable(5, intIndex.Increment) = 29 'C4149
            dblDimensionsTable(5, intIndex.Increment) = 43 'C4140
            dblDimensionsTable(5, intIndex.Increment) = 43 'C4140
            ' Assignment 150 begins the C42xx to C43xx block. C4303 labels four consecutive rows,
            ' assignments 156 to 159, with four different values (27, 30, 22, 28), so within this
            ' block a label alone does not pick out one row.
            dblDimensionsTable(5, intIndex.Increment) = 17 'C4287
            dblDimensionsTable(5, intIndex.Increment) = 18.5 'C4291
            dblDimensionsTable(5, intIndex.Increment) = 23 'C4292
            dblDimensionsTable(5, intIndex.Increment) = 24 'C4279
            dblDimensionsTable(5, intIndex.Increment) = 27 'C4282
            dblDimensionsTable(5, intIndex.Increment) = 20 'C4281
            dblDimensionsTable(5, intIndex.Increment) = 27 'C4303
            dblDimensionsTable(5, intIndex.Increment) = 30 'C4303
            dblDimensionsTable(5, intIndex.Increment) = 22 'C4303
            dblDimensionsTable(5, intIndex.Increment) = 28 'C4303
            dblDimensionsTable(5, intIndex.Increment) = 32 'C4300
            dblDimensionsTable(5, intIndex.Increment) = 38 'C4312
            dblDimensionsTable(5, intIndex.Increment) = 38 'C4312
            dblDimensionsTable(5, intIndex.Increment) = 39 'C4322
            dblDimensionsTable(5, intIndex.Increment) = 33.5 'C4323
            dblDimensionsTable(5, intIndex.Increment) = 46 'C4321
            ' Like the earlier blocks, this one closes with two equal pairs: C4375 at 31 and C4364
            ' at 46 (assignments 166 to 169).
            dblDimensionsTable(5, intIndex.Increment) = 31 'C4375
            dblDimensionsTable(5, intIndex.Increment) = 31 'C4375
            dblDimensionsTable(5, intIndex.Increment) = 46 'C4364
            dblDimensionsTable(5, intIndex.Increment) = 46 'C4364
            ' Assignment 170 opens the C44xx block. C4425 occurs twice, at assignment 171 with 22
            ' and at assignment 177 with 31, with other labels in between.
            dblDimensionsTable(5, intIndex.Increment) = 17 'C4420
            dblDimensionsTable(5, intIndex.Increment) = 22 'C4425
            dblDimensionsTable(5, intIndex.Increment) = 23 'C4426
            dblDimensionsTable(5, intIndex.Increment) = 27 'C4410
            dblDimensionsTable(5, intIndex.Increment) = 20 'C4419
            dblDimensionsTable(5, intIndex.Increment) = 23 'C4414
            dblDimensionsTable(5, intIndex.Increment) = 28 'C4413
            dblDimensionsTable(5, intIndex.Increment) = 31 'C4425
            dblDimensionsTable(5, intIndex.Increment) = 34 'C4409
            dblDimensionsTable(5, intIndex.Increment) = 32 'C4415
            dblDimensionsTable(5, intIndex.Increment) = 23 'C4435
            dblDimensionsTable(5, intIndex.Increment) = 31 'C4454
            ' C4465 is given 38 and then 38.5 twice (assignments 182 to 184). Entries that differ
            ' only by 0.5 are kept exactly as typed, and this method does no rounding of any
            ' literal.
            dblDimensionsTable(5, intIndex.Increment) = 38 'C4465
            dblDimensionsTable(5, intIndex.Increment) = 38.5 'C4465
            dblDimensionsTable(5, intIndex.Increment) = 38.5 'C4465
            dblDimensionsTable(5, intIndex.Increment) = 41 'C4464
            dblDimensionsTable(5, intIndex.Increment) = 42 'C4466
            dblDimensionsTable(5, intIndex.Increment) = 33.5 'C4467
            ' Assignment 188 holds 51, the largest value so far. The block's closing pairs follow:
            ' C4476 at 33 and C4477 at 48.
            dblDimensionsTable(5, intIndex.Increment) = 51 'C4479
            dblDimensionsTable(5, intIndex.Increment) = 33 'C4476
            dblDimensionsTable(5, intIndex.Increment) = 33 'C4476
            dblDimensionsTable(5, intIndex.Increment) = 48 'C4477
            dblDimensionsTable(5, intIndex.Increment) = 48 'C4477
            ' Assignment 193 begins the C45xx labels. C4525 holds 22 here and 29 at assignment
            ' 199, and C4528 is an equal adjacent pair at 25, so both patterns appear again in
            ' this block.
            dblDimensionsTable(5, intIndex.Increment) = 20 'C4520
            dblDimensionsTable(5, intIndex.Increment) = 22 'C4525
            dblDimensionsTable(5, intIndex.Increment) = 20 'C4527
            dblDimensionsTable(5, intIndex.Increment) = 25 'C4528
            dblDimensionsTable(5, intIndex.Increment) = 25 'C4528
            dblDimensionsTable(5, intIndex.Increment) = 31 'C4518
            dblDimensionsTable(5, intIndex.Increment) = 29 'C4525
            dblDimensionsTable(5, intIndex.Increment) = 33 'C4533
            dblDimensionsTable(5, intIndex.Increment) = 37 'C4535
            dblDimensionsTable(5, intIndex.Increment) = 24 'C4544
            dblDimensionsTable(5, intIndex.Increment) = 31 'C4554
            dblDimensionsTable(5, intIndex.Increment) = 34.5 'C4558
            dblDimensionsTable(5, intIndex.Increment) = 41 'C4576
            ' C4577 takes 40, 42 and 42 across assignments 206 to 208. The block then ends with
            ' pairs for C4588 at 35 and C4589 at 51.
            dblDimensionsTable(5, intIndex.Increment) = 40 'C4577
            dblDimensionsTable(5, intIndex.Increment) = 42 'C4577
            dblDimensionsTable(5, intIndex.Increment) = 42 'C4577
            dblDimensionsTable(5, intIndex.Increment) = 35.5 'C4578
            dblDimensionsTable(5, intIndex.Increment) = 51 'C4599
            dblDimensionsTable(5, intIndex.Increment) = 35 'C4588
            dblDimensionsTable(5, intIndex.Increment) = 35 'C4588
            dblDimensionsTable(5, intIndex.Increment) = 51 'C4589
            dblDimensionsTable(5, intIndex.Increment) = 51 'C4589
            ' Assignment 215 opens the C46xx block with C4629 and C4630, both at 20. C4634 follows
            ' three times at 25 (assignments 217 to 219).
            dblDimensionsTable(5, intIndex.Increment) = 20 'C4629
            dblDimensionsTable(5, intIndex.Increment) = 20 'C4630
            dblDimensionsTable(5, intIndex.Increment) = 25 'C4634
            dblDimensionsTable(5, intIndex.Increment) = 25 'C4634
            dblDimensionsTable(5, intIndex.Increment) = 25 'C4634
            dblDimensionsTable(5, intIndex.Increment) = 31 'C4636
            ' C4638 is stored as a pair at 29.5, at assignments 221 and 222.
            dblDimensionsTable(5, intIndex.Increment) = 29.5 'C4638
            dblDimensionsTable(5, intIndex.Increment) = 29.5 'C4638
            dblDimensionsTable(5, intIndex.Increment) = 33 'C4646
            dblDimensionsTable(5, intIndex.Increment) = 37 'C4643
            dblDimensionsTable(5, intIndex.Increment) = 25 'C4662
            dblDimensionsTable(5, intIndex.Increment) = 31 'C4672
            dblDimensionsTable(5, intIndex.Increment) = 34.5 'C4678
            dblDimensionsTable(5, intIndex.Increment) = 41 'C4676
            ' C4685 holds 40 here and 42 at the next assignment, and C4699 holds a pair of 51s.
            ' C4725 and C4723 close the block as pairs at 37 and 55.
            dblDimensionsTable(5, intIndex.Increment) = 40 'C4685
            dblDimensionsTable(5, intIndex.Increment) = 42 'C4685
            dblDimensionsTable(5, intIndex.Increment) = 51 'C4699
            dblDimensionsTable(5, intIndex.Increment) = 51 'C4699
            dblDimensionsTable(5, intIndex.Increment) = 38 'C4691
            dblDimensionsTable(5, intIndex.Increment) = 37 'C4725
            dblDimensionsTable(5, intIndex.Increment) = 37 'C4725
            dblDimensionsTable(5, intIndex.Increment) = 55 'C4723
            dblDimensionsTable(5, intIndex.Increment) = 55 'C4723
            ' Assignment 238 moves to the C53xx labels. This block ends with C5356 and C5354 pairs
            ' at 39 and 58 (assignments 254 to 257), while C5354 also appears earlier, at
            ' assignment 250, with 46.
            dblDimensionsTable(5, intIndex.Increment) = 20 'C5334
            dblDimensionsTable(5, intIndex.Increment) = 25 'C5339
            dblDimensionsTable(5, intIndex.Increment) = 22.5 'C5320
            dblDimensionsTable(5, intIndex.Increment) = 29 'C5325
            dblDimensionsTable(5, intIndex.Increment) = 36 'C5330
            dblDimensionsTable(5, intIndex.Increment) = 33 'C5324
            dblDimensionsTable(5, intIndex.Increment) = 34 'C5332
            dblDimensionsTable(5, intIndex.Increment) = 37 'C5319
            dblDimensionsTable(5, intIndex.Increment) = 34.5 'C5323
            dblDimensionsTable(5, intIndex.Increment) = 26 'C5349
            dblDimensionsTable(5, intIndex.Increment) = 33 'C5347
            dblDimensionsTable(5, intIndex.Increment) = 40 'C5344
            dblDimensionsTable(5, intIndex.Increment) = 46 'C5354
            dblDimensionsTable(5, intIndex.Increment) = 45 'C5353
            dblDimensionsTable(5, intIndex.Increment) = 51 'C5346
            dblDimensionsTable(5, intIndex.Increment) = 41 'C5370
            dblDimensionsTable(5, intIndex.Increment) = 39 'C5356
            dblDimensionsTable(5, intIndex.Increment) = 39 'C5356
            dblDimensionsTable(5, intIndex.Increment) = 58 'C5354
            dblDimensionsTable(5, intIndex.Increment) = 58 'C5354
            ' Assignment 258 begins the C54xx labels. C5430 fills three rows at 29 (assignments
            ' 261 to 263), and C5504 is a pair at 46 (assignments 272 and 273).
            dblDimensionsTable(5, intIndex.Increment) = 23 'C5435
            dblDimensionsTable(5, intIndex.Increment) = 25 'C5437
            dblDimensionsTable(5, intIndex.Increment) = 22.5 'C5425
            dblDimensionsTable(5, intIndex.Increment) = 29 'C5430
            dblDimensionsTable(5, intIndex.Increment) = 29 'C5430
            dblDimensionsTable(5, intIndex.Increment) = 29 'C5430
            dblDimensionsTable(5, intIndex.Increment) = 36 'C5449
            dblDimensionsTable(5, intIndex.Increment) = 33 'C5459
            dblDimensionsTable(5, intIndex.Increment) = 34.5 'C5453
            dblDimensionsTable(5, intIndex.Increment) = 38 'C5452
            dblDimensionsTable(5, intIndex.Increment) = 41 'C5457
            dblDimensionsTable(5, intIndex.Increment) = 40 'C5456
            dblDimensionsTable(5, intIndex.Increment) = 28 'C5473
            dblDimensionsTable(5, intIndex.Increment) = 36 'C5489
            dblDimensionsTable(5, intIndex.Increment) = 46 'C5504
            dblDimensionsTable(5, intIndex.Increment) = 46 'C5504
            dblDimensionsTable(5, intIndex.Increment) = 49 'C5503
            dblDimensionsTable(5, intIndex.Increment) = 54 'C5552
            dblDimensionsTable(5, intIndex.Increment) = 45 'C5550
            dblDimensionsTable(5, intIndex.Increment) = 41 'C5571
            dblDimensionsTable(5, intIndex.Increment) = 41 'C5571
            dblDimensionsTable(5, intIndex.Increment) = 60 'C5572
            ' Assignment 280 begins a block of C55xx and C56xx labels without a letter suffix.
            ' Later runs repeat many of these base numbers with a suffix added.
            dblDimensionsTable(5, intIndex.Increment) = 23 'C5535
            dblDimensionsTable(5, intIndex.Increment) = 22.5 'C5537
            dblDimensionsTable(5, intIndex.Increment) = 27.5 'C5515
            dblDimensionsTable(5, intIndex.Increment) = 32 'C5523
            dblDimensionsTable(5, intIndex.Increment) = 33 'C5522
            dblDimensionsTable(5, intIndex.Increment) = 39 'C5521
            dblDimensionsTable(5, intIndex.Increment) = 34 'C5547
            dblDimensionsTable(5, intIndex.Increment) = 34 'C5546
            dblDimensionsTable(5, intIndex.Increment) = 34.5 'C5560
            dblDimensionsTable(5, intIndex.Increment) = 40 'C5576
            dblDimensionsTable(5, intIndex.Increment) = 45 'C5582
            dblDimensionsTable(5, intIndex.Increment) = 44 'C5580
            dblDimensionsTable(5, intIndex.Increment) = 46 'C5593
            dblDimensionsTable(5, intIndex.Increment) = 30 'C5625
            dblDimensionsTable(5, intIndex.Increment) = 40 'C5627
            dblDimensionsTable(5, intIndex.Increment) = 55 'C5644
            dblDimensionsTable(5, intIndex.Increment) = 46 'C5634
            dblDimensionsTable(5, intIndex.Increment) = 54 'C5635
            dblDimensionsTable(5, intIndex.Increment) = 45 'C5665
            dblDimensionsTable(5, intIndex.Increment) = 43 'C5640
            dblDimensionsTable(5, intIndex.Increment) = 43 'C5640
            ' At assignment 301, 57.531 is the first value in the column with three decimal
            ' places. All its digits must be kept when copying or moving it.
            dblDimensionsTable(5, intIndex.Increment) = 57.531 'C5703
            dblDimensionsTable(5, intIndex.Increment) = 64 'C5685
            ' Assignment 303 starts the labels ending in A, which mostly repeat base numbers from
            ' the previous block, such as C5635A and C5535A. Unsuffixed C5535, C5581 and C5665
            ' rows are mixed in, so the suffix does not cleanly separate runs.
            dblDimensionsTable(5, intIndex.Increment) = 23 'C5635A
            dblDimensionsTable(5, intIndex.Increment) = 22.5 'C5535A
            dblDimensionsTable(5, intIndex.Increment) = 27.5 'C5515A
            dblDimensionsTable(5, intIndex.Increment) = 22.5 'C5535
            dblDimensionsTable(5, intIndex.Increment) = 32 'C5523A
            dblDimensionsTable(5, intIndex.Increment) = 33 'C5522A
            dblDimensionsTable(5, intIndex.Increment) = 39 'C5521A
            dblDimensionsTable(5, intIndex.Increment) = 34 'C5547A
            dblDimensionsTable(5, intIndex.Increment) = 34.5 'C5560A
            dblDimensionsTable(5, intIndex.Increment) = 40 'C5576A
            dblDimensionsTable(5, intIndex.Increment) = 46 'C5582A
            dblDimensionsTable(5, intIndex.Increment) = 49 'C5581
            dblDimensionsTable(5, intIndex.Increment) = 32 'C5625A
            dblDimensionsTable(5, intIndex.Increment) = 43 'C5640A
            dblDimensionsTable(5, intIndex.Increment) = 54 'C5635A
            dblDimensionsTable(5, intIndex.Increment) = 58 'C5685A
            ' C5665A at 45 is followed by two unsuffixed C5665 rows, also at 45 (assignments 319
            ' to 321).
            dblDimensionsTable(5, intIndex.Increment) = 45 'C5665A
            dblDimensionsTable(5, intIndex.Increment) = 45 'C5665
            dblDimensionsTable(5, intIndex.Increment) = 45 'C5665
            dblDimensionsTable(5, intIndex.Increment) = 67 'C5687A
            ' Assignment 323 begins the B-suffixed run. C5685B appears at assignment 335 with 54
            ' and at assignment 338 with 63. C5695B appears at assignments 339, 340 and 342 with
            ' 47, 47 and 66.675.
            dblDimensionsTable(5, intIndex.Increment) = 25 'C5635B
            dblDimensionsTable(5, intIndex.Increment) = 22.5 'C5535B
            dblDimensionsTable(5, intIndex.Increment) = 27.5 'C5515B
            dblDimensionsTable(5, intIndex.Increment) = 32 'C5523B
            dblDimensionsTable(5, intIndex.Increment) = 33 'C5522B
            dblDimensionsTable(5, intIndex.Increment) = 39 'C5521B
            dblDimensionsTable(5, intIndex.Increment) = 35 'C5547B
            dblDimensionsTable(5, intIndex.Increment) = 34.5 'C5560B
            dblDimensionsTable(5, intIndex.Increment) = 40 'C5576B
            dblDimensionsTable(5, intIndex.Increment) = 40 'C5576B
            dblDimensionsTable(5, intIndex.Increment) = 46 'C5582B
            dblDimensionsTable(5, intIndex.Increment) = 52 'C5591
            dblDimensionsTable(5, intIndex.Increment) = 54 'C5685B
            dblDimensionsTable(5, intIndex.Increment) = 34 'C5645B
            dblDimensionsTable(5, intIndex.Increment) = 46 'C5678B
            dblDimensionsTable(5, intIndex.Increment) = 63 'C5685B
            dblDimensionsTable(5, intIndex.Increment) = 47 'C5695B
            dblDimensionsTable(5, intIndex.Increment) = 47 'C5695B
            dblDimensionsTable(5, intIndex.Increment) = 51 'C5683B
            dblDimensionsTable(5, intIndex.Increment) = 66.675 'C5695B
            dblDimensionsTable(5, intIndex.Increment) = 73 'C5687
            ' Assignment 344 begins the C-suffixed run. C5632C is given 54 at assignment 353 and
            ' 68 at assignment 356. C5670C takes 49 and 49 at assignments 357 and 358, then 38 at
            ' assignment 360.
            dblDimensionsTable(5, intIndex.Increment) = 25 'C5635C
            dblDimensionsTable(5, intIndex.Increment) = 22.5 'C5535C
            dblDimensionsTable(5, intIndex.Increment) = 31.5 'C5528C
            dblDimensionsTable(5, intIndex.Increment) = 35 'C5533C
            dblDimensionsTable(5, intIndex.Increment) = 34.5 'C5549C
            dblDimensionsTable(5, intIndex.Increment) = 37 'C5547C
            dblDimensionsTable(5, intIndex.Increment) = 43 'C5576C
            dblDimensionsTable(5, intIndex.Increment) = 46 'C5572C
            dblDimensionsTable(5, intIndex.Increment) = 56 'C5602C
            dblDimensionsTable(5, intIndex.Increment) = 54 'C5632C
            dblDimensionsTable(5, intIndex.Increment) = 36 'C5645C
            dblDimensionsTable(5, intIndex.Increment) = 50 'C5662C
            dblDimensionsTable(5, intIndex.Increment) = 68 'C5632C
            dblDimensionsTable(5, intIndex.Increment) = 49 'C5670C
            dblDimensionsTable(5, intIndex.Increment) = 49 'C5670C
            dblDimensionsTable(5, intIndex.Increment) = 53 'C5678C
            dblDimensionsTable(5, intIndex.Increment) = 38 'C5670C
            dblDimensionsTable(5, intIndex.Increment) = 53 'C5665C
            dblDimensionsTable(5, intIndex.Increment) = 51 'C5680C
            dblDimensionsTable(5, intIndex.Increment) = 50 'C5681C
            dblDimensionsTable(5, intIndex.Increment) = 57 'C5690C
            ' Assignment 365 stores 80, larger than any value before it.
            dblDimensionsTable(5, intIndex.Increment) = 80 'C5746C
            ' Assignment 366 switches to C57xx labels, most of them B-suffixed, and reaches 86 for
            ' C5910B at assignment 381.
            dblDimensionsTable(5, intIndex.Increment) = 27 'C5736
            dblDimensionsTable(5, intIndex.Increment) = 29 'C5738B
            dblDimensionsTable(5, intIndex.Increment) = 25 'C5735B
            dblDimensionsTable(5, intIndex.Increment) = 35 'C5743B
            dblDimensionsTable(5, intIndex.Increment) = 38 'C5749B
            dblDimensionsTable(5, intIndex.Increment) = 40 'C5750B
            dblDimensionsTable(5, intIndex.Increment) = 48 'C5751B
            dblDimensionsTable(5, intIndex.Increment) = 49 'C5757B
            dblDimensionsTable(5, intIndex.Increment) = 57 'C5763B
            dblDimensionsTable(5, intIndex.Increment) = 62 'C5785B
            dblDimensionsTable(5, intIndex.Increment) = 40 'C5805B
            dblDimensionsTable(5, intIndex.Increment) = 58 'C5811B
            dblDimensionsTable(5, intIndex.Increment) = 41 'C5810B
            dblDimensionsTable(5, intIndex.Increment) = 55 'C5826B
            dblDimensionsTable(5, intIndex.Increment) = 62 'C5838B
            dblDimensionsTable(5, intIndex.Increment) = 86 'C5910B
            ' Two unsuffixed rows, C5711 and C5712 at assignments 382 and 383, sit between the
            ' C57xx run and the C77xx runs.
            dblDimensionsTable(5, intIndex.Increment) = 32 'C5711
            dblDimensionsTable(5, intIndex.Increment) = 27 'C5712
            ' Assignment 384 begins the C77xx labels with suffix A. From here the suffix advances
            ' through B, C, D, E, F, G, H, J, K, L, M and N, one run per letter.
            dblDimensionsTable(5, intIndex.Increment) = 35 'C7732A
            dblDimensionsTable(5, intIndex.Increment) = 40 'C7735A
            dblDimensionsTable(5, intIndex.Increment) = 45 'C7742A
            dblDimensionsTable(5, intIndex.Increment) = 49 'C7737A
            dblDimensionsTable(5, intIndex.Increment) = 55 'C7766A
            dblDimensionsTable(5, intIndex.Increment) = 57 'C7723A
            dblDimensionsTable(5, intIndex.Increment) = 40 'C7752A
            dblDimensionsTable(5, intIndex.Increment) = 51 'C7772A
            dblDimensionsTable(5, intIndex.Increment) = 64 'C7862A
            dblDimensionsTable(5, intIndex.Increment) = 58 'C7924A
            dblDimensionsTable(5, intIndex.Increment) = 66 'C7928A
            ' Assignment 395 starts suffix B. C7758B occurs at assignment 397 with 38 and at
            ' assignment 402 with 57.
            dblDimensionsTable(5, intIndex.Increment) = 32 'C7735B
            dblDimensionsTable(5, intIndex.Increment) = 27 'C7736B
            dblDimensionsTable(5, intIndex.Increment) = 38 'C7758B
            dblDimensionsTable(5, intIndex.Increment) = 43 'C7759B
            dblDimensionsTable(5, intIndex.Increment) = 45 'C7769B
            dblDimensionsTable(5, intIndex.Increment) = 56 'C7755B
            dblDimensionsTable(5, intIndex.Increment) = 52 'C7781B
            dblDimensionsTable(5, intIndex.Increment) = 57 'C7758B
            dblDimensionsTable(5, intIndex.Increment) = 52 'C7780B
            dblDimensionsTable(5, intIndex.Increment) = 42 'C7855B
            dblDimensionsTable(5, intIndex.Increment) = 68 'C7778B
            dblDimensionsTable(5, intIndex.Increment) = 62 'C7860B
            dblDimensionsTable(5, intIndex.Increment) = 70 'C7928B
            ' Assignment 408 starts suffix C. C7810C is given 45 at assignment 416 and 68 at
            ' assignment 421.
            dblDimensionsTable(5, intIndex.Increment) = 30 'C7738C
            dblDimensionsTable(5, intIndex.Increment) = 38 'C7758C
            dblDimensionsTable(5, intIndex.Increment) = 43 'C7774C
            dblDimensionsTable(5, intIndex.Increment) = 48 'C7785C
            dblDimensionsTable(5, intIndex.Increment) = 52 'C7789C
            dblDimensionsTable(5, intIndex.Increment) = 59 'C7832C
            dblDimensionsTable(5, intIndex.Increment) = 59 'C7835C
            dblDimensionsTable(5, intIndex.Increment) = 52 'C7866C
            dblDimensionsTable(5, intIndex.Increment) = 45 'C7810C
            dblDimensionsTable(5, intIndex.Increment) = 73 'C7926C
            dblDimensionsTable(5, intIndex.Increment) = 65 'C7862C
            dblDimensionsTable(5, intIndex.Increment) = 75 'C7817C
            dblDimensionsTable(5, intIndex.Increment) = 60 'C7891C
            dblDimensionsTable(5, intIndex.Increment) = 68 'C7810C
            ' Assignment 422 starts suffix D, which has eight rows through assignment 429.
            dblDimensionsTable(5, intIndex.Increment) = 43 'C7769D
            dblDimensionsTable(5, intIndex.Increment) = 52 'C7869D
            dblDimensionsTable(5, intIndex.Increment) = 44.5 'C7882D
            dblDimensionsTable(5, intIndex.Increment) = 51 'C7829D
            dblDimensionsTable(5, intIndex.Increment) = 59 'C7845D
            dblDimensionsTable(5, intIndex.Increment) = 48 'C7821D
            dblDimensionsTable(5, intIndex.Increment) = 80 'C7887D
            dblDimensionsTable(5, intIndex.Increment) = 68 'C7926D
            ' Assignment 430 starts suffix E, which has eleven rows through assignment 440.
            dblDimensionsTable(5, intIndex.Increment) = 30 'C7738E
            dblDimensionsTable(5, intIndex.Increment) = 38 'C7752E
            dblDimensionsTable(5, intIndex.Increment) = 38 'C7761E
            dblDimensionsTable(5, intIndex.Increment) = 43 'C7862E
            dblDimensionsTable(5, intIndex.Increment) = 44.5 'C7888E
            dblDimensionsTable(5, intIndex.Increment) = 52 'C7860E
            dblDimensionsTable(5, intIndex.Increment) = 59 'C7835E
            dblDimensionsTable(5, intIndex.Increment) = 57 'C7773E
            dblDimensionsTable(5, intIndex.Increment) = 52 'C7778E
            dblDimensionsTable(5, intIndex.Increment) = 86 'C7884E
            dblDimensionsTable(5, intIndex.Increment) = 72 'C7929E
            ' Assignment 441 starts suffix F, which has ten rows through assignment 450. C7791F
            ' and C7796F both hold 45.
            dblDimensionsTable(5, intIndex.Increment) = 30 'C7735F
            dblDimensionsTable(5, intIndex.Increment) = 38 'C7756F
            dblDimensionsTable(5, intIndex.Increment) = 43 'C7782F
            dblDimensionsTable(5, intIndex.Increment) = 45 'C7791F
            dblDimensionsTable(5, intIndex.Increment) = 45 'C7796F
            dblDimensionsTable(5, intIndex.Increment) = 52 'C7776F
            dblDimensionsTable(5, intIndex.Increment) = 59 'C7773F
            dblDimensionsTable(5, intIndex.Increment) = 64 'C7778F
            dblDimensionsTable(5, intIndex.Increment) = 52 'C7807F
            dblDimensionsTable(5, intIndex.Increment) = 86 'C7865F
            ' Assignment 451 starts suffix G. C7715G holds 40 and then 34. C7768G spans four rows
            ' at 45, 44, 44 and 46 (assignments 453 to 456).
            dblDimensionsTable(5, intIndex.Increment) = 40 'C7715G
            dblDimensionsTable(5, intIndex.Increment) = 34 'C7715G
            dblDimensionsTable(5, intIndex.Increment) = 45 'C7768G
            dblDimensionsTable(5, intIndex.Increment) = 44 'C7768G
            dblDimensionsTable(5, intIndex.Increment) = 44 'C7768G
            dblDimensionsTable(5, intIndex.Increment) = 46 'C7768G
            dblDimensionsTable(5, intIndex.Increment) = 55 'C7838G
            dblDimensionsTable(5, intIndex.Increment) = 62 'C7859G
            dblDimensionsTable(5, intIndex.Increment) = 64 'C7873G
            dblDimensionsTable(5, intIndex.Increment) = 55 'C7898G
            ' Assignment 461 starts suffix H, which has ten rows ending with 98 at assignment 470,
            ' the largest value so far.
            dblDimensionsTable(5, intIndex.Increment) = 40 'C7916H
            dblDimensionsTable(5, intIndex.Increment) = 34 'C7715H
            dblDimensionsTable(5, intIndex.Increment) = 46 'C7791H
            dblDimensionsTable(5, intIndex.Increment) = 51 'C7842H
            dblDimensionsTable(5, intIndex.Increment) = 55 'C7876H
            dblDimensionsTable(5, intIndex.Increment) = 62 'C7858H
            dblDimensionsTable(5, intIndex.Increment) = 62 'C7839H
            dblDimensionsTable(5, intIndex.Increment) = 70 'C7947H
            dblDimensionsTable(5, intIndex.Increment) = 58 'C7897H
            dblDimensionsTable(5, intIndex.Increment) = 98 'C7995H
            ' Suffix J covers six rows from assignment 471, K six rows from 477, L six rows from
            ' 483 and M four rows from 489.
            dblDimensionsTable(5, intIndex.Increment) = 40 'C7916J
            dblDimensionsTable(5, intIndex.Increment) = 34 'C7715J
            dblDimensionsTable(5, intIndex.Increment) = 46 'C7792J
            dblDimensionsTable(5, intIndex.Increment) = 51 'C7842J
            dblDimensionsTable(5, intIndex.Increment) = 55 'C7883J
            dblDimensionsTable(5, intIndex.Increment) = 76 'C7983J
            dblDimensionsTable(5, intIndex.Increment) = 40 'C7920K
            dblDimensionsTable(5, intIndex.Increment) = 46 'C7783K
            dblDimensionsTable(5, intIndex.Increment) = 39 'C7753K
            dblDimensionsTable(5, intIndex.Increment) = 51 'C7768K
            dblDimensionsTable(5, intIndex.Increment) = 56 'C7838K
            dblDimensionsTable(5, intIndex.Increment) = 76 'C7955K
            dblDimensionsTable(5, intIndex.Increment) = 40 'C7915L
            dblDimensionsTable(5, intIndex.Increment) = 46 'C7784L
            dblDimensionsTable(5, intIndex.Increment) = 39 'C7752L
            dblDimensionsTable(5, intIndex.Increment) = 56 'C7843L
            dblDimensionsTable(5, intIndex.Increment) = 63.5 'C7885L
            dblDimensionsTable(5, intIndex.Increment) = 87 'C7985L
            dblDimensionsTable(5, intIndex.Increment) = 56 'C7919M
            dblDimensionsTable(5, intIndex.Increment) = 44 'C7789M
            dblDimensionsTable(5, intIndex.Increment) = 63.5 'C7878M
            dblDimensionsTable(5, intIndex.Increment) = 87 'C7984M
            ' Assignment 493 starts the final N run of eight rows. C7992N takes 100 at assignments
            ' 495 and 498, the largest value in the column.
            dblDimensionsTable(5, intIndex.Increment) = 49 'C7914N
            dblDimensionsTable(5, intIndex.Increment) = 76 'C7974N
            dblDimensionsTable(5, intIndex.Increment) = 100 'C7992N
            dblDimensionsTable(5, intIndex.Increment) = 49 'C7916N
            dblDimensionsTable(5, intIndex.Increment) = 76 'C7976N
            dblDimensionsTable(5, intIndex.Increment) = 100 'C7992N
            ' C7976N and C7974N reappear at assignments 499 and 500, each with 76, the same value
            ' they hold at assignments 497 and 494.
            dblDimensionsTable(5, intIndex.Increment) = 76 'C7976N
            ' Assignment 500 is the last one. Across all 500 assignments the values run from 12 to
            ' 100. This method does not write any row of column 5 beyond those the counter
            ' reached.
            dblDimensionsTable(5, intIndex.Increment) = 76 'C7974N
            ' Clearing the local reference drops the counter as the method ends. The table keeps
            ' only the written numbers and holds no link to the counter.
            intIndex = Nothing

        End Sub
#End Region
#End Region

    End Module

End Namespace
