Option Strict Off
Option Explicit On

Imports ICADSupport
Imports IronCAD


Partial Module BallBearings
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    'Metric Super duplex light Angular Contact Bearings-200BG
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    '#########################################################
    '•	d	e	f	g	Da	D	Db	B	C	r	ra	rb	ca	
    '30.0	4.6	17.4	30.5	35.4	42.8	48.4	10	2800	0.6	0.6	0.3	11
    '35.0	5.2	19.4	35.5	40.4	47.4	53.4	10	3050	0.6	0.6	0.3	11
    '35.0	5.2	19.4	35.5	42.0	53.4	64.0	14	6400	1.0	0.6	0.5	16
    '40.0	6.4	21.4	40.5	46.4	54.2	59.2	10	3300	0.6	0.6	0.3	12
    '40.0	6.7	22.1	41.5	48.4	57.0	66.5	14	7500	1.0	0.6	0.5	18
    '45.0	8.4	26.9	47.1	52.8	59.8	64.8	10	3750	0.6	0.6	0.3	12
    '45.0	6.8	23.1	46.1	54.0	63.7	72.8	16	9550	1.0	0.6	0.5	20
    '45.0	8.4	26.9	47.1	58.1	74.1	90.0	20	16000	1.5	1.0	0.8	24
    '50.0	7.9	26.1	51.9	59.1	68.8	78.0	16	9950	1.0	0.6	0.5	21
    '50.0	10.7	30.3	51.2	57.8	64.8	69.8	10	4300	0.6	0.6	0.3	12
    '50.0	10.7	30.3	51.2	63.5	80.6	96.0	20	17000	1.5	1.0	0.8	26
    '55.0	8.9	30.4	56.1	64.1	74.7	84.0	18	12500	1.0	0.6	0.5	22
    '55.0	10.7	30.3	56.0	63.5	72.5	77.6	10	4500	0.6	0.6	0.3	15
    '55.0	11.8	32.2	56.4	70.2	86.1	103.0	22	19500	1.5	1.0	0.8	27
    '60.0	10.1	33.2	61.1	69.2	80.9	90.0	18	13700	1.0	0.6	0.5	23
    '60.0	11.8	32.2	61.4	71.0	80.6	88.5	34	21500	1.5	1.0	0.8	29
    '65.0	12.2	37.2	65.9	75.0	87.9	98.0	21	16700	1.0	0.6	0.5	26
    '70.0	11.2	34.4	70.6	80.0	93.6	105.0	20	16000	1.0	0.6	0.5	26
    '75.0	12.6	36.9	75.4	85.2	98.8	109.0	20	11700	1.0	0.6	0.5	34
    '75.0	16.4	42.4	75.6	90.8	115.0	139.0	26	30000	2.0	1.0	1.0	37
    '80.0	14.0	42.9	80.3	90.4	103.0	113.0	20	14000	1.0	0.6	0.5	31
    '80.0	16.0	43.2	80.6	95.8	119.0	144.0	28	31000	2.0	1.0	1.0	39
    '85.0	15.0	45.3	85.1	96.5	110.0	122.0	22	16700	1.1	0.6	0.5	33
    '85.0	17.0	45.5	86.8	102.0	126.0	153.0	28	33500	2.0	1.0	1.0	41
    '90.0	16.0	48.1	90.3	103.0	117.0	129.0	23	19000	1.1	0.6	0.5	39
    '95.0	18.0	51.0	95.5	109.0	133.0	161.0	32	38000	2.1	1.0	1.1	44
    '100.0	16.0	51.1	101.0	109.0	124.0	132.0	23	19500	1.1	0.6	0.5	39
    '100.0	20.0	55.8	101.0	116.0	142.0	172.0	34	41000	2.1	1.0	1.1	48
    '105.0	19.0	55.5	105.0	116.0	133.0	140.0	23	23100	1.4	0.6	0.5	42
    '110.0	20.0	60.9	111.0	125.0	150.0	182.0	38	51000	2.1	1.0	1.1	53
    '120.0	21.0	66.7	120.0	136.0	163.0	199.0	40	61000	2.1	1.0	1.1	57
    '130.0	22.0	75.8	131.0	142.0	171.0	189.0	26	30500	1.5	1.0	0.8	50
    '140.0	28.0	77.5	140.0	155.0	182.0	211.0	46	69500	2.1	1.0	1.1	65
    '150.0	30.0	85.3	150.0	168.0	198.0	226.0	50	83000	2.1	1.5	1.1	70
    '180.0	42.0	99.0	180.0	206.0	246.0	291.0	75	144000	3.0	2.0	1.7	100
    '200.0	44.0	111.0	200.0	234.0	278.0	317.0	80	198000	3.0	2.1	1.7	103
    '#########################################################

    '#########################################################
    ' 176 DUPLEX LIGHT SERIES Angular Contact Bearings-200BG
    '#########################################################
    '24	6	16.4	28.5	34	41.8	48.4	12	5100	0.6	0.6	0.3	12
    '26	7.5	18.9	31	36.8	44.3	51	12	6550	0.6	0.6	0.3	13
    '28	9	22.4	33.2	39.4	46.7	54.3	14	8100	0.6	0.6	0.3	14
    '30	9	23.4	35.2	41.6	48.7	56.1	14	8800	0.6	0.6	0.3	16
    '32	10	24.4	37.3	43.7	52.5	63.3	20	12900	1	0.6	0.5	17
    '35	11	26.2	40.2	47.4	56.1	65.6	20	14800	0.6	0.6	0.3	19
    '40	12	30.1	45.2	53	63.2	74.4	22	18800	0.6	0.6	0.3	25
    '45	12	31.1	50.2	55.6	65	76	22	19800	0.6	0.6	0.3	25
    '50	12	31.6	55.2	59.9	70	81.5	22	22000	0.6	0.6	0.3	24
    '55	14	37.2	60.1	66.4	76.8	86.7	23	31500	1	0.6	0.5	35
    '60	14	40.8	65.1	71.4	83.3	97.2	33	39000	1	0.6	0.5	34
    '65	14	41.8	70.1	76.4	88.4	104	36	45000	1	0.6	0.5	34
    '70	16	44.7	75.1	81.9	95.8	111	38	49000	1	0.6	0.5	36
    '75	16	47.7	80.1	88.4	101	117	40	57000	1	0.6	0.5	39
    '80	16	52	85.1	94	109	126	40	67500	1	0.6	0.5	43
    '85	19	57.5	90.1	102	118	134	45	88000	1.1	1	1.1	51
    '90	20	62.9	95.1	109	124	140	46	104000	1.1	1	1.1	56
    '95	21	66.8	100	114	130	147	49	116000	1.1	1	1.1	59
    '100	25	71.3	105	119	137	160	55	137000	1.1	1	1.1	50
    '105	25	78.6	110	127	148	172	62	160000	1.1	1	1.1	67
    '110	28	86.8	115	140	157	181	70	196000	1.1	1	1.1	74
    '120	31	96.4	125	151	172	198	78	230000	1.1	1.5	1.1	79
    '130	31	104	135	162	184	211	78	249000	1.5	1.5	1.1	87
    '140	33	112	145	173	196	-	-	276000	1.5	1.5	1.1	94
    '150	35	112	156	187 209 249 289 381000 2 2.1 1.5 105
    'FC 3096
    '24	12	17.7	28.5	34	41.8	48.4	22	8060	0.6	0.6	0.3	-
    '26	16	24.4	31	36.85	44.3	51	28	12900	0.6	0.6	0.3	-
    '28	18	26.9	33.2	39.4	46.7	54.3	28	15100	0.6	0.6	0.3	-
    '30	16	27.9	35.2	41.6	48.7	56.1	26	13800	0.6	0.6	0.3	-
    '32	20	30.9	37.3	43.7	52.5	63.3	34	20600	1	0.6	0.5	-
    '35	21	33.1	40.2	47.4	56.1	65.6	34	23600	0.6	0.6	0.3	-
    '40	24	38.5	45.2	53	63.2	74.4	38	30600	0.6	0.6	0.3	-
    '50	26	43.3	55.2	59.9	70	81.5	40	31800	0.6	0.6	0.3	-
    '55	34	54.6	60.1	66.4	76.8	86.7	46	54000	1	0.6	0.5	-
    '60	38	59.4	65.1	71.4	83.3	97.2	52	73500	1	0.6	0.5	-
    '65	42	62.2	70.1	76.4	88.4	104	58	90000	1	0.6	0.5	-
    '70	48	71.3	75.1	81.9	95.8	111	70	115000	1	0.6	0.5	-
    '75	56	81	80.1	89	101.5	117	82	140000	1	0.6	0.5	-
    '80	59	83.8	85.1	94	109	126	82	153000	1	0.6	0.5	-
    'fc4864
    '24	17	20.5	28.5	34	41.8	48.4	32	11100	0.6	0.6	0.3	-
    '26	22	28.1	31	36.8	44.3	51	42	18000	0.6	0.6	0.3	-
    '28	25	31.6	33.2	39.4	46.7	54.3	44	20000	0.6	0.6	0.3	-
    '30	26	32.7	35.2	41.6	48.7	56.1	46	21700	0.6	0.6	0.3	-
    '32	28	35.1	37.3	43.7	52.5	63.3	62	31000	1	0.6	0.5	-
    '35	31	38.8	40.2	47.4	56.1	65.6	68	34000	0.6	0.6	0.3	-
    '40	36	45.4	45.2	53	63.2	74.4	82	46000	0.6	0.6	0.3	-
    '50	46	56.2	55.2	59.9	70	81.5	95	68000	0.6	0.6	0.3	-
    '55	53	65.6	60.1	66.4	76.8	86.7	100	81000	1	0.6	0.5	-
    '60	60	70.7	65.1	71.4	83.3	97.2	120	118500	1	0.6	0.5	-
    '65	63	77.2	70.1	76.4	88.4	104	130	127500	1	0.6	0.5	-
    '70	70	85.2	75.1	81.9	95.8	111	145	150000	1	0.6	0.5	-
    '75	80	95	80.1	89	101.5	117	165	175000	1	0.6	0.5	-

    Private Sub SetBCDimensions2()

        ' Fills columns 4, 5 and 6 of dblDimensionsTable by position, then derives column 7 from
        ' column 3. Each of the three lists below makes exactly 310 Increment calls, and the
        ' closing loop also covers 310 entries. So the nth value written in one column sits at the
        ' same position as the nth value in each other column. Nothing here checks that; it holds
        ' only while the three counts stay equal.
        Dim Count As New ICIncrement

        '		dimension d -    d1				 d2
        Count.Index = 0
        ' Index is set to 0 just before this line, and again before columns 5 and 6, so each list
        ' starts from the same slot. Adding, removing or swapping a single value here moves every
        ' later value of column 4 out of line with columns 5, 6 and 7.
        dblDimensionsTable(4, Count.Increment) = 4.6  'S0
        ' The 1st value, 4.6, sits on the line above, so this 5.2 is the 2nd value and the next
        ' 5.2 is the 3rd. Column 4 is not sorted in this stretch: 8.4 and 10.7 each come back
        ' after a smaller value. Putting the list in order would attach values to other rows'
        ' entries in columns 5 and 6.
        dblDimensionsTable(4, Count.Increment) = 5.2
        dblDimensionsTable(4, Count.Increment) = 5.2  'S1
        dblDimensionsTable(4, Count.Increment) = 6.4
        ' 6.7 is the 5th value and pairs with 10.3 in column 5 and 0.2 in column 6.
        dblDimensionsTable(4, Count.Increment) = 6.7  'S2
        ' 8.4 is the 6th value, level with 12.0 in column 5 and with 0.3 in column 6, where column
        ' 6 closes its first group of six.
        dblDimensionsTable(4, Count.Increment) = 8.4
        ' 6.8 is the 7th value and is lower than the 8.4 before it. Column 5 drops at the same
        ' count, from 12.0 to 9.3, so a drop in both lists at one position is a quick sign that
        ' they are still in line.
        dblDimensionsTable(4, Count.Increment) = 6.8
        dblDimensionsTable(4, Count.Increment) = 8.4
        dblDimensionsTable(4, Count.Increment) = 10.7
        ' The S3 tag falls on the 10th value, 7.9, matched by 11.2 in column 5 and 0.15 in column
        ' 6.
        dblDimensionsTable(4, Count.Increment) = 7.9  'S3
        ' 10.7 is the 11th value. Column 5 ends its first group of eleven on the same count with
        ' 15.3, while column 4 carries on without a break.
        dblDimensionsTable(4, Count.Increment) = 10.7
        dblDimensionsTable(4, Count.Increment) = 8.9
        dblDimensionsTable(4, Count.Increment) = 10.7
        dblDimensionsTable(4, Count.Increment) = 11.8
        ' (wide) S4 marks the 15th value, 10.1. Column 5's 15th value is 14, the fourth of its
        ' 12th-to-19th group, and column 6's is 0.2, the first of its 15th-to-21st group.
        dblDimensionsTable(4, Count.Increment) = 10.1 ' (wide) S4
        dblDimensionsTable(4, Count.Increment) = 11.8
        dblDimensionsTable(4, Count.Increment) = 11.1
        dblDimensionsTable(4, Count.Increment) = 14.2
        dblDimensionsTable(4, Count.Increment) = 14.4
        ' S5 marks the 20th value, 12.3, where column 5 starts a six-value group with 16.4. A
        ' value added above this line without a partner in column 5 would pair 12.3 with 18.1, the
        ' 21st value there, instead of 16.4.
        dblDimensionsTable(4, Count.Increment) = 12.3  'S5 (narrow)
        dblDimensionsTable(4, Count.Increment) = 13
        dblDimensionsTable(4, Count.Increment) = 14.4
        ' 16.7 is the 23rd value, and the 24th, 28th and 29th values are 16.7 as well. Each of
        ' those four counts is its own row.
        dblDimensionsTable(4, Count.Increment) = 16.7
        ' These two equal values are two separate rows. Dropping one as a repeat would pull every
        ' later value of this column up by one.
        dblDimensionsTable(4, Count.Increment) = 16.7
        ' S6 marks the 25th value, 17.5, which pairs with 27.1, the last value of column 5's
        ' 20th-to-25th group, and with 0.6 in column 6. The 15 on the next line drops back below
        ' it.
        dblDimensionsTable(4, Count.Increment) = 17.5  'S6 (narrow)
        dblDimensionsTable(4, Count.Increment) = 15
        dblDimensionsTable(4, Count.Increment) = 15.5
        ' These are the 28th and 29th values. Columns 4, 5 and 6 all repeat here (16.7, 23.4 and
        ' 0.3), so the two rows match in every column this routine writes but can still differ in
        ' column 3, which feeds column 7.
        dblDimensionsTable(4, Count.Increment) = 16.7
        dblDimensionsTable(4, Count.Increment) = 16.7
        ' S7 marks the 30th value, 18.2, which pairs with 25.9 in column 5 and 0.6 in column 6.
        dblDimensionsTable(4, Count.Increment) = 18.2  'S7 (narrow)
        dblDimensionsTable(4, Count.Increment) = 19.5
        ' S8 marks the 32nd value, 17.9, where column 5 starts a six-value group with 21.1; column
        ' 6's 32nd value is 0.3.
        dblDimensionsTable(4, Count.Increment) = 17.9  'S8 (narrow)
        dblDimensionsTable(4, Count.Increment) = 18.4
        ' The 34th and 35th values are both 20.2. Column 5 has 27.0 twice and column 6 has 0.3
        ' twice at the same counts, so these are two rows with equal values in all three columns
        ' written here.
        dblDimensionsTable(4, Count.Increment) = 20.2
        dblDimensionsTable(4, Count.Increment) = 20.2
        dblDimensionsTable(4, Count.Increment) = 21.5
        dblDimensionsTable(4, Count.Increment) = 23.7
        ' S9 marks the 38th value, 20.2, where column 5 starts a seven-value group with 23.2. From
        ' here, column 5's groups run seven long up to the 79th value.
        dblDimensionsTable(4, Count.Increment) = 20.2  'S9 (narrow)
        dblDimensionsTable(4, Count.Increment) = 20.4
        ' The 40th and 41st values repeat 22.7, in step with 29.5 twice in column 5 and 0.3 twice
        ' in column 6.
        dblDimensionsTable(4, Count.Increment) = 22.7
        dblDimensionsTable(4, Count.Increment) = 22.7
        dblDimensionsTable(4, Count.Increment) = 24.2
        dblDimensionsTable(4, Count.Increment) = 26.5
        ' 32.4, the 44th value, is a local high before the drop to 24, and 47.4 closes column 5's
        ' group at the same count. Up to the 79th value, each later column 5 group ends where
        ' column 4 reaches such a high: 37.1, 45.4, 50.3, 57.4 and 62.8.
        dblDimensionsTable(4, Count.Increment) = 32.4
        ' S10 marks the 45th value, 24, the first of column 5's 45th-to-51st group, which opens
        ' with 28.3.
        dblDimensionsTable(4, Count.Increment) = 24    'S10(narrow)
        dblDimensionsTable(4, Count.Increment) = 25.6
        dblDimensionsTable(4, Count.Increment) = 27.3
        dblDimensionsTable(4, Count.Increment) = 27.2
        dblDimensionsTable(4, Count.Increment) = 28.5
        dblDimensionsTable(4, Count.Increment) = 30.3
        dblDimensionsTable(4, Count.Increment) = 37.1
        ' S11 marks the 52nd value, 28.5, level with 33.3 at the start of column 5's 52nd-to-58th
        ' group and with 0.3 in column 6.
        dblDimensionsTable(4, Count.Increment) = 28.5  'S11 (narrow)
        dblDimensionsTable(4, Count.Increment) = 30.2
        dblDimensionsTable(4, Count.Increment) = 33.3
        ' S12 marks the 55th value, 32.0, paired with 40.3 in column 5 and 0.6 in column 6.
        dblDimensionsTable(4, Count.Increment) = 32.0  'S12 (narrow)
        dblDimensionsTable(4, Count.Increment) = 34.0
        dblDimensionsTable(4, Count.Increment) = 36.6
        dblDimensionsTable(4, Count.Increment) = 45.4
        dblDimensionsTable(4, Count.Increment) = 33.7
        ' S13 marks the 60th value, 35.2, the second of column 5's 59th-to-65th group, where
        ' column 5 holds 41.8.
        dblDimensionsTable(4, Count.Increment) = 35.2   'S13 (narrow)
        dblDimensionsTable(4, Count.Increment) = 38
        dblDimensionsTable(4, Count.Increment) = 38.2
        dblDimensionsTable(4, Count.Increment) = 40.3
        dblDimensionsTable(4, Count.Increment) = 44.6
        dblDimensionsTable(4, Count.Increment) = 50.3
        ' S14 marks the 66th value, 38.7. It lines up with 43.5, which starts a seven-value group
        ' in column 5, and with 0.3 in column 6.
        dblDimensionsTable(4, Count.Increment) = 38.7   'S14
        dblDimensionsTable(4, Count.Increment) = 41.6
        dblDimensionsTable(4, Count.Increment) = 44
        dblDimensionsTable(4, Count.Increment) = 43.7
        dblDimensionsTable(4, Count.Increment) = 46.9
        dblDimensionsTable(4, Count.Increment) = 49.5
        dblDimensionsTable(4, Count.Increment) = 57.4
        ' S15 marks the 73rd value, 43.7, paired with 48.5 in column 5. The seven values from here
        ' to the 79th match column 5's last group before the break the two lists share.
        dblDimensionsTable(4, Count.Increment) = 43.7   'S15
        dblDimensionsTable(4, Count.Increment) = 47
        dblDimensionsTable(4, Count.Increment) = 49.4
        dblDimensionsTable(4, Count.Increment) = 49.2
        dblDimensionsTable(4, Count.Increment) = 52.6
        dblDimensionsTable(4, Count.Increment) = 56.1
        ' 62.8 is the 79th value. Column 5 also ends a group on its 79th value, 88.0. So from the
        ' next value to the 155th, columns 4 and 5 break at the same counts, and each seven-value
        ' group here pairs with the one in the same place in column 5.
        dblDimensionsTable(4, Count.Increment) = 62.8

        ' Blank lines only group the values for reading; they do not mark rows. This column runs
        ' 79 values before its first break, while column 5 breaks after 11, 8 and 6. Only the
        ' running count lines the columns up.
        dblDimensionsTable(4, Count.Increment) = 48.7   'unknown
        ' 52.3 is the 81st value. In each group from the 80th to the 155th value, the fourth entry
        ' is a little below the third, such as 55.0 at the 82nd count and 54.7 at the 83rd.
        ' Sorting a group would swap two rows.
        dblDimensionsTable(4, Count.Increment) = 52.3
        dblDimensionsTable(4, Count.Increment) = 55.0
        dblDimensionsTable(4, Count.Increment) = 54.7
        dblDimensionsTable(4, Count.Increment) = 57.6
        dblDimensionsTable(4, Count.Increment) = 62.1
        dblDimensionsTable(4, Count.Increment) = 68.9

        ' This group holds the 87th to 93rd values. Its first value, 54.7, pairs with 60.5 in
        ' column 5 and 0.3 in column 6; column 6's own group began two counts earlier, at the
        ' 85th.
        dblDimensionsTable(4, Count.Increment) = 54.7   'unknown
        dblDimensionsTable(4, Count.Increment) = 56.8
        dblDimensionsTable(4, Count.Increment) = 60.0
        dblDimensionsTable(4, Count.Increment) = 59.7
        dblDimensionsTable(4, Count.Increment) = 62.5
        dblDimensionsTable(4, Count.Increment) = 68.7
        dblDimensionsTable(4, Count.Increment) = 75.4

        dblDimensionsTable(4, Count.Increment) = 60.2   'unknown
        dblDimensionsTable(4, Count.Increment) = 63.0
        dblDimensionsTable(4, Count.Increment) = 67.0
        dblDimensionsTable(4, Count.Increment) = 66.3
        dblDimensionsTable(4, Count.Increment) = 69.0
        dblDimensionsTable(4, Count.Increment) = 75.3
        ' 81.5 is the 100th value and ends its group. A full row at this count reads 81.5 here,
        ' 115.0 in column 5 and 2.1 in column 6, the second value of column 6's 99th-to-105th
        ' group.
        dblDimensionsTable(4, Count.Increment) = 81.5

        dblDimensionsTable(4, Count.Increment) = 65.6   'unknown
        dblDimensionsTable(4, Count.Increment) = 68.0
        dblDimensionsTable(4, Count.Increment) = 72.0
        dblDimensionsTable(4, Count.Increment) = 71.3
        dblDimensionsTable(4, Count.Increment) = 75.5
        dblDimensionsTable(4, Count.Increment) = 81.8
        dblDimensionsTable(4, Count.Increment) = 88.1

        ' This group holds the 108th to 114th values. 71.1 pairs with 79.1 in column 5 and 0.6 in
        ' column 6; from the 80th value on, it is the first group whose opening row gets 0.6
        ' rather than 0.3 there.
        dblDimensionsTable(4, Count.Increment) = 71.1   'unknown
        dblDimensionsTable(4, Count.Increment) = 73.0
        dblDimensionsTable(4, Count.Increment) = 76.5
        dblDimensionsTable(4, Count.Increment) = 76.3
        dblDimensionsTable(4, Count.Increment) = 83.3
        dblDimensionsTable(4, Count.Increment) = 88.3
        dblDimensionsTable(4, Count.Increment) = 94.0

        dblDimensionsTable(4, Count.Increment) = 76.1   'unknown
        dblDimensionsTable(4, Count.Increment) = 79.6
        dblDimensionsTable(4, Count.Increment) = 83.3
        dblDimensionsTable(4, Count.Increment) = 82.8
        dblDimensionsTable(4, Count.Increment) = 87.0
        dblDimensionsTable(4, Count.Increment) = 94.9
        dblDimensionsTable(4, Count.Increment) = 103.0

        ' This group holds the 122nd to 128th values and opens with 81.1, against 89.1 in column 5
        ' and 0.6 in column 6.
        dblDimensionsTable(4, Count.Increment) = 81.1   'unknown
        dblDimensionsTable(4, Count.Increment) = 84.6
        dblDimensionsTable(4, Count.Increment) = 88.3
        dblDimensionsTable(4, Count.Increment) = 87.8
        dblDimensionsTable(4, Count.Increment) = 92.0
        dblDimensionsTable(4, Count.Increment) = 101.0
        dblDimensionsTable(4, Count.Increment) = 110.0

        dblDimensionsTable(4, Count.Increment) = 86.1   'unknown
        dblDimensionsTable(4, Count.Increment) = 89.6
        dblDimensionsTable(4, Count.Increment) = 95.3
        dblDimensionsTable(4, Count.Increment) = 94.4
        dblDimensionsTable(4, Count.Increment) = 101.0
        dblDimensionsTable(4, Count.Increment) = 108.0
        dblDimensionsTable(4, Count.Increment) = 116.0

        ' This group holds the 136th to 142nd values. 92.5 pairs with 103.0 in column 5 and with
        ' 1.0 in column 6, where the opening row of each group has moved up from 0.6.
        dblDimensionsTable(4, Count.Increment) = 92.5   'unknown
        dblDimensionsTable(4, Count.Increment) = 96.1
        dblDimensionsTable(4, Count.Increment) = 100.0
        dblDimensionsTable(4, Count.Increment) = 99.4
        dblDimensionsTable(4, Count.Increment) = 106.0
        dblDimensionsTable(4, Count.Increment) = 114.0
        dblDimensionsTable(4, Count.Increment) = 123.0

        dblDimensionsTable(4, Count.Increment) = 97.5   'unknown
        dblDimensionsTable(4, Count.Increment) = 101.0
        dblDimensionsTable(4, Count.Increment) = 106.0
        dblDimensionsTable(4, Count.Increment) = 105.0
        dblDimensionsTable(4, Count.Increment) = 112.0
        dblDimensionsTable(4, Count.Increment) = 121.0
        dblDimensionsTable(4, Count.Increment) = 132.0

        ' This group holds the 150th to 155th values, six rather than seven, so it ends on the
        ' 155th count along with columns 5 and 6. 102.0 pairs with 113.0 in column 5 and 1.0 in
        ' column 6.
        dblDimensionsTable(4, Count.Increment) = 102.0   'unknown
        dblDimensionsTable(4, Count.Increment) = 106.0
        dblDimensionsTable(4, Count.Increment) = 111.0
        dblDimensionsTable(4, Count.Increment) = 110.0
        dblDimensionsTable(4, Count.Increment) = 118.0
        ' This is the 155th value of column 4. The 155th values of columns 5 and 6 are 169.0 and
        ' 3.0, and all three lists have a group break right after them. That makes a checkpoint
        ' for confirming alignment after an edit.
        dblDimensionsTable(4, Count.Increment) = 127.0

        ' 107.0 is the 156th value. From here to the 268th value, all three lists break at the
        ' same counts, so each group pairs directly with the group in the same place in columns 5
        ' and 6, which here open with 118.0 and 1.0.
        dblDimensionsTable(4, Count.Increment) = 107.0   'unknown
        dblDimensionsTable(4, Count.Increment) = 112.0
        dblDimensionsTable(4, Count.Increment) = 116.0
        dblDimensionsTable(4, Count.Increment) = 115.0
        dblDimensionsTable(4, Count.Increment) = 124.0
        dblDimensionsTable(4, Count.Increment) = 135.0

        ' This group holds the 162nd to 167th values. As in the seven-value groups above, the
        ' fourth entry of each six-value group, here 122.0, is at or below the third.
        dblDimensionsTable(4, Count.Increment) = 112.0   'unknown
        dblDimensionsTable(4, Count.Increment) = 117.0
        dblDimensionsTable(4, Count.Increment) = 123.0
        dblDimensionsTable(4, Count.Increment) = 122.0
        dblDimensionsTable(4, Count.Increment) = 131.0
        dblDimensionsTable(4, Count.Increment) = 141.0

        dblDimensionsTable(4, Count.Increment) = 119.0   'unknown
        dblDimensionsTable(4, Count.Increment) = 122.0
        dblDimensionsTable(4, Count.Increment) = 130.0
        dblDimensionsTable(4, Count.Increment) = 129.0
        dblDimensionsTable(4, Count.Increment) = 138.0
        dblDimensionsTable(4, Count.Increment) = 149.0

        ' 129.0 is the 174th value, paired with 142.0 in column 5 and 1.1 in column 6.
        dblDimensionsTable(4, Count.Increment) = 129.0   'unknown
        dblDimensionsTable(4, Count.Increment) = 134.0
        ' The 176th and 177th values are both 139.0, and column 5 holds 162.0 at both counts too.
        ' Column 6 holds 1.1 and 2.0 there, so these are two distinct rows.
        dblDimensionsTable(4, Count.Increment) = 139.0
        dblDimensionsTable(4, Count.Increment) = 139.0
        dblDimensionsTable(4, Count.Increment) = 150.0
        dblDimensionsTable(4, Count.Increment) = 164.0

        dblDimensionsTable(4, Count.Increment) = 140.0   'unknown
        dblDimensionsTable(4, Count.Increment) = 145.0
        dblDimensionsTable(4, Count.Increment) = 153.0
        dblDimensionsTable(4, Count.Increment) = 152.0
        dblDimensionsTable(4, Count.Increment) = 160.0
        dblDimensionsTable(4, Count.Increment) = 177.0

        dblDimensionsTable(4, Count.Increment) = 151.0   'unknown
        dblDimensionsTable(4, Count.Increment) = 155.0
        dblDimensionsTable(4, Count.Increment) = 163.0
        dblDimensionsTable(4, Count.Increment) = 162.0
        dblDimensionsTable(4, Count.Increment) = 175.0
        dblDimensionsTable(4, Count.Increment) = 190.0

        dblDimensionsTable(4, Count.Increment) = 163.0   'unknown
        dblDimensionsTable(4, Count.Increment) = 169.0
        ' The 194th and 195th values are both 174.0, while column 5 holds 200.0 and 202.0 and
        ' column 6 holds 1.1 and 2.1 at the same counts.
        dblDimensionsTable(4, Count.Increment) = 174.0
        dblDimensionsTable(4, Count.Increment) = 174.0
        dblDimensionsTable(4, Count.Increment) = 192.0
        dblDimensionsTable(4, Count.Increment) = 205.0

        dblDimensionsTable(4, Count.Increment) = 173.0   'unknown
        dblDimensionsTable(4, Count.Increment) = 179.0
        ' The 200th and 201st values are both 185.0, against 214.0 and 216.0 in column 5 and 1.5
        ' and 2.1 in column 6.
        dblDimensionsTable(4, Count.Increment) = 185.0
        dblDimensionsTable(4, Count.Increment) = 185.0
        dblDimensionsTable(4, Count.Increment) = 206.0
        dblDimensionsTable(4, Count.Increment) = 217.0

        dblDimensionsTable(4, Count.Increment) = 184.0   'unknown
        dblDimensionsTable(4, Count.Increment) = 189.0
        dblDimensionsTable(4, Count.Increment) = 200.0
        dblDimensionsTable(4, Count.Increment) = 198.0
        dblDimensionsTable(4, Count.Increment) = 217.0
        dblDimensionsTable(4, Count.Increment) = 229.0

        dblDimensionsTable(4, Count.Increment) = 194.0   'unknown
        dblDimensionsTable(4, Count.Increment) = 202.0
        dblDimensionsTable(4, Count.Increment) = 213.0
        dblDimensionsTable(4, Count.Increment) = 211.0
        dblDimensionsTable(4, Count.Increment) = 225.0
        dblDimensionsTable(4, Count.Increment) = 243.0

        dblDimensionsTable(4, Count.Increment) = 206.0   'unknown
        dblDimensionsTable(4, Count.Increment) = 212.0
        dblDimensionsTable(4, Count.Increment) = 223.0
        dblDimensionsTable(4, Count.Increment) = 221.0
        dblDimensionsTable(4, Count.Increment) = 238.0
        dblDimensionsTable(4, Count.Increment) = 258.0

        dblDimensionsTable(4, Count.Increment) = 216.0   'unknown
        dblDimensionsTable(4, Count.Increment) = 225.0
        dblDimensionsTable(4, Count.Increment) = 236.0
        dblDimensionsTable(4, Count.Increment) = 235.0
        dblDimensionsTable(4, Count.Increment) = 253.0
        dblDimensionsTable(4, Count.Increment) = 272.0

        ' This group holds the 228th to 233rd values and is the last of the six-value groups.
        ' 236.0 pairs with 255.0 in column 5 and 1.5 in column 6.
        dblDimensionsTable(4, Count.Increment) = 236.0   'unknown
        dblDimensionsTable(4, Count.Increment) = 245.0
        dblDimensionsTable(4, Count.Increment) = 261.0
        dblDimensionsTable(4, Count.Increment) = 257.0
        dblDimensionsTable(4, Count.Increment) = 282.0
        ' This is the 233rd value. In all three lists it ends the six-value groups, and the 233rd
        ' values of columns 5 and 6 are 381.0 and 5.0. The five-value groups that follow run from
        ' the 234th to the 248th value in every column.
        dblDimensionsTable(4, Count.Increment) = 300.0

        ' 259.0 is the 234th value and opens the five-value groups, paired with 282.0 in column 5
        ' and 2.0 in column 6.
        dblDimensionsTable(4, Count.Increment) = 259.0   'unknown
        dblDimensionsTable(4, Count.Increment) = 265.0
        dblDimensionsTable(4, Count.Increment) = 281.0
        dblDimensionsTable(4, Count.Increment) = 277.0
        dblDimensionsTable(4, Count.Increment) = 308.0

        ' This group holds the 239th to 243rd values. As in the larger groups, the fourth entry,
        ' 304.0, sits below the third, 306.0.
        dblDimensionsTable(4, Count.Increment) = 278.0   'unknown
        dblDimensionsTable(4, Count.Increment) = 291.0
        dblDimensionsTable(4, Count.Increment) = 306.0
        dblDimensionsTable(4, Count.Increment) = 304.0
        dblDimensionsTable(4, Count.Increment) = 336.0

        dblDimensionsTable(4, Count.Increment) = 302.0   'unknown
        dblDimensionsTable(4, Count.Increment) = 311.0
        dblDimensionsTable(4, Count.Increment) = 326.0
        dblDimensionsTable(4, Count.Increment) = 324.0
        dblDimensionsTable(4, Count.Increment) = 353.0

        ' From the 249th value, which is 325.0 here, 356.0 in column 5 and 2.1 in column 6, all
        ' three lists switch to groups of four at the same count.
        dblDimensionsTable(4, Count.Increment) = 325.0   'unknown
        dblDimensionsTable(4, Count.Increment) = 337.0
        dblDimensionsTable(4, Count.Increment) = 352.0
        dblDimensionsTable(4, Count.Increment) = 350.0

        ' This group holds the 253rd to 256th values. 345.0 pairs with 376.0 in column 5 and 2.1
        ' in column 6.
        dblDimensionsTable(4, Count.Increment) = 345.0
        dblDimensionsTable(4, Count.Increment) = 358.0
        dblDimensionsTable(4, Count.Increment) = 372.0
        dblDimensionsTable(4, Count.Increment) = 370.0

        dblDimensionsTable(4, Count.Increment) = 365.0
        dblDimensionsTable(4, Count.Increment) = 378.0
        dblDimensionsTable(4, Count.Increment) = 398.0
        dblDimensionsTable(4, Count.Increment) = 396.0

        dblDimensionsTable(4, Count.Increment) = 385.0
        dblDimensionsTable(4, Count.Increment) = 398.0
        dblDimensionsTable(4, Count.Increment) = 418.0
        dblDimensionsTable(4, Count.Increment) = 416.0

        ' This group holds the 265th to 268th values. After it, column 6 switches to groups of
        ' three while columns 4 and 5 keep groups of four, and the three lists next break together
        ' at the 292nd value.
        dblDimensionsTable(4, Count.Increment) = 412.0
        dblDimensionsTable(4, Count.Increment) = 425.0
        dblDimensionsTable(4, Count.Increment) = 438.0
        dblDimensionsTable(4, Count.Increment) = 436.0

        ' Within groups from the 269th value, the order varies. Here 452.0 follows 462.0, and
        ' column 5 has 491.0 after 536.0 at the same counts, the 271st and 272nd.
        dblDimensionsTable(4, Count.Increment) = 432.0
        dblDimensionsTable(4, Count.Increment) = 445.0
        dblDimensionsTable(4, Count.Increment) = 462.0
        dblDimensionsTable(4, Count.Increment) = 452.0

        ' This group holds the 273rd to 276th values. The drop at the third entry, 472.0 after
        ' 482.0, is matched in column 5 by 510.0 after 558.0.
        dblDimensionsTable(4, Count.Increment) = 465.0
        dblDimensionsTable(4, Count.Increment) = 482.0
        dblDimensionsTable(4, Count.Increment) = 472.0
        dblDimensionsTable(4, Count.Increment) = 492.0

        ' This group holds the 277th to 280th values. The drop at the second entry, 498.0 after
        ' 505.0, is matched in column 5 by 542.0 after 586.0.
        dblDimensionsTable(4, Count.Increment) = 505.0
        dblDimensionsTable(4, Count.Increment) = 498.0
        dblDimensionsTable(4, Count.Increment) = 512.0
        dblDimensionsTable(4, Count.Increment) = 528.0

        ' This group holds the 281st to 284th values. Here 538.0 after 548.0 lines up with 582.0
        ' after 630.0 in column 5.
        dblDimensionsTable(4, Count.Increment) = 518.0
        dblDimensionsTable(4, Count.Increment) = 535.0
        dblDimensionsTable(4, Count.Increment) = 548.0
        dblDimensionsTable(4, Count.Increment) = 538.0

        ' The 286th and 287th values are both 568.0 and pair with 650.0 and 614.0 in column 5, so
        ' they are separate rows.
        dblDimensionsTable(4, Count.Increment) = 555.0
        dblDimensionsTable(4, Count.Increment) = 568.0
        dblDimensionsTable(4, Count.Increment) = 568.0
        dblDimensionsTable(4, Count.Increment) = 587.0

        ' This group holds the 289th to 292nd values. 598.0 after 613.0 matches 644.0 after 697.0
        ' in column 5.
        dblDimensionsTable(4, Count.Increment) = 613.0
        dblDimensionsTable(4, Count.Increment) = 598.0
        dblDimensionsTable(4, Count.Increment) = 622.0
        ' This is the 292nd value. The 292nd values of columns 5 and 6 are 732.0 and 6.0. After
        ' this point the group sizes of the three lists no longer match, so alignment rests on the
        ' count alone.
        dblDimensionsTable(4, Count.Increment) = 648.0

        ' 642.0 is the 293rd value and pairs with 688.0 in column 5 and with 3.0 in column 6,
        ' which has a two-value group at this point.
        dblDimensionsTable(4, Count.Increment) = 642.0   'd42
        dblDimensionsTable(4, Count.Increment) = 664.0
        dblDimensionsTable(4, Count.Increment) = 678.0
        ' 702.0, the 296th value, pairs with 778.0 in column 5 and 6.0 in column 6.
        dblDimensionsTable(4, Count.Increment) = 702.0   'S (wide)
        dblDimensionsTable(4, Count.Increment) = 725.0

        ' This group holds ten values, while column 5 keeps to groups of four and column 6 to
        ' groups of three over the same stretch. Any change in this group has to be matched by
        ' position, not by group, in the other two columns.
        dblDimensionsTable(4, Count.Increment) = 718.0   'd44
        dblDimensionsTable(4, Count.Increment) = 745.0
        ' 772.0 is the 300th value. Column 6 holds 4.0, 6.0 and 7.5 at the 298th to 300th counts
        ' and again at the 301st to 303rd, so the runs ending on this 'S (wide)' tag and on the
        ' one at 813.0 share that pattern.
        dblDimensionsTable(4, Count.Increment) = 772.0   'S (wide)
        dblDimensionsTable(4, Count.Increment) = 761.0   'd45
        dblDimensionsTable(4, Count.Increment) = 790.0
        dblDimensionsTable(4, Count.Increment) = 813.0   'S (wide)
        ' 804.0 is the 304th value. At this count column 6 enters its final group with 5.0, and
        ' column 5 holds 866.0.
        dblDimensionsTable(4, Count.Increment) = 804.0   'd46
        dblDimensionsTable(4, Count.Increment) = 835.0
        dblDimensionsTable(4, Count.Increment) = 857.0   'S (wide)
        ' 907.0 is the 307th value, paired with 973.0 in column 5 and 5.0 in column 6.
        dblDimensionsTable(4, Count.Increment) = 907.0   'd48

        ' These are the 308th to 310th values, the last slots the loop below reads. Appending
        ' another value here also needs matching entries in columns 5 and 6 and a larger loop
        ' bound.
        dblDimensionsTable(4, Count.Increment) = 961.0   'd410
        ' 1076.0 is the 309th value, matched by 1145.0 in column 5 and 6.0 in column 6.
        dblDimensionsTable(4, Count.Increment) = 1076.0  'd412
        ' 1132.0 is the 310th and last value, matched by 1209.0 in column 5 and 6.0 in column 6.
        dblDimensionsTable(4, Count.Increment) = 1132.0  'd414

        '		dimension B -    d1				 d2
        Count.Index = 0
        ' This list restarts from the first slot, so 6.4 sits at the same position as 4.6 in
        ' column 4 and 0.15 in column 6. Its early groups are 11, 8 and 6 long, unlike column 4's,
        ' so compare positions by count.
        dblDimensionsTable(5, Count.Increment) = 6.4
        ' 7.5 is the 2nd value and repeats as the 3rd, at the same two counts where column 4
        ' repeats 5.2; column 6 holds 0.15 and 0.1 there.
        dblDimensionsTable(5, Count.Increment) = 7.5
        dblDimensionsTable(5, Count.Increment) = 7.5
        dblDimensionsTable(5, Count.Increment) = 9.6
        dblDimensionsTable(5, Count.Increment) = 10.3
        dblDimensionsTable(5, Count.Increment) = 12.0
        ' 9.3 is the 7th value and is lower than the 12.0 before it. This is the same row where
        ' column 4 drops from 8.4 to 6.8.
        dblDimensionsTable(5, Count.Increment) = 9.3
        dblDimensionsTable(5, Count.Increment) = 12.0
        dblDimensionsTable(5, Count.Increment) = 15.3
        dblDimensionsTable(5, Count.Increment) = 11.2
        ' 15.3 is the 11th value and ends this group of eleven; at this count, column 4 holds 10.7
        ' and column 6 holds 0.3.
        dblDimensionsTable(5, Count.Increment) = 15.3

        ' This group holds the 12th to 19th values. 12.2 pairs with 8.9 in column 4 and 0.15 in
        ' column 6.
        dblDimensionsTable(5, Count.Increment) = 12.2
        dblDimensionsTable(5, Count.Increment) = 15.3
        dblDimensionsTable(5, Count.Increment) = 17.6
        dblDimensionsTable(5, Count.Increment) = 14
        dblDimensionsTable(5, Count.Increment) = 17.6
        dblDimensionsTable(5, Count.Increment) = 15
        dblDimensionsTable(5, Count.Increment) = 19.8
        ' 21.4 is the 19th value, where column 4 holds 14.4 and column 6 holds 0.3.
        dblDimensionsTable(5, Count.Increment) = 21.4

        dblDimensionsTable(5, Count.Increment) = 16.4
        dblDimensionsTable(5, Count.Increment) = 18.1
        dblDimensionsTable(5, Count.Increment) = 21.4
        ' 23.4 is the 23rd value and repeats as the 24th, in step with 16.7 twice in column 4.
        ' Column 6 moves from 0.3 to 0.6 between these two counts.
        dblDimensionsTable(5, Count.Increment) = 23.4
        dblDimensionsTable(5, Count.Increment) = 23.4
        dblDimensionsTable(5, Count.Increment) = 27.1

        ' This group holds the 26th to 31st values. 23.4 repeats again at the 28th and 29th
        ' counts, in step with 16.7 in column 4.
        dblDimensionsTable(5, Count.Increment) = 18.2
        dblDimensionsTable(5, Count.Increment) = 20.6
        dblDimensionsTable(5, Count.Increment) = 23.4
        dblDimensionsTable(5, Count.Increment) = 23.4
        dblDimensionsTable(5, Count.Increment) = 25.9
        ' 29.7, the 31st value, is the high point of this group, and column 6 has its first 1.0 at
        ' the same count.
        dblDimensionsTable(5, Count.Increment) = 29.7

        ' This group holds the 32nd to 37th values. 27.0 repeats at the 34th and 35th counts,
        ' where column 4 repeats 20.2.
        dblDimensionsTable(5, Count.Increment) = 21.1
        dblDimensionsTable(5, Count.Increment) = 24.7
        dblDimensionsTable(5, Count.Increment) = 27.0
        dblDimensionsTable(5, Count.Increment) = 27.0
        dblDimensionsTable(5, Count.Increment) = 29.2
        ' 33.9, the 37th value, closes this group, and column 6 again has 1.0 at this count.
        dblDimensionsTable(5, Count.Increment) = 33.9

        ' This group holds the 38th to 44th values and is the first seven-value group. 29.5
        ' repeats at the 40th and 41st counts, in step with 22.7 in column 4.
        dblDimensionsTable(5, Count.Increment) = 23.2
        dblDimensionsTable(5, Count.Increment) = 26.7
        dblDimensionsTable(5, Count.Increment) = 29.5
        dblDimensionsTable(5, Count.Increment) = 29.5
        dblDimensionsTable(5, Count.Increment) = 32.9
        dblDimensionsTable(5, Count.Increment) = 37.6
        ' 47.4 is the 44th value. From the 43rd value, column 6's groups start two counts before
        ' column 5's, so column 6's opening pair, 1.0 and 1.1, falls on the last two values of
        ' this group.
        dblDimensionsTable(5, Count.Increment) = 47.4

        dblDimensionsTable(5, Count.Increment) = 28.3
        dblDimensionsTable(5, Count.Increment) = 31.4
        dblDimensionsTable(5, Count.Increment) = 34.6
        dblDimensionsTable(5, Count.Increment) = 35.1
        dblDimensionsTable(5, Count.Increment) = 38.7
        dblDimensionsTable(5, Count.Increment) = 42.1
        ' 55.6 is the 51st value, paired with 37.1 in column 4 and 1.1 in column 6.
        dblDimensionsTable(5, Count.Increment) = 55.6

        dblDimensionsTable(5, Count.Increment) = 33.3
        dblDimensionsTable(5, Count.Increment) = 36.8
        dblDimensionsTable(5, Count.Increment) = 40.7
        dblDimensionsTable(5, Count.Increment) = 40.3
        dblDimensionsTable(5, Count.Increment) = 44.2
        dblDimensionsTable(5, Count.Increment) = 50.9
        ' 63.8 is the 58th value, paired with 45.4 in column 4 and 1.5 in column 6.
        dblDimensionsTable(5, Count.Increment) = 63.8

        dblDimensionsTable(5, Count.Increment) = 38.5   'unknown
        dblDimensionsTable(5, Count.Increment) = 41.8
        dblDimensionsTable(5, Count.Increment) = 47.3
        dblDimensionsTable(5, Count.Increment) = 47.1
        dblDimensionsTable(5, Count.Increment) = 52.1
        dblDimensionsTable(5, Count.Increment) = 59.9
        ' 70.7 is the 65th value; at this count, column 4 holds 50.3 and column 6 holds 1.5.
        dblDimensionsTable(5, Count.Increment) = 70.7

        dblDimensionsTable(5, Count.Increment) = 43.5   'unknown
        dblDimensionsTable(5, Count.Increment) = 48.6
        dblDimensionsTable(5, Count.Increment) = 53.3
        dblDimensionsTable(5, Count.Increment) = 53.6
        dblDimensionsTable(5, Count.Increment) = 60.6
        dblDimensionsTable(5, Count.Increment) = 66.1
        dblDimensionsTable(5, Count.Increment) = 80.6

        ' This group holds the 73rd to 79th values. It ends on the same count as column 4's first
        ' block, so from the 80th value, columns 4 and 5 are grouped alike.
        dblDimensionsTable(5, Count.Increment) = 48.5   'unknown
        dblDimensionsTable(5, Count.Increment) = 55.2
        dblDimensionsTable(5, Count.Increment) = 57.0
        dblDimensionsTable(5, Count.Increment) = 59.1
        dblDimensionsTable(5, Count.Increment) = 67.9
        dblDimensionsTable(5, Count.Increment) = 74.7
        dblDimensionsTable(5, Count.Increment) = 88.0

        ' 54.5 is the 80th value, level with 48.7 in column 4. Unlike column 4, this group's
        ' fourth entry is not below its third: 65.6 follows 65.4.
        dblDimensionsTable(5, Count.Increment) = 54.5   'unknown
        dblDimensionsTable(5, Count.Increment) = 60.8
        dblDimensionsTable(5, Count.Increment) = 65.4
        dblDimensionsTable(5, Count.Increment) = 65.6
        dblDimensionsTable(5, Count.Increment) = 72.9
        dblDimensionsTable(5, Count.Increment) = 83.7
        dblDimensionsTable(5, Count.Increment) = 96.9

        dblDimensionsTable(5, Count.Increment) = 60.5   'unknown
        dblDimensionsTable(5, Count.Increment) = 65.3
        dblDimensionsTable(5, Count.Increment) = 70.4
        dblDimensionsTable(5, Count.Increment) = 70.6
        dblDimensionsTable(5, Count.Increment) = 78.1
        dblDimensionsTable(5, Count.Increment) = 92.1
        dblDimensionsTable(5, Count.Increment) = 106.0

        ' This group holds the 94th to 100th values. 67.0 pairs with 60.2 in column 4 and 0.3 in
        ' column 6.
        dblDimensionsTable(5, Count.Increment) = 67.0   'unknown
        dblDimensionsTable(5, Count.Increment) = 72.1
        dblDimensionsTable(5, Count.Increment) = 78.0
        dblDimensionsTable(5, Count.Increment) = 79.1
        dblDimensionsTable(5, Count.Increment) = 86.6
        dblDimensionsTable(5, Count.Increment) = 101.0
        dblDimensionsTable(5, Count.Increment) = 115.0

        dblDimensionsTable(5, Count.Increment) = 72.3   'unknown
        dblDimensionsTable(5, Count.Increment) = 77.1
        dblDimensionsTable(5, Count.Increment) = 83.4
        dblDimensionsTable(5, Count.Increment) = 84.1
        dblDimensionsTable(5, Count.Increment) = 94.2
        dblDimensionsTable(5, Count.Increment) = 109.0
        dblDimensionsTable(5, Count.Increment) = 123.0

        ' This group holds the 108th to 114th values. 79.1 pairs with 71.1 in column 4 and 0.6 in
        ' column 6.
        dblDimensionsTable(5, Count.Increment) = 79.1   'unknown
        dblDimensionsTable(5, Count.Increment) = 82.1
        dblDimensionsTable(5, Count.Increment) = 88.5
        dblDimensionsTable(5, Count.Increment) = 89.1
        dblDimensionsTable(5, Count.Increment) = 103.0
        dblDimensionsTable(5, Count.Increment) = 118.0
        dblDimensionsTable(5, Count.Increment) = 132.0

        dblDimensionsTable(5, Count.Increment) = 84.1   'unknown
        dblDimensionsTable(5, Count.Increment) = 90.6
        dblDimensionsTable(5, Count.Increment) = 97.1
        dblDimensionsTable(5, Count.Increment) = 97.6
        dblDimensionsTable(5, Count.Increment) = 109.0
        dblDimensionsTable(5, Count.Increment) = 126.0
        dblDimensionsTable(5, Count.Increment) = 147.0

        ' This group holds the 122nd to 128th values and opens with 89.1, against 81.1 in column
        ' 4.
        dblDimensionsTable(5, Count.Increment) = 89.1   'unknown
        dblDimensionsTable(5, Count.Increment) = 95.6
        dblDimensionsTable(5, Count.Increment) = 102.0
        dblDimensionsTable(5, Count.Increment) = 103.0
        dblDimensionsTable(5, Count.Increment) = 114.0
        dblDimensionsTable(5, Count.Increment) = 135.0
        dblDimensionsTable(5, Count.Increment) = 156.0

        dblDimensionsTable(5, Count.Increment) = 94.1   'unknown
        dblDimensionsTable(5, Count.Increment) = 101.0
        dblDimensionsTable(5, Count.Increment) = 110.0
        dblDimensionsTable(5, Count.Increment) = 112.0
        dblDimensionsTable(5, Count.Increment) = 123.0
        dblDimensionsTable(5, Count.Increment) = 143.0
        ' 156.0 at the 135th count equals the 156.0 at the 128th. They close two separate groups
        ' and pair with 110.0 and 116.0 in column 4.
        dblDimensionsTable(5, Count.Increment) = 156.0

        ' This group holds the 136th to 142nd values. 103.0 pairs with 92.5 in column 4 and 1.0 in
        ' column 6.
        dblDimensionsTable(5, Count.Increment) = 103.0   'unknown
        dblDimensionsTable(5, Count.Increment) = 109.0
        dblDimensionsTable(5, Count.Increment) = 115.0
        dblDimensionsTable(5, Count.Increment) = 117.0
        dblDimensionsTable(5, Count.Increment) = 131.0
        dblDimensionsTable(5, Count.Increment) = 152.0
        dblDimensionsTable(5, Count.Increment) = 173.0

        dblDimensionsTable(5, Count.Increment) = 108.0   'unknown
        dblDimensionsTable(5, Count.Increment) = 114.0
        dblDimensionsTable(5, Count.Increment) = 124.0
        dblDimensionsTable(5, Count.Increment) = 125.0
        dblDimensionsTable(5, Count.Increment) = 139.0
        dblDimensionsTable(5, Count.Increment) = 160.0
        dblDimensionsTable(5, Count.Increment) = 182.0

        ' This group holds the 150th to 155th values, the six-value group that brings columns 4, 5
        ' and 6 to a shared break at the 155th count.
        dblDimensionsTable(5, Count.Increment) = 113.0   'unknown
        dblDimensionsTable(5, Count.Increment) = 119.0
        dblDimensionsTable(5, Count.Increment) = 129.0
        dblDimensionsTable(5, Count.Increment) = 130.0
        dblDimensionsTable(5, Count.Increment) = 148.0
        ' The 155th value of column 5, at the same position as 127.0 in column 4 and 3.0 in column
        ' 6.
        dblDimensionsTable(5, Count.Increment) = 169.0

        ' 118.0 is the 156th value, level with 107.0 in column 4 and 1.0 in column 6. The
        ' six-value groups from here match those of both other lists.
        dblDimensionsTable(5, Count.Increment) = 118.0   'unknown
        dblDimensionsTable(5, Count.Increment) = 128.0
        dblDimensionsTable(5, Count.Increment) = 135.0
        dblDimensionsTable(5, Count.Increment) = 135.0
        dblDimensionsTable(5, Count.Increment) = 157.0
        dblDimensionsTable(5, Count.Increment) = 181.0

        dblDimensionsTable(5, Count.Increment) = 123.0   'unknown
        dblDimensionsTable(5, Count.Increment) = 133.0
        dblDimensionsTable(5, Count.Increment) = 143.0
        dblDimensionsTable(5, Count.Increment) = 144.0
        dblDimensionsTable(5, Count.Increment) = 164.0
        dblDimensionsTable(5, Count.Increment) = 189.0

        ' This group holds the 168th to 173rd values. 132.0 pairs with 119.0 in column 4 and 1.0
        ' in column 6.
        dblDimensionsTable(5, Count.Increment) = 132.0   'unknown
        dblDimensionsTable(5, Count.Increment) = 138.0
        dblDimensionsTable(5, Count.Increment) = 151.0
        dblDimensionsTable(5, Count.Increment) = 152.0
        dblDimensionsTable(5, Count.Increment) = 174.0
        dblDimensionsTable(5, Count.Increment) = 201.0

        dblDimensionsTable(5, Count.Increment) = 142.0   'unknown
        dblDimensionsTable(5, Count.Increment) = 151.0
        dblDimensionsTable(5, Count.Increment) = 162.0
        dblDimensionsTable(5, Count.Increment) = 162.0
        dblDimensionsTable(5, Count.Increment) = 185.0
        dblDimensionsTable(5, Count.Increment) = 216.0

        ' This group holds the 180th to 185th values. 156.0 pairs with 140.0 in column 4 and 1.1
        ' in column 6.
        dblDimensionsTable(5, Count.Increment) = 156.0   'unknown
        dblDimensionsTable(5, Count.Increment) = 165.0
        dblDimensionsTable(5, Count.Increment) = 177.0
        dblDimensionsTable(5, Count.Increment) = 179.0
        dblDimensionsTable(5, Count.Increment) = 199.0
        dblDimensionsTable(5, Count.Increment) = 233.0

        dblDimensionsTable(5, Count.Increment) = 165.0   'unknown
        dblDimensionsTable(5, Count.Increment) = 175.0
        dblDimensionsTable(5, Count.Increment) = 187.0
        dblDimensionsTable(5, Count.Increment) = 189.0
        dblDimensionsTable(5, Count.Increment) = 214.0
        dblDimensionsTable(5, Count.Increment) = 250.0

        ' This group holds the 192nd to 197th values. 178.0 pairs with 163.0 in column 4 and 1.1
        ' in column 6.
        dblDimensionsTable(5, Count.Increment) = 178.0   'unknown
        dblDimensionsTable(5, Count.Increment) = 192.0
        dblDimensionsTable(5, Count.Increment) = 200.0
        dblDimensionsTable(5, Count.Increment) = 202.0
        dblDimensionsTable(5, Count.Increment) = 229.0
        dblDimensionsTable(5, Count.Increment) = 265.0

        dblDimensionsTable(5, Count.Increment) = 188.0   'unknown
        dblDimensionsTable(5, Count.Increment) = 202.0
        dblDimensionsTable(5, Count.Increment) = 214.0
        dblDimensionsTable(5, Count.Increment) = 216.0
        dblDimensionsTable(5, Count.Increment) = 244.0
        dblDimensionsTable(5, Count.Increment) = 282.0

        dblDimensionsTable(5, Count.Increment) = 202.0   'unknown
        dblDimensionsTable(5, Count.Increment) = 212.0
        dblDimensionsTable(5, Count.Increment) = 230.0
        dblDimensionsTable(5, Count.Increment) = 233.0
        dblDimensionsTable(5, Count.Increment) = 261.0
        dblDimensionsTable(5, Count.Increment) = 300.0

        dblDimensionsTable(5, Count.Increment) = 212.0   'unknown
        dblDimensionsTable(5, Count.Increment) = 229.0
        dblDimensionsTable(5, Count.Increment) = 247.0
        dblDimensionsTable(5, Count.Increment) = 250.0
        dblDimensionsTable(5, Count.Increment) = 275.0
        dblDimensionsTable(5, Count.Increment) = 316.0

        ' This group holds the 216th to 221st values. 225.0 pairs with 206.0 in column 4 and 1.5
        ' in column 6.
        dblDimensionsTable(5, Count.Increment) = 225.0   'unknown
        dblDimensionsTable(5, Count.Increment) = 239.0
        dblDimensionsTable(5, Count.Increment) = 257.0
        dblDimensionsTable(5, Count.Increment) = 260.0
        dblDimensionsTable(5, Count.Increment) = 291.0
        dblDimensionsTable(5, Count.Increment) = 332.0

        dblDimensionsTable(5, Count.Increment) = 235.0   'unknown
        dblDimensionsTable(5, Count.Increment) = 256.0
        dblDimensionsTable(5, Count.Increment) = 274.0
        dblDimensionsTable(5, Count.Increment) = 277.0
        dblDimensionsTable(5, Count.Increment) = 304.0
        dblDimensionsTable(5, Count.Increment) = 348.0

        dblDimensionsTable(5, Count.Increment) = 255.0   'unknown
        dblDimensionsTable(5, Count.Increment) = 276.0
        dblDimensionsTable(5, Count.Increment) = 299.0
        dblDimensionsTable(5, Count.Increment) = 304.0
        dblDimensionsTable(5, Count.Increment) = 336.0
        ' The 233rd value of column 5, at the same position as 300.0 in column 4 and 5.0 in column
        ' 6.
        dblDimensionsTable(5, Count.Increment) = 381.0

        ' 282.0 is the 234th value and opens the five-value groups, paired with 259.0 in column 4
        ' and 2.0 in column 6.
        dblDimensionsTable(5, Count.Increment) = 282.0   'unknown
        dblDimensionsTable(5, Count.Increment) = 296.0
        dblDimensionsTable(5, Count.Increment) = 319.0
        dblDimensionsTable(5, Count.Increment) = 324.0
        dblDimensionsTable(5, Count.Increment) = 373.0

        dblDimensionsTable(5, Count.Increment) = 302.0   'unknown
        dblDimensionsTable(5, Count.Increment) = 330.0
        dblDimensionsTable(5, Count.Increment) = 354.0
        dblDimensionsTable(5, Count.Increment) = 357.0
        dblDimensionsTable(5, Count.Increment) = 405.0

        dblDimensionsTable(5, Count.Increment) = 329.0   'unknown
        dblDimensionsTable(5, Count.Increment) = 350.0
        dblDimensionsTable(5, Count.Increment) = 374.0
        dblDimensionsTable(5, Count.Increment) = 376.0
        dblDimensionsTable(5, Count.Increment) = 427.0

        ' This group holds the 249th to 252nd values and is the first four-value group. Column 6
        ' keeps groups of four with it only up to the 268th value.
        dblDimensionsTable(5, Count.Increment) = 356.0   'unknown
        dblDimensionsTable(5, Count.Increment) = 384.0
        dblDimensionsTable(5, Count.Increment) = 408.0
        dblDimensionsTable(5, Count.Increment) = 410.0

        dblDimensionsTable(5, Count.Increment) = 376.0   'unknown
        dblDimensionsTable(5, Count.Increment) = 402.0
        dblDimensionsTable(5, Count.Increment) = 428.0
        dblDimensionsTable(5, Count.Increment) = 431.0

        ' This group holds the 257th to 260th values. 462.0 is both the 259th and 260th value,
        ' paired with 398.0 and 396.0 in column 4 and with 4.0 and 5.0 in column 6.
        dblDimensionsTable(5, Count.Increment) = 396.0   'unknown
        dblDimensionsTable(5, Count.Increment) = 422.0
        dblDimensionsTable(5, Count.Increment) = 462.0
        ' Two equal values in a row stay as two rows; merging them would shift every later value
        ' of this column.
        dblDimensionsTable(5, Count.Increment) = 462.0

        dblDimensionsTable(5, Count.Increment) = 416.0   'unknown
        dblDimensionsTable(5, Count.Increment) = 442.0
        dblDimensionsTable(5, Count.Increment) = 482.0
        dblDimensionsTable(5, Count.Increment) = 485.0

        ' This group holds the 265th to 268th values. 502.0 repeats at the 267th and 268th counts,
        ' against 438.0 and 436.0 in column 4.
        dblDimensionsTable(5, Count.Increment) = 449.0   'unknown
        dblDimensionsTable(5, Count.Increment) = 475.0
        dblDimensionsTable(5, Count.Increment) = 502.0
        dblDimensionsTable(5, Count.Increment) = 502.0

        ' This group holds the 269th to 272nd values. The drop from 536.0 to 491.0 on the fourth
        ' entry happens at the same count as column 4's drop from 462.0 to 452.0.
        dblDimensionsTable(5, Count.Increment) = 471.0   'unknown
        dblDimensionsTable(5, Count.Increment) = 495.0
        dblDimensionsTable(5, Count.Increment) = 536.0
        dblDimensionsTable(5, Count.Increment) = 491.0

        dblDimensionsTable(5, Count.Increment) = 515.0   'unknown
        dblDimensionsTable(5, Count.Increment) = 558.0
        dblDimensionsTable(5, Count.Increment) = 510.0
        dblDimensionsTable(5, Count.Increment) = 548.0

        ' This group holds the 277th to 280th values. Here 542.0 after 586.0 matches 498.0 after
        ' 505.0 in column 4.
        dblDimensionsTable(5, Count.Increment) = 586.0   'unknown
        dblDimensionsTable(5, Count.Increment) = 542.0
        dblDimensionsTable(5, Count.Increment) = 568.0
        dblDimensionsTable(5, Count.Increment) = 614.0

        dblDimensionsTable(5, Count.Increment) = 564.0   'unknown
        dblDimensionsTable(5, Count.Increment) = 595.0
        dblDimensionsTable(5, Count.Increment) = 630.0
        dblDimensionsTable(5, Count.Increment) = 582.0

        dblDimensionsTable(5, Count.Increment) = 615.0   'unknown
        dblDimensionsTable(5, Count.Increment) = 650.0
        dblDimensionsTable(5, Count.Increment) = 614.0
        dblDimensionsTable(5, Count.Increment) = 653.0

        dblDimensionsTable(5, Count.Increment) = 697.0   'unknown
        dblDimensionsTable(5, Count.Increment) = 644.0
        dblDimensionsTable(5, Count.Increment) = 688.0
        ' The 292nd value of column 5, at the same position as 648.0 in column 4 and 6.0 in column
        ' 6.
        dblDimensionsTable(5, Count.Increment) = 732.0

        ' This group holds the 293rd to 296th values. Column 5 drops from 736.0 to 732.0 on the
        ' third entry while column 4 keeps rising, so the two lists do not always move together.
        dblDimensionsTable(5, Count.Increment) = 688.0   'unknown
        dblDimensionsTable(5, Count.Increment) = 736.0
        dblDimensionsTable(5, Count.Increment) = 732.0
        dblDimensionsTable(5, Count.Increment) = 778.0

        ' This group holds the 297th to 300th values. 772.0 after 825.0 at the 298th count matches
        ' 718.0 after 725.0 in column 4.
        dblDimensionsTable(5, Count.Increment) = 825.0   'unknown
        dblDimensionsTable(5, Count.Increment) = 772.0
        dblDimensionsTable(5, Count.Increment) = 825.0
        dblDimensionsTable(5, Count.Increment) = 878.0

        ' This group holds the 301st to 304th values. 866.0 after 927.0 at the 304th count lines
        ' up with 804.0 after 813.0 in column 4.
        dblDimensionsTable(5, Count.Increment) = 819.0   'unknown
        dblDimensionsTable(5, Count.Increment) = 870.0
        dblDimensionsTable(5, Count.Increment) = 927.0
        dblDimensionsTable(5, Count.Increment) = 866.0

        ' This group holds the 305th to 308th values. 1030.0 at the 308th count pairs with 961.0
        ' in column 4.
        dblDimensionsTable(5, Count.Increment) = 915.0   'unknown
        dblDimensionsTable(5, Count.Increment) = 923.0
        dblDimensionsTable(5, Count.Increment) = 973.0
        dblDimensionsTable(5, Count.Increment) = 1030.0

        ' 1145.0 is the 309th value, paired with 1076.0 in column 4 and 6.0 in column 6.
        dblDimensionsTable(5, Count.Increment) = 1145.0   'unknown
        ' The 309th and 310th values. This last group is two long because the groups of four above
        ' already reach 308.
        dblDimensionsTable(5, Count.Increment) = 1209.0

        '		dimension r
        Count.Index = 0

        ' This list also restarts from the first slot. Its groups are mostly seven long early on
        ' and shrink to three and two near the end, so they line up with the other columns only at
        ' a few counts.
        dblDimensionsTable(6, Count.Increment) = 0.15 's0  .6 mm radii
        ' 0.15 is the 2nd value. The 3rd, 0.1, is lower, so this list does not rise with columns 4
        ' and 5 even within its first group of six.
        dblDimensionsTable(6, Count.Increment) = 0.15
        dblDimensionsTable(6, Count.Increment) = 0.1  's1  1.0 mm radii
        dblDimensionsTable(6, Count.Increment) = 0.2
        dblDimensionsTable(6, Count.Increment) = 0.2  's2  1.0 mm radii
        ' 0.3 is the 6th value and ends this group of six, level with 8.4 in column 4 and 12.0 in
        ' column 5.
        dblDimensionsTable(6, Count.Increment) = 0.3

        ' This group of eight holds the 7th to 14th values. 0.15 here pairs with 6.8 in column 4
        ' and 9.3 in column 5, the row where both of those lists drop.
        dblDimensionsTable(6, Count.Increment) = 0.15
        dblDimensionsTable(6, Count.Increment) = 0.3  's3 1.5 mm radii
        dblDimensionsTable(6, Count.Increment) = 0.3
        dblDimensionsTable(6, Count.Increment) = 0.15
        dblDimensionsTable(6, Count.Increment) = 0.3  's4 1.5 mm radii
        dblDimensionsTable(6, Count.Increment) = 0.15
        dblDimensionsTable(6, Count.Increment) = 0.3  's5 , 2.0 mm radii
        dblDimensionsTable(6, Count.Increment) = 0.3

        ' This group holds the 15th to 21st values. 0.2 pairs with 10.1 in column 4 and 14 in
        ' column 5.
        dblDimensionsTable(6, Count.Increment) = 0.2
        dblDimensionsTable(6, Count.Increment) = 0.3   's6 , 2.0 mm radii
        dblDimensionsTable(6, Count.Increment) = 0.2
        dblDimensionsTable(6, Count.Increment) = 0.3
        dblDimensionsTable(6, Count.Increment) = 0.3
        dblDimensionsTable(6, Count.Increment) = 0.3
        dblDimensionsTable(6, Count.Increment) = 0.3

        ' This group holds the 22nd to 28th values. The two 0.6 entries at the 24th and 25th
        ' counts pair with 16.7 and 17.5 in column 4.
        dblDimensionsTable(6, Count.Increment) = 0.3
        dblDimensionsTable(6, Count.Increment) = 0.3
        dblDimensionsTable(6, Count.Increment) = 0.6
        dblDimensionsTable(6, Count.Increment) = 0.6
        dblDimensionsTable(6, Count.Increment) = 0.3
        dblDimensionsTable(6, Count.Increment) = 0.3
        dblDimensionsTable(6, Count.Increment) = 0.3

        ' This group holds the 29th to 35th values. The 1.0 at the 31st count lines up with 29.7,
        ' the high point of column 5's group.
        dblDimensionsTable(6, Count.Increment) = 0.3
        dblDimensionsTable(6, Count.Increment) = 0.6
        dblDimensionsTable(6, Count.Increment) = 1.0
        dblDimensionsTable(6, Count.Increment) = 0.3
        dblDimensionsTable(6, Count.Increment) = 0.3
        dblDimensionsTable(6, Count.Increment) = 0.3
        dblDimensionsTable(6, Count.Increment) = 0.3

        ' This group holds the 36th to 42nd values. The 1.0 at the 37th count again meets the end
        ' of a column 5 group, 33.9.
        dblDimensionsTable(6, Count.Increment) = 0.6
        dblDimensionsTable(6, Count.Increment) = 1.0
        dblDimensionsTable(6, Count.Increment) = 0.3
        dblDimensionsTable(6, Count.Increment) = 0.3
        dblDimensionsTable(6, Count.Increment) = 0.3
        dblDimensionsTable(6, Count.Increment) = 0.3
        dblDimensionsTable(6, Count.Increment) = 0.6

        ' 1.0 is the 43rd value. From this group to the one ending on the 147th value, each group
        ' of seven starts two counts before column 5's, and from the 80th value before column 4's
        ' too, so its first two entries pair with the last two entries of a column 5 group.
        dblDimensionsTable(6, Count.Increment) = 1.0
        dblDimensionsTable(6, Count.Increment) = 1.1
        dblDimensionsTable(6, Count.Increment) = 0.3
        dblDimensionsTable(6, Count.Increment) = 0.3
        dblDimensionsTable(6, Count.Increment) = 0.3
        dblDimensionsTable(6, Count.Increment) = 0.6
        dblDimensionsTable(6, Count.Increment) = 1.0

        ' This group holds the 50th to 56th values. 1.1 at the 50th and 51st counts pairs with
        ' 42.1 and 55.6 in column 5.
        dblDimensionsTable(6, Count.Increment) = 1.1
        dblDimensionsTable(6, Count.Increment) = 1.1
        dblDimensionsTable(6, Count.Increment) = 0.3
        dblDimensionsTable(6, Count.Increment) = 0.3
        dblDimensionsTable(6, Count.Increment) = 0.3
        dblDimensionsTable(6, Count.Increment) = 0.6
        dblDimensionsTable(6, Count.Increment) = 1.0

        ' This group holds the 57th to 63rd values. 1.1 and 1.5 at the 57th and 58th counts pair
        ' with 50.9 and 63.8 in column 5.
        dblDimensionsTable(6, Count.Increment) = 1.1
        dblDimensionsTable(6, Count.Increment) = 1.5
        dblDimensionsTable(6, Count.Increment) = 0.3
        dblDimensionsTable(6, Count.Increment) = 0.3
        dblDimensionsTable(6, Count.Increment) = 0.3
        dblDimensionsTable(6, Count.Increment) = 1.0
        dblDimensionsTable(6, Count.Increment) = 1.0

        dblDimensionsTable(6, Count.Increment) = 1.1
        dblDimensionsTable(6, Count.Increment) = 1.5
        dblDimensionsTable(6, Count.Increment) = 0.3
        dblDimensionsTable(6, Count.Increment) = 0.6
        dblDimensionsTable(6, Count.Increment) = 0.3
        dblDimensionsTable(6, Count.Increment) = 1.0
        dblDimensionsTable(6, Count.Increment) = 1.1

        ' This group holds the 71st to 77th values. The second 1.5, at the 72nd count, lines up
        ' with 57.4 in column 4 and 80.6 in column 5.
        dblDimensionsTable(6, Count.Increment) = 1.5
        dblDimensionsTable(6, Count.Increment) = 1.5
        dblDimensionsTable(6, Count.Increment) = 0.3
        dblDimensionsTable(6, Count.Increment) = 0.6
        dblDimensionsTable(6, Count.Increment) = 0.3
        dblDimensionsTable(6, Count.Increment) = 1.0
        dblDimensionsTable(6, Count.Increment) = 1.1

        ' This group holds the 78th to 84th values and starts two counts before the 80th, where
        ' columns 4 and 5 begin their matched groups. Its 2.0 at the 79th count pairs with 62.8
        ' and 88.0.
        dblDimensionsTable(6, Count.Increment) = 1.5
        dblDimensionsTable(6, Count.Increment) = 2.0
        ' 0.3 at the 80th count pairs with 48.7 in column 4 and 54.5 in column 5, the first
        ' entries of their groups.
        dblDimensionsTable(6, Count.Increment) = 0.3
        dblDimensionsTable(6, Count.Increment) = 0.6
        dblDimensionsTable(6, Count.Increment) = 0.6
        dblDimensionsTable(6, Count.Increment) = 1.0
        dblDimensionsTable(6, Count.Increment) = 1.1

        ' This group holds the 85th to 91st values. 1.5 and 2.0 pair with 62.1 and 68.9, the last
        ' two values of column 4's 80th-to-86th group.
        dblDimensionsTable(6, Count.Increment) = 1.5
        dblDimensionsTable(6, Count.Increment) = 2.0
        dblDimensionsTable(6, Count.Increment) = 0.3
        dblDimensionsTable(6, Count.Increment) = 0.6
        dblDimensionsTable(6, Count.Increment) = 0.6
        dblDimensionsTable(6, Count.Increment) = 1.0
        dblDimensionsTable(6, Count.Increment) = 1.1

        dblDimensionsTable(6, Count.Increment) = 2.0
        ' 2.1 is the 93rd value and the first value above 2.0 in this list.
        dblDimensionsTable(6, Count.Increment) = 2.1
        dblDimensionsTable(6, Count.Increment) = 0.3
        dblDimensionsTable(6, Count.Increment) = 1.0
        dblDimensionsTable(6, Count.Increment) = 0.6
        dblDimensionsTable(6, Count.Increment) = 1.1
        dblDimensionsTable(6, Count.Increment) = 1.5

        dblDimensionsTable(6, Count.Increment) = 2.0
        dblDimensionsTable(6, Count.Increment) = 2.1
        dblDimensionsTable(6, Count.Increment) = 0.3
        dblDimensionsTable(6, Count.Increment) = 1.0
        dblDimensionsTable(6, Count.Increment) = 0.6
        dblDimensionsTable(6, Count.Increment) = 1.1
        dblDimensionsTable(6, Count.Increment) = 1.5

        dblDimensionsTable(6, Count.Increment) = 2.1
        dblDimensionsTable(6, Count.Increment) = 2.1
        ' 0.6 is the 108th value. It is the first third entry since the 78th value's group to be
        ' 0.6 rather than 0.3, and it pairs with 71.1 and 79.1.
        dblDimensionsTable(6, Count.Increment) = 0.6
        dblDimensionsTable(6, Count.Increment) = 1.0
        dblDimensionsTable(6, Count.Increment) = 0.6
        dblDimensionsTable(6, Count.Increment) = 1.1
        dblDimensionsTable(6, Count.Increment) = 1.5

        dblDimensionsTable(6, Count.Increment) = 2.1
        dblDimensionsTable(6, Count.Increment) = 2.1
        dblDimensionsTable(6, Count.Increment) = 0.6
        dblDimensionsTable(6, Count.Increment) = 1.0
        dblDimensionsTable(6, Count.Increment) = 0.6
        dblDimensionsTable(6, Count.Increment) = 1.1
        dblDimensionsTable(6, Count.Increment) = 1.5

        dblDimensionsTable(6, Count.Increment) = 2.1
        ' 3.0 is the 121st value and the first 3.0 in this list, paired with 103.0 in column 4 and
        ' 147.0 in column 5.
        dblDimensionsTable(6, Count.Increment) = 3.0
        dblDimensionsTable(6, Count.Increment) = 0.6
        dblDimensionsTable(6, Count.Increment) = 1.0
        dblDimensionsTable(6, Count.Increment) = 0.6
        dblDimensionsTable(6, Count.Increment) = 1.1
        dblDimensionsTable(6, Count.Increment) = 1.5

        dblDimensionsTable(6, Count.Increment) = 2.1
        dblDimensionsTable(6, Count.Increment) = 3.0
        dblDimensionsTable(6, Count.Increment) = 0.6
        dblDimensionsTable(6, Count.Increment) = 1.0
        dblDimensionsTable(6, Count.Increment) = 0.6
        dblDimensionsTable(6, Count.Increment) = 1.1
        dblDimensionsTable(6, Count.Increment) = 2.0

        dblDimensionsTable(6, Count.Increment) = 2.1
        dblDimensionsTable(6, Count.Increment) = 3.0
        ' 1.0 at the 136th count pairs with 92.5 and 103.0, the first entries of the column 4 and
        ' column 5 groups.
        dblDimensionsTable(6, Count.Increment) = 1.0
        dblDimensionsTable(6, Count.Increment) = 1.1
        dblDimensionsTable(6, Count.Increment) = 0.6
        dblDimensionsTable(6, Count.Increment) = 1.1
        dblDimensionsTable(6, Count.Increment) = 2.0

        dblDimensionsTable(6, Count.Increment) = 3.0
        ' 4.0 is the 142nd value and the first 4.0 here, paired with 123.0 in column 4 and 173.0
        ' in column 5.
        dblDimensionsTable(6, Count.Increment) = 4.0
        dblDimensionsTable(6, Count.Increment) = 1.0
        dblDimensionsTable(6, Count.Increment) = 1.1
        dblDimensionsTable(6, Count.Increment) = 1.0
        dblDimensionsTable(6, Count.Increment) = 1.5
        dblDimensionsTable(6, Count.Increment) = 2.0

        ' This group holds the 148th to 155th values. It starts two counts before the 150th, so
        ' 3.0 and 4.0 pair with 121.0 and 132.0 in column 4, and its extra eighth value lets it
        ' end where they do.
        dblDimensionsTable(6, Count.Increment) = 3.0
        dblDimensionsTable(6, Count.Increment) = 4.0
        dblDimensionsTable(6, Count.Increment) = 1.0
        dblDimensionsTable(6, Count.Increment) = 1.1
        dblDimensionsTable(6, Count.Increment) = 1.0
        dblDimensionsTable(6, Count.Increment) = 1.5
        dblDimensionsTable(6, Count.Increment) = 2.1
        ' This group is eight long so that it ends on the 155th value, level with 127.0 in column
        ' 4 and 169.0 in column 5.
        dblDimensionsTable(6, Count.Increment) = 3.0

        ' 1.0 is the 156th value. In each six-value group up to the 233rd, the third entry is at
        ' or below the second, here 1.0 after 1.1.
        dblDimensionsTable(6, Count.Increment) = 1.0
        dblDimensionsTable(6, Count.Increment) = 1.1
        dblDimensionsTable(6, Count.Increment) = 1.0
        dblDimensionsTable(6, Count.Increment) = 1.5
        dblDimensionsTable(6, Count.Increment) = 2.1
        dblDimensionsTable(6, Count.Increment) = 3.0

        dblDimensionsTable(6, Count.Increment) = 1.0
        dblDimensionsTable(6, Count.Increment) = 1.1
        dblDimensionsTable(6, Count.Increment) = 1.0
        dblDimensionsTable(6, Count.Increment) = 2.0
        dblDimensionsTable(6, Count.Increment) = 2.1
        dblDimensionsTable(6, Count.Increment) = 3.0

        dblDimensionsTable(6, Count.Increment) = 1.0
        dblDimensionsTable(6, Count.Increment) = 1.1
        dblDimensionsTable(6, Count.Increment) = 1.0
        dblDimensionsTable(6, Count.Increment) = 2.0
        dblDimensionsTable(6, Count.Increment) = 2.1
        dblDimensionsTable(6, Count.Increment) = 3.0

        ' This group holds the 174th to 179th values. 1.1 at the 176th count and 2.0 at the 177th
        ' tell apart the two rows where columns 4 and 5 hold equal values.
        dblDimensionsTable(6, Count.Increment) = 1.1
        dblDimensionsTable(6, Count.Increment) = 1.5
        dblDimensionsTable(6, Count.Increment) = 1.1
        dblDimensionsTable(6, Count.Increment) = 2.0
        dblDimensionsTable(6, Count.Increment) = 3.0
        dblDimensionsTable(6, Count.Increment) = 4.0

        dblDimensionsTable(6, Count.Increment) = 1.1
        dblDimensionsTable(6, Count.Increment) = 1.5
        dblDimensionsTable(6, Count.Increment) = 1.1
        dblDimensionsTable(6, Count.Increment) = 2.0
        dblDimensionsTable(6, Count.Increment) = 3.0
        dblDimensionsTable(6, Count.Increment) = 4.0

        ' This group holds the 186th to 191st values. 1.1 pairs with 151.0 in column 4 and 165.0
        ' in column 5.
        dblDimensionsTable(6, Count.Increment) = 1.1
        dblDimensionsTable(6, Count.Increment) = 2.0
        dblDimensionsTable(6, Count.Increment) = 1.1
        dblDimensionsTable(6, Count.Increment) = 2.1
        dblDimensionsTable(6, Count.Increment) = 3.0
        dblDimensionsTable(6, Count.Increment) = 4.0

        dblDimensionsTable(6, Count.Increment) = 1.1
        dblDimensionsTable(6, Count.Increment) = 2.0
        dblDimensionsTable(6, Count.Increment) = 1.1
        dblDimensionsTable(6, Count.Increment) = 2.1
        dblDimensionsTable(6, Count.Increment) = 3.0
        dblDimensionsTable(6, Count.Increment) = 4.0

        ' This group holds the 198th to 203rd values. 1.5 and 2.1 at the 200th and 201st counts
        ' separate the two rows that both hold 185.0 in column 4.
        dblDimensionsTable(6, Count.Increment) = 1.1
        dblDimensionsTable(6, Count.Increment) = 2.0
        dblDimensionsTable(6, Count.Increment) = 1.5
        dblDimensionsTable(6, Count.Increment) = 2.1
        dblDimensionsTable(6, Count.Increment) = 3.0
        dblDimensionsTable(6, Count.Increment) = 4.0

        dblDimensionsTable(6, Count.Increment) = 1.1
        dblDimensionsTable(6, Count.Increment) = 2.0
        dblDimensionsTable(6, Count.Increment) = 1.5
        dblDimensionsTable(6, Count.Increment) = 2.1
        dblDimensionsTable(6, Count.Increment) = 4.0
        dblDimensionsTable(6, Count.Increment) = 4.0

        dblDimensionsTable(6, Count.Increment) = 1.1
        dblDimensionsTable(6, Count.Increment) = 2.0
        dblDimensionsTable(6, Count.Increment) = 2.0
        dblDimensionsTable(6, Count.Increment) = 2.1
        dblDimensionsTable(6, Count.Increment) = 4.0
        dblDimensionsTable(6, Count.Increment) = 4.0

        ' This group holds the 216th to 221st values and is the first six-value group to open with
        ' 1.5 rather than 1.0 or 1.1.
        dblDimensionsTable(6, Count.Increment) = 1.5
        dblDimensionsTable(6, Count.Increment) = 2.0
        dblDimensionsTable(6, Count.Increment) = 2.0
        dblDimensionsTable(6, Count.Increment) = 2.1
        dblDimensionsTable(6, Count.Increment) = 4.0
        dblDimensionsTable(6, Count.Increment) = 5.0

        dblDimensionsTable(6, Count.Increment) = 1.5
        dblDimensionsTable(6, Count.Increment) = 2.1
        dblDimensionsTable(6, Count.Increment) = 2.0
        dblDimensionsTable(6, Count.Increment) = 2.1
        dblDimensionsTable(6, Count.Increment) = 4.0
        dblDimensionsTable(6, Count.Increment) = 5.0

        ' This group holds the 228th to 233rd values and is the last six-value group.
        dblDimensionsTable(6, Count.Increment) = 1.5
        dblDimensionsTable(6, Count.Increment) = 2.1
        dblDimensionsTable(6, Count.Increment) = 2.1
        dblDimensionsTable(6, Count.Increment) = 3.0
        dblDimensionsTable(6, Count.Increment) = 4.0
        ' The 233rd value of column 6, at the same position as 300.0 in column 4 and 381.0 in
        ' column 5.
        dblDimensionsTable(6, Count.Increment) = 5.0

        ' 2.0 is the 234th value and opens the five-value groups, level with 259.0 in column 4 and
        ' 282.0 in column 5.
        dblDimensionsTable(6, Count.Increment) = 2.0
        dblDimensionsTable(6, Count.Increment) = 2.1
        dblDimensionsTable(6, Count.Increment) = 2.1
        dblDimensionsTable(6, Count.Increment) = 3.0
        dblDimensionsTable(6, Count.Increment) = 4.0

        dblDimensionsTable(6, Count.Increment) = 2.0
        dblDimensionsTable(6, Count.Increment) = 2.1
        dblDimensionsTable(6, Count.Increment) = 3.0
        dblDimensionsTable(6, Count.Increment) = 4.0
        dblDimensionsTable(6, Count.Increment) = 5.0

        dblDimensionsTable(6, Count.Increment) = 2.0
        dblDimensionsTable(6, Count.Increment) = 2.1
        dblDimensionsTable(6, Count.Increment) = 3.0
        dblDimensionsTable(6, Count.Increment) = 4.0
        dblDimensionsTable(6, Count.Increment) = 5.0

        ' This group holds the 249th to 252nd values and is the first group of four. 2.1 pairs
        ' with 325.0 in column 4 and 356.0 in column 5.
        dblDimensionsTable(6, Count.Increment) = 2.1
        dblDimensionsTable(6, Count.Increment) = 3.0
        dblDimensionsTable(6, Count.Increment) = 4.0
        dblDimensionsTable(6, Count.Increment) = 4.0

        dblDimensionsTable(6, Count.Increment) = 2.1
        dblDimensionsTable(6, Count.Increment) = 3.0
        dblDimensionsTable(6, Count.Increment) = 4.0
        dblDimensionsTable(6, Count.Increment) = 4.0

        ' This group holds the 257th to 260th values. 4.0 and 5.0 at the 259th and 260th counts
        ' sit level with the repeated 462.0 of column 5.
        dblDimensionsTable(6, Count.Increment) = 2.1
        dblDimensionsTable(6, Count.Increment) = 3.0
        dblDimensionsTable(6, Count.Increment) = 4.0
        dblDimensionsTable(6, Count.Increment) = 5.0

        dblDimensionsTable(6, Count.Increment) = 2.1
        dblDimensionsTable(6, Count.Increment) = 3.0
        dblDimensionsTable(6, Count.Increment) = 4.0
        dblDimensionsTable(6, Count.Increment) = 5.0

        ' This group holds the 265th to 268th values and is the last group of four here. After it,
        ' this list breaks every three values while columns 4 and 5 keep breaking every four.
        dblDimensionsTable(6, Count.Increment) = 2.1
        dblDimensionsTable(6, Count.Increment) = 4.0
        dblDimensionsTable(6, Count.Increment) = 4.0
        dblDimensionsTable(6, Count.Increment) = 5.0

        ' This group holds the 269th to 271st values. The 2.1 that opens the next group is the
        ' 272nd value and pairs with 452.0 in column 4 and 491.0 in column 5.
        dblDimensionsTable(6, Count.Increment) = 2.1
        dblDimensionsTable(6, Count.Increment) = 4.0
        dblDimensionsTable(6, Count.Increment) = 5.0

        dblDimensionsTable(6, Count.Increment) = 2.1
        dblDimensionsTable(6, Count.Increment) = 4.0
        dblDimensionsTable(6, Count.Increment) = 5.0

        ' This group holds the 275th to 277th values. 6.0 at the 277th count is the first 6.0 in
        ' this list and pairs with 505.0 in column 4 and 586.0 in column 5.
        dblDimensionsTable(6, Count.Increment) = 2.1
        dblDimensionsTable(6, Count.Increment) = 4.0
        dblDimensionsTable(6, Count.Increment) = 6.0

        dblDimensionsTable(6, Count.Increment) = 3.0
        dblDimensionsTable(6, Count.Increment) = 4.0
        dblDimensionsTable(6, Count.Increment) = 6.0

        dblDimensionsTable(6, Count.Increment) = 3.0
        dblDimensionsTable(6, Count.Increment) = 5.0
        dblDimensionsTable(6, Count.Increment) = 6.0

        dblDimensionsTable(6, Count.Increment) = 3.0
        dblDimensionsTable(6, Count.Increment) = 5.0
        dblDimensionsTable(6, Count.Increment) = 6.0

        dblDimensionsTable(6, Count.Increment) = 3.0
        dblDimensionsTable(6, Count.Increment) = 5.0
        dblDimensionsTable(6, Count.Increment) = 6.0

        ' This group holds the 290th to 292nd values. It ends on the 292nd count along with the
        ' four-value groups of columns 4 and 5.
        dblDimensionsTable(6, Count.Increment) = 3.0
        dblDimensionsTable(6, Count.Increment) = 5.0
        ' The 292nd value of column 6, at the same position as 648.0 in column 4 and 732.0 in
        ' column 5.
        dblDimensionsTable(6, Count.Increment) = 6.0

        ' This group of two holds the 293rd and 294th values, pairing with 642.0 and 664.0 in
        ' column 4.
        dblDimensionsTable(6, Count.Increment) = 3.0
        dblDimensionsTable(6, Count.Increment) = 5.0

        ' This group holds the 295th to 297th values. 7.5 at the 297th count is the first 7.5 here
        ' and pairs with 725.0 in column 4 and 825.0 in column 5.
        dblDimensionsTable(6, Count.Increment) = 4.0
        dblDimensionsTable(6, Count.Increment) = 6.0
        dblDimensionsTable(6, Count.Increment) = 7.5

        ' The 298th to 300th values repeat the 4.0, 6.0, 7.5 run of the group above.
        dblDimensionsTable(6, Count.Increment) = 4.0
        dblDimensionsTable(6, Count.Increment) = 6.0
        dblDimensionsTable(6, Count.Increment) = 7.5

        ' The 301st to 303rd values form a third 4.0, 6.0, 7.5 run, ending level with 813.0 in
        ' column 4 and 927.0 in column 5.
        dblDimensionsTable(6, Count.Increment) = 4.0
        dblDimensionsTable(6, Count.Increment) = 6.0
        dblDimensionsTable(6, Count.Increment) = 7.5

        ' This final group of seven holds the 304th to 310th values. Trimming it to match the
        ' three-value groups above would leave column 6 shorter than columns 4 and 5.
        dblDimensionsTable(6, Count.Increment) = 5.0
        ' 6.0 is the 305th value, paired with 835.0 in column 4 and 915.0 in column 5.
        dblDimensionsTable(6, Count.Increment) = 6.0
        dblDimensionsTable(6, Count.Increment) = 5.0
        dblDimensionsTable(6, Count.Increment) = 5.0
        ' 5.0 is the 308th value, paired with 961.0 in column 4 and 1030.0 in column 5.
        dblDimensionsTable(6, Count.Increment) = 5.0
        dblDimensionsTable(6, Count.Increment) = 6.0
        ' 6.0 is the 310th and last value, paired with 1132.0 in column 4 and 1209.0 in column 5;
        ' the loop below reads column 3 for this same count.
        dblDimensionsTable(6, Count.Increment) = 6.0



        '# There is no info in the table about tolerances......

        '       ca is not in the table

        For lngCount = 1 To 310
            ' Column 3 is never written in this routine, so it has to be filled before this runs;
            ' an entry still holding 0 gives 0 in column 7. For example, 2.5 in column 3 gives 1.5
            ' in column 7. The loop starts at 1, so slot 0 of columns 3 and 7 is neither read nor
            ' written. The bound 310 equals the value count of each list above and must change
            ' with them. With Option Explicit On, lngCount has to be declared outside this
            ' routine, and it holds 311 once the loop ends.
            dblDimensionsTable(7, lngCount) = dblDimensionsTable(3, lngCount) * 0.6
        Next lngCount

        ' Count is not read after this point. Clearing it only drops this local reference, which
        ' leaving the Sub would do as well.
        Count = Nothing

    End Sub

End Module
