''' <summary>
''' Builds three parallel screw-thread tables, held in Public module arrays, that store each size's
''' designation text, major diameter and a second thread number at the same index, with
''' g_lNumberOfDesignations as the entry count. SetMetricThreads first asks ReadHoleTypeFile for the
''' "GB" section of CustomHole.txt in the folder built by GetCustomHoleFilePath. It writes its 80
''' built-in metric rows only when that read does not return 1. SetEnglishThreads always writes its
''' built-in unified inch rows. Every loader resizes all three arrays through
''' RedimensionThreadArrays and fills them with one ICIncrement counter per array, so whichever
''' loader ran last decides the contents.
''' </summary>
Module ThreadStandards
'The standard settings
Private Const THREADS_ENGLISH   As Short = 368&
''' <summary>
''' Matches the 80 rows that SetMetricThreads writes, from M1.6 x 0.35 to M200 x 3. It is read only
''' on the built-in path, when the custom file yields nothing. Change it whenever a metric row is
''' added or removed.
''' </summary>
Private Const THREADS_METRIC    As Short = 80&

'Holes are no longer a checked item, so fill up the arrays
Public g_szDesignations()    As String
''' <summary>
''' Major diameter in the unit of whichever table was loaded: millimetres for the metric rows (M10
''' stores 10) and inches for the unified rows (5/16 stores 0.3125). Rows from the custom file hold
''' whatever the second field of each line says.
''' </summary>
Public g_dblMajorDiameters() As Double
''' <summary>
''' Second number of each designation, and its meaning depends on the table. Metric rows hold the
''' pitch in millimetres (M1.6 x 0.35 stores 0.35), and unified rows hold threads per inch (1/4-20
''' UNC stores 20). A larger value is therefore a finer thread in the unified table but a coarser
''' one in the metric table.
''' </summary>
Public g_dblThreadCount()    As Double
''' <summary>
''' Row count left by the last loader. Each array holds one slot more than this, because ReDim takes
''' an upper bound: a count of 80 gives indices 0 to 80. After a custom-file read it counts every
''' line collected from the section, including lines later skipped as malformed.
''' </summary>
Public g_lNumberOfDesignations   As Integer

''' <summary>
''' Loads the metric table. It uses the "GB" section of CustomHole.txt when that section yields at
''' least one line, and the built-in rows otherwise. Until this routine or SetEnglishThreads has
''' run, the three arrays are Nothing, and running SetEnglishThreads afterwards replaces this table
''' completely.
''' </summary>
Public Sub SetMetricThreads()

'This standard can be Customized with a CustomHole.txt file
Dim strStandard  As String
Dim strFile      As String
' Receives ReadHoleTypeFile's result, which is 1 when the section yielded lines and -1 in every
' other case.
Dim lHoleCount   As Integer

'Set the standard string
    strStandard = "GB"

'Read the Custom hole file, if none was read
'then fill in the default threads
    strFile = GetCustomHoleFilePath() & "\" & "CustomHole.txt"
    ' With no stored install directory, this opens "v:\ApplicationData\CustomHole.txt". When it
    ' returns 1, it has already resized and filled the arrays and set g_lNumberOfDesignations.
    ' That is why the built-in rows are written only in the other case.
    ReadHoleTypeFile(strFile, strStandard, lHoleCount)
    ' Any result other than 1 falls back to the built-in rows: a missing file, a file with no "GB"
    ' section, or a section with only blank lines. A section whose lines are all malformed still
    ' returns 1, so the fallback does not run and the arrays keep slots that were never written.
    If (lHoleCount <> 1) Then

    'Create the indices
        Dim indexDesignation As New ICIncrement
        Dim indexMajor       As New ICIncrement
        Dim indexThread      As New ICIncrement

        ' Stored before resizing because RedimensionThreadArrays is handed this field as its
        ' bound.
        g_lNumberOfDesignations = THREADS_METRIC

    'Dimension the arrays
        RedimensionThreadArrays(g_lNumberOfDesignations)
'
'   BASIC svn conversion function requires these two lines to make sure all array indices our set to zero
'
        indexDesignation.Index = 0
        ' All three counters must start from the same value, or every row would pair one size's
        ' designation with another size's numbers.
        indexMajor.Index = 0
        indexThread.Index = 0

'-----------Metric Threads-------------
    'M1.6 x 0.35
        g_szDesignations(indexDesignation.Increment) = "M1.6 x 0.35"
        ' First row: a 1.6 mm major diameter with a 0.35 mm pitch. The designation text is not
        ' parsed anywhere in this routine, so any edit to a row's text must be matched by hand in
        ' its two numeric lines.
        g_dblMajorDiameters(indexMajor.Increment) = 1.6
        g_dblThreadCount(indexThread.Increment) = 0.35

    'M2 x 0.4
        g_szDesignations(indexDesignation.Increment) = "M2 x 0.4"
        ' 2.0 and a bare 2 give the same Double; the .0 on the smaller sizes is only how the
        ' literal is written.
        g_dblMajorDiameters(indexMajor.Increment) = 2.0
        g_dblThreadCount(indexThread.Increment) = 0.4

    'M2.5 x 0.45
        g_szDesignations(indexDesignation.Increment) = "M2.5 x 0.45"
        g_dblMajorDiameters(indexMajor.Increment) = 2.5
        g_dblThreadCount(indexThread.Increment) = 0.45

    'M3 x 0.5
        g_szDesignations(indexDesignation.Increment) = "M3 x 0.5"
        g_dblMajorDiameters(indexMajor.Increment) = 3.0
        g_dblThreadCount(indexThread.Increment) = 0.5

    'M3.5 x 0.6
        g_szDesignations(indexDesignation.Increment) = "M3.5 x 0.6"
        g_dblMajorDiameters(indexMajor.Increment) = 3.5
        g_dblThreadCount(indexThread.Increment) = 0.6

    'M4 x 0.7
        g_szDesignations(indexDesignation.Increment) = "M4 x 0.7"
        g_dblMajorDiameters(indexMajor.Increment) = 4.0
        g_dblThreadCount(indexThread.Increment) = 0.7

    'M5 x 0.8
        g_szDesignations(indexDesignation.Increment) = "M5 x 0.8"
        g_dblMajorDiameters(indexMajor.Increment) = 5.0
        g_dblThreadCount(indexThread.Increment) = 0.8

    'M6 x 1
        g_szDesignations(indexDesignation.Increment) = "M6 x 1"
        ' Integer literals widen to Double on assignment, so this row stores 6.0 and 1.0.
        g_dblMajorDiameters(indexMajor.Increment) = 6
        g_dblThreadCount(indexThread.Increment) = 1

    'M8 x 1.25
        g_szDesignations(indexDesignation.Increment) = "M8 x 1.25"
        ' Sizes with more than one pitch take one row per pitch and repeat the diameter. The rows
        ' for a diameter run from the coarsest, largest pitch to the finest, so M8 stores 1.25 and
        ' then 1.
        g_dblMajorDiameters(indexMajor.Increment) = 8
        g_dblThreadCount(indexThread.Increment) = 1.25

    'M8 x 1
        g_szDesignations(indexDesignation.Increment) = "M8 x 1"
        g_dblMajorDiameters(indexMajor.Increment) = 8
        g_dblThreadCount(indexThread.Increment) = 1

    'M10 x 1.5
        g_szDesignations(indexDesignation.Increment) = "M10 x 1.5"
        ' M10 has three rows, at pitches 1.5, 1.25 and 0.75, all with diameter 10. A search on
        ' diameter alone therefore matches three rows, and only the designation or the pitch tells
        ' them apart.
        g_dblMajorDiameters(indexMajor.Increment) = 10
        g_dblThreadCount(indexThread.Increment) = 1.5

    'M10 x 1.25
        g_szDesignations(indexDesignation.Increment) = "M10 x 1.25"
        g_dblMajorDiameters(indexMajor.Increment) = 10
        g_dblThreadCount(indexThread.Increment) = 1.25

    'M10 x 0.75
        g_szDesignations(indexDesignation.Increment) = "M10 x 0.75"
        g_dblMajorDiameters(indexMajor.Increment) = 10
        g_dblThreadCount(indexThread.Increment) = 0.75

    'M12 x 1.75
        g_szDesignations(indexDesignation.Increment) = "M12 x 1.75"
        ' M12 is the largest group among the metric sizes here: four rows with diameter 12 and
        ' pitches 1.75, 1.5, 1.25 and 1.
        g_dblMajorDiameters(indexMajor.Increment) = 12
        g_dblThreadCount(indexThread.Increment) = 1.75

    'M12 x 1.5
        g_szDesignations(indexDesignation.Increment) = "M12 x 1.5"
        g_dblMajorDiameters(indexMajor.Increment) = 12
        g_dblThreadCount(indexThread.Increment) = 1.5

    'M12 x 1.25
        g_szDesignations(indexDesignation.Increment) = "M12 x 1.25"
        g_dblMajorDiameters(indexMajor.Increment) = 12
        g_dblThreadCount(indexThread.Increment) = 1.25

    'M12 x 1
        g_szDesignations(indexDesignation.Increment) = "M12 x 1"
        g_dblMajorDiameters(indexMajor.Increment) = 12
        g_dblThreadCount(indexThread.Increment) = 1

    'M14 x 2
        g_szDesignations(indexDesignation.Increment) = "M14 x 2"
        ' M14 x 2 is the first row whose pitch reaches 2. Pitch values do not rise steadily
        ' through the table, since M15 x 1 follows immediately with pitch 1.
        g_dblMajorDiameters(indexMajor.Increment) = 14
        g_dblThreadCount(indexThread.Increment) = 2

    'M15 x 1
        g_szDesignations(indexDesignation.Increment) = "M15 x 1"
        g_dblMajorDiameters(indexMajor.Increment) = 15
        g_dblThreadCount(indexThread.Increment) = 1

    'M16 x 2
        g_szDesignations(indexDesignation.Increment) = "M16 x 2"
        g_dblMajorDiameters(indexMajor.Increment) = 16
        g_dblThreadCount(indexThread.Increment) = 2

    'M16 x 1.5
        g_szDesignations(indexDesignation.Increment) = "M16 x 1.5"
        g_dblMajorDiameters(indexMajor.Increment) = 16
        g_dblThreadCount(indexThread.Increment) = 1.5

    'M17 x 1
        g_szDesignations(indexDesignation.Increment) = "M17 x 1"
        g_dblMajorDiameters(indexMajor.Increment) = 17
        g_dblThreadCount(indexThread.Increment) = 1

    'M18 x 1.5
        g_szDesignations(indexDesignation.Increment) = "M18 x 1.5"
        g_dblMajorDiameters(indexMajor.Increment) = 18
        g_dblThreadCount(indexThread.Increment) = 1.5

    'M20 x 2.5
        g_szDesignations(indexDesignation.Increment) = "M20 x 2.5"
        ' M20 has three rows. The coarse 2.5 pitch comes first, then 1.5 and 1, keeping the
        ' coarse-to-fine order within the diameter.
        g_dblMajorDiameters(indexMajor.Increment) = 20
        g_dblThreadCount(indexThread.Increment) = 2.5

    'M20 x 1.5
        g_szDesignations(indexDesignation.Increment) = "M20 x 1.5"
        g_dblMajorDiameters(indexMajor.Increment) = 20
        g_dblThreadCount(indexThread.Increment) = 1.5

    'M20 x 1
        g_szDesignations(indexDesignation.Increment) = "M20 x 1"
        g_dblMajorDiameters(indexMajor.Increment) = 20
        g_dblThreadCount(indexThread.Increment) = 1

    'M22 x 2.5
        g_szDesignations(indexDesignation.Increment) = "M22 x 2.5"
        g_dblMajorDiameters(indexMajor.Increment) = 22
        g_dblThreadCount(indexThread.Increment) = 2.5

    'M22 x 1.5
        g_szDesignations(indexDesignation.Increment) = "M22 x 1.5"
        g_dblMajorDiameters(indexMajor.Increment) = 22
        g_dblThreadCount(indexThread.Increment) = 1.5

    'M24 x 3
        g_szDesignations(indexDesignation.Increment) = "M24 x 3"
        ' The coarse pitch of each size grows with the diameter, from 0.35 at M1.6 to 3 here at
        ' M24.
        g_dblMajorDiameters(indexMajor.Increment) = 24
        g_dblThreadCount(indexThread.Increment) = 3

    'M24 x 2
        g_szDesignations(indexDesignation.Increment) = "M24 x 2"
        g_dblMajorDiameters(indexMajor.Increment) = 24
        g_dblThreadCount(indexThread.Increment) = 2

    'M25 x 1.5
        g_szDesignations(indexDesignation.Increment) = "M25 x 1.5"
        g_dblMajorDiameters(indexMajor.Increment) = 25
        g_dblThreadCount(indexThread.Increment) = 1.5

    'M27 x 3
        g_szDesignations(indexDesignation.Increment) = "M27 x 3"
        g_dblMajorDiameters(indexMajor.Increment) = 27
        g_dblThreadCount(indexThread.Increment) = 3

    'M27 x 2
        g_szDesignations(indexDesignation.Increment) = "M27 x 2"
        g_dblMajorDiameters(indexMajor.Increment) = 27
        g_dblThreadCount(indexThread.Increment) = 2

    'M30 x 3.5
        g_szDesignations(indexDesignation.Increment) = "M30 x 3.5"
        ' M30 has three rows (3.5, 2 and 1.5). It is one of four metric sizes with three pitches,
        ' together with M10, M20 and M80.
        g_dblMajorDiameters(indexMajor.Increment) = 30
        g_dblThreadCount(indexThread.Increment) = 3.5

    'M30 x 2
        g_szDesignations(indexDesignation.Increment) = "M30 x 2"
        g_dblMajorDiameters(indexMajor.Increment) = 30
        g_dblThreadCount(indexThread.Increment) = 2

    'M30 x 1.5
        g_szDesignations(indexDesignation.Increment) = "M30 x 1.5"
        g_dblMajorDiameters(indexMajor.Increment) = 30
        g_dblThreadCount(indexThread.Increment) = 1.5

    'M33 x 2
        g_szDesignations(indexDesignation.Increment) = "M33 x 2"
        g_dblMajorDiameters(indexMajor.Increment) = 33
        g_dblThreadCount(indexThread.Increment) = 2

    'M33 x 1.5
        g_szDesignations(indexDesignation.Increment) = "M33 x 1.5"
        g_dblMajorDiameters(indexMajor.Increment) = 33
        g_dblThreadCount(indexThread.Increment) = 1.5

    'M35 x 1.5
        g_szDesignations(indexDesignation.Increment) = "M35 x 1.5"
        g_dblMajorDiameters(indexMajor.Increment) = 35
        g_dblThreadCount(indexThread.Increment) = 1.5

    'M36 x 4
        g_szDesignations(indexDesignation.Increment) = "M36 x 4"
        ' M36 x 4 is the first row with a pitch of 4. M42 and M48 follow with 4.5 and 5, and M56
        ' with 5.5.
        g_dblMajorDiameters(indexMajor.Increment) = 36
        g_dblThreadCount(indexThread.Increment) = 4

    'M36 x 2
        g_szDesignations(indexDesignation.Increment) = "M36 x 2"
        g_dblMajorDiameters(indexMajor.Increment) = 36
        g_dblThreadCount(indexThread.Increment) = 2

    'M39 x 2
        g_szDesignations(indexDesignation.Increment) = "M39 x 2"
        g_dblMajorDiameters(indexMajor.Increment) = 39
        g_dblThreadCount(indexThread.Increment) = 2

    'M40 x 1.5
        g_szDesignations(indexDesignation.Increment) = "M40 x 1.5"
        g_dblMajorDiameters(indexMajor.Increment) = 40
        g_dblThreadCount(indexThread.Increment) = 1.5

    'M42 x 4.5
        g_szDesignations(indexDesignation.Increment) = "M42 x 4.5"
        g_dblMajorDiameters(indexMajor.Increment) = 42
        g_dblThreadCount(indexThread.Increment) = 4.5

    'M42 x 2
        g_szDesignations(indexDesignation.Increment) = "M42 x 2"
        g_dblMajorDiameters(indexMajor.Increment) = 42
        g_dblThreadCount(indexThread.Increment) = 2

    'M45 x 1.5
        g_szDesignations(indexDesignation.Increment) = "M45 x 1.5"
        g_dblMajorDiameters(indexMajor.Increment) = 45
        g_dblThreadCount(indexThread.Increment) = 1.5

    'M48 x 5
        g_szDesignations(indexDesignation.Increment) = "M48 x 5"
        g_dblMajorDiameters(indexMajor.Increment) = 48
        g_dblThreadCount(indexThread.Increment) = 5

    'M48 x 2
        g_szDesignations(indexDesignation.Increment) = "M48 x 2"
        g_dblMajorDiameters(indexMajor.Increment) = 48
        g_dblThreadCount(indexThread.Increment) = 2

    'M50 x 1.5
        g_szDesignations(indexDesignation.Increment) = "M50 x 1.5"
        g_dblMajorDiameters(indexMajor.Increment) = 50
        g_dblThreadCount(indexThread.Increment) = 1.5

    'M55 x 1.5
        g_szDesignations(indexDesignation.Increment) = "M55 x 1.5"
        g_dblMajorDiameters(indexMajor.Increment) = 55
        g_dblThreadCount(indexThread.Increment) = 1.5

    'M56 x 5.5
        g_szDesignations(indexDesignation.Increment) = "M56 x 5.5"
        g_dblMajorDiameters(indexMajor.Increment) = 56
        g_dblThreadCount(indexThread.Increment) = 5.5

    'M56 x 2
        g_szDesignations(indexDesignation.Increment) = "M56 x 2"
        g_dblMajorDiameters(indexMajor.Increment) = 56
        g_dblThreadCount(indexThread.Increment) = 2

    'M60 x 1.5
        g_szDesignations(indexDesignation.Increment) = "M60 x 1.5"
        g_dblMajorDiameters(indexMajor.Increment) = 60
        g_dblThreadCount(indexThread.Increment) = 1.5

    'M64 x 6
        g_szDesignations(indexDesignation.Increment) = "M64 x 6"
        ' M64 x 6 is the first row with pitch 6, the largest pitch in the metric table. The coarse
        ' rows of M72, M80, M90 and M100 all repeat it.
        g_dblMajorDiameters(indexMajor.Increment) = 64
        g_dblThreadCount(indexThread.Increment) = 6

    'M64 x 2
        g_szDesignations(indexDesignation.Increment) = "M64 x 2"
        g_dblMajorDiameters(indexMajor.Increment) = 64
        g_dblThreadCount(indexThread.Increment) = 2

    'M65 x 1.5
        g_szDesignations(indexDesignation.Increment) = "M65 x 1.5"
        g_dblMajorDiameters(indexMajor.Increment) = 65
        g_dblThreadCount(indexThread.Increment) = 1.5

    'M70 x 1.5
        g_szDesignations(indexDesignation.Increment) = "M70 x 1.5"
        g_dblMajorDiameters(indexMajor.Increment) = 70
        g_dblThreadCount(indexThread.Increment) = 1.5

    'M72 x 6
        g_szDesignations(indexDesignation.Increment) = "M72 x 6"
        g_dblMajorDiameters(indexMajor.Increment) = 72
        g_dblThreadCount(indexThread.Increment) = 6

    'M72 x 2
        g_szDesignations(indexDesignation.Increment) = "M72 x 2"
        g_dblMajorDiameters(indexMajor.Increment) = 72
        g_dblThreadCount(indexThread.Increment) = 2

    'M75 x 1.5
        g_szDesignations(indexDesignation.Increment) = "M75 x 1.5"
        g_dblMajorDiameters(indexMajor.Increment) = 75
        g_dblThreadCount(indexThread.Increment) = 1.5

    'M80 x 6
        g_szDesignations(indexDesignation.Increment) = "M80 x 6"
        ' M80 holds three rows, at pitches 6, 2 and 1.5.
        g_dblMajorDiameters(indexMajor.Increment) = 80
        g_dblThreadCount(indexThread.Increment) = 6

    'M80 x 2
        g_szDesignations(indexDesignation.Increment) = "M80 x 2"
        g_dblMajorDiameters(indexMajor.Increment) = 80
        g_dblThreadCount(indexThread.Increment) = 2

    'M80 x 1.5
        g_szDesignations(indexDesignation.Increment) = "M80 x 1.5"
        g_dblMajorDiameters(indexMajor.Increment) = 80
        g_dblThreadCount(indexThread.Increment) = 1.5

    'M85 x 2
        g_szDesignations(indexDesignation.Increment) = "M85 x 2"
        g_dblMajorDiameters(indexMajor.Increment) = 85
        g_dblThreadCount(indexThread.Increment) = 2

    'M90 x 6
        g_szDesignations(indexDesignation.Increment) = "M90 x 6"
        g_dblMajorDiameters(indexMajor.Increment) = 90
        g_dblThreadCount(indexThread.Increment) = 6

    'M90 x 2
        g_szDesignations(indexDesignation.Increment) = "M90 x 2"
        g_dblMajorDiameters(indexMajor.Increment) = 90
        g_dblThreadCount(indexThread.Increment) = 2

    'M95 x 2
        g_szDesignations(indexDesignation.Increment) = "M95 x 2"
        g_dblMajorDiameters(indexMajor.Increment) = 95
        g_dblThreadCount(indexThread.Increment) = 2

    'M100 x 6
        g_szDesignations(indexDesignation.Increment) = "M100 x 6"
        g_dblMajorDiameters(indexMajor.Increment) = 100
        g_dblThreadCount(indexThread.Increment) = 6

    'M100 x 2
        g_szDesignations(indexDesignation.Increment) = "M100 x 2"
        g_dblMajorDiameters(indexMajor.Increment) = 100
        g_dblThreadCount(indexThread.Increment) = 2

    'M105 x 2
        g_szDesignations(indexDesignation.Increment) = "M105 x 2"
        ' From M105 upward each diameter has a single row: pitch 2 up to M150, and pitch 3 from
        ' M160 to M200.
        g_dblMajorDiameters(indexMajor.Increment) = 105
        g_dblThreadCount(indexThread.Increment) = 2

    'M110 x 2
        g_szDesignations(indexDesignation.Increment) = "M110 x 2"
        g_dblMajorDiameters(indexMajor.Increment) = 110
        g_dblThreadCount(indexThread.Increment) = 2

    'M120 x 2
        g_szDesignations(indexDesignation.Increment) = "M120 x 2"
        g_dblMajorDiameters(indexMajor.Increment) = 120
        g_dblThreadCount(indexThread.Increment) = 2

    'M130 x 2
        g_szDesignations(indexDesignation.Increment) = "M130 x 2"
        g_dblMajorDiameters(indexMajor.Increment) = 130
        g_dblThreadCount(indexThread.Increment) = 2

    'M140 x 2
        g_szDesignations(indexDesignation.Increment) = "M140 x 2"
        g_dblMajorDiameters(indexMajor.Increment) = 140
        g_dblThreadCount(indexThread.Increment) = 2

    'M150 x 2
        g_szDesignations(indexDesignation.Increment) = "M150 x 2"
        g_dblMajorDiameters(indexMajor.Increment) = 150
        g_dblThreadCount(indexThread.Increment) = 2

    'M160 x 3
        g_szDesignations(indexDesignation.Increment) = "M160 x 3"
        g_dblMajorDiameters(indexMajor.Increment) = 160
        g_dblThreadCount(indexThread.Increment) = 3

    'M170 x 3
        g_szDesignations(indexDesignation.Increment) = "M170 x 3"
        g_dblMajorDiameters(indexMajor.Increment) = 170
        g_dblThreadCount(indexThread.Increment) = 3

    'M180 x 3
        g_szDesignations(indexDesignation.Increment) = "M180 x 3"
        g_dblMajorDiameters(indexMajor.Increment) = 180
        g_dblThreadCount(indexThread.Increment) = 3

    'M190 x 3
        g_szDesignations(indexDesignation.Increment) = "M190 x 3"
        g_dblMajorDiameters(indexMajor.Increment) = 190
        g_dblThreadCount(indexThread.Increment) = 3

    'M200 x 3
        g_szDesignations(indexDesignation.Increment) = "M200 x 3"
        ' Last of the 80 rows, matching THREADS_METRIC. The arrays have one slot more than that,
        ' which no row here writes.
        g_dblMajorDiameters(indexMajor.Increment) = 200
        g_dblThreadCount(indexThread.Increment) = 3

        ' Drops the counter references once every row is written; the arrays themselves stay
        ' filled in the module fields.
        indexDesignation = Nothing
        indexMajor = Nothing
        indexThread = Nothing

    End If

End Sub

''' <summary>
''' Loads the built-in unified inch table of THREADS_ENGLISH rows and replaces whatever either
''' loader stored before. Unlike SetMetricThreads, it reads no custom file. Diameters are in inches
''' and g_dblThreadCount holds threads per inch, so callers comparing values with the metric table
''' must know which routine ran last.
''' </summary>
Public Sub SetEnglishThreads()

        ' Same one-counter-per-array scheme as the metric loader: each row calls Increment once on
        ' each counter, which keeps designation, diameter and thread count at the same index.
        Dim indexDesignation As New ICIncrement
        Dim indexMajor       As New ICIncrement
        Dim indexThread      As New ICIncrement

        ' The count comes from the constant, not from the rows written below, so the two have to
        ' agree.
        g_lNumberOfDesignations = THREADS_ENGLISH

    'Dimension the arrays
        RedimensionThreadArrays(g_lNumberOfDesignations)
'
'  BASIC svn conversion function requires these lines to set the indices to zero
'
        indexDesignation.Index = 0
        ' Starting all three counters at the same value is what aligns the rows across the arrays.
        indexMajor.Index = 0
        indexThread.Index = 0

'---------------------------------------------------------
'-------------English Threads-------------
    'Unified National Fine
    'Unified National Coarse
    'Unified National Extra Fine
    'Unified Single Coarse
    'Unified Constant Pitch Series

    '0-80 UNF
        g_szDesignations(indexDesignation.Increment) = "0-80 UNF"
        ' Numbered sizes store their decimal diameter, which grows by 0.013 inch per size number
        ' from 0.06 at size 0. Size 1 is 0.073, size 2 is 0.086, and size 10 is 0.06 + 10 × 0.013
        ' = 0.19.
        g_dblMajorDiameters(indexMajor.Increment) = 0.06
        g_dblThreadCount(indexThread.Increment) = 80

    '1-64 UNC
        g_szDesignations(indexDesignation.Increment) = "1-64 UNC"
        ' "1-64 UNC" is number size 1 at 0.073 inch, while the later "1-8 UNC" row is a 1 inch
        ' size. The text before the dash does not fix the diameter on its own, so rows are told
        ' apart by the full designation or by the numeric arrays.
        g_dblMajorDiameters(indexMajor.Increment) = 0.073
        g_dblThreadCount(indexThread.Increment) = 64

    '1-72 UNF
        g_szDesignations(indexDesignation.Increment) = "1-72 UNF"
        g_dblMajorDiameters(indexMajor.Increment) = 0.073
        g_dblThreadCount(indexThread.Increment) = 72

    '2-56 UNC
        g_szDesignations(indexDesignation.Increment) = "2-56 UNC"
        g_dblMajorDiameters(indexMajor.Increment) = 0.086
        ' Within each diameter the rows run in increasing threads per inch, so the coarsest thread
        ' comes first. The metric table uses the same coarse-to-fine order, but there the numbers
        ' decrease.
        g_dblThreadCount(indexThread.Increment) = 56

    '2-64 UNF
        g_szDesignations(indexDesignation.Increment) = "2-64 UNF"
        g_dblMajorDiameters(indexMajor.Increment) = 0.086
        g_dblThreadCount(indexThread.Increment) = 64

    '3-48 UNC
        g_szDesignations(indexDesignation.Increment) = "3-48 UNC"
        g_dblMajorDiameters(indexMajor.Increment) = 0.099
        g_dblThreadCount(indexThread.Increment) = 48

    '3-56 UNF
        g_szDesignations(indexDesignation.Increment) = "3-56 UNF"
        g_dblMajorDiameters(indexMajor.Increment) = 0.099
        g_dblThreadCount(indexThread.Increment) = 56

    '4-40 UNC
        g_szDesignations(indexDesignation.Increment) = "4-40 UNC"
        g_dblMajorDiameters(indexMajor.Increment) = 0.112
        g_dblThreadCount(indexThread.Increment) = 40

    '4-48 UNF
        g_szDesignations(indexDesignation.Increment) = "4-48 UNF"
        g_dblMajorDiameters(indexMajor.Increment) = 0.112
        g_dblThreadCount(indexThread.Increment) = 48

    '5-40 UNC
        g_szDesignations(indexDesignation.Increment) = "5-40 UNC"
        g_dblMajorDiameters(indexMajor.Increment) = 0.125
        g_dblThreadCount(indexThread.Increment) = 40

    '5-44 UNF
        g_szDesignations(indexDesignation.Increment) = "5-44 UNF"
        g_dblMajorDiameters(indexMajor.Increment) = 0.125
        g_dblThreadCount(indexThread.Increment) = 44

    '6-32 UNC
        g_szDesignations(indexDesignation.Increment) = "6-32 UNC"
        ' Size 6 is 0.06 + 6 × 0.013 = 0.138 inch.
        g_dblMajorDiameters(indexMajor.Increment) = 0.138
        g_dblThreadCount(indexThread.Increment) = 32


    '6-40 UNF
        g_szDesignations(indexDesignation.Increment) = "6-40 UNF"
        g_dblMajorDiameters(indexMajor.Increment) = 0.138
        g_dblThreadCount(indexThread.Increment) = 40

    '8-32 UNC
        g_szDesignations(indexDesignation.Increment) = "8-32 UNC"
        ' Size 7 is not listed, so the diameter jumps two steps, from 0.138 to 0.164 (0.06 + 8 ×
        ' 0.013).
        g_dblMajorDiameters(indexMajor.Increment) = 0.164
        g_dblThreadCount(indexThread.Increment) = 32

    '8-36 UNF
        g_szDesignations(indexDesignation.Increment) = "8-36 UNF"
        g_dblMajorDiameters(indexMajor.Increment) = 0.164
        g_dblThreadCount(indexThread.Increment) = 36

    '10-24 UNC
        g_szDesignations(indexDesignation.Increment) = "10-24 UNC"
        g_dblMajorDiameters(indexMajor.Increment) = 0.19
        g_dblThreadCount(indexThread.Increment) = 24

    '10-28 UNS
        g_szDesignations(indexDesignation.Increment) = "10-28 UNS"
        ' UNS rows sit in the same table as UNC, UNF and UNEF rows and are stored no differently;
        ' only the designation text names the series.
        g_dblMajorDiameters(indexMajor.Increment) = 0.19
        g_dblThreadCount(indexThread.Increment) = 28

    '10-32 UNF
        g_szDesignations(indexDesignation.Increment) = "10-32 UNF"
        g_dblMajorDiameters(indexMajor.Increment) = 0.19
        g_dblThreadCount(indexThread.Increment) = 32

    '10-36 UNS
        g_szDesignations(indexDesignation.Increment) = "10-36 UNS"
        g_dblMajorDiameters(indexMajor.Increment) = 0.19
        g_dblThreadCount(indexThread.Increment) = 36

    '10-40 UNS
        g_szDesignations(indexDesignation.Increment) = "10-40 UNS"
        g_dblMajorDiameters(indexMajor.Increment) = 0.19
        g_dblThreadCount(indexThread.Increment) = 40

    '10-48 UNS
        g_szDesignations(indexDesignation.Increment) = "10-48 UNS"
        g_dblMajorDiameters(indexMajor.Increment) = 0.19
        g_dblThreadCount(indexThread.Increment) = 48

    '10-56 UNS
        g_szDesignations(indexDesignation.Increment) = "10-56 UNS"
        g_dblMajorDiameters(indexMajor.Increment) = 0.19
        g_dblThreadCount(indexThread.Increment) = 56

    '12-24 UNC
        g_szDesignations(indexDesignation.Increment) = "12-24 UNC"
        ' Size 12 is 0.06 + 12 × 0.013 = 0.216 inch, the largest numbered size in the table.
        ' Fractional inch sizes follow.
        g_dblMajorDiameters(indexMajor.Increment) = 0.216
        g_dblThreadCount(indexThread.Increment) = 24

    '12-28 UNF
        g_szDesignations(indexDesignation.Increment) = "12-28 UNF"
        g_dblMajorDiameters(indexMajor.Increment) = 0.216
        g_dblThreadCount(indexThread.Increment) = 28

    '12-32 UNEF
        g_szDesignations(indexDesignation.Increment) = "12-32 UNEF"
        g_dblMajorDiameters(indexMajor.Increment) = 0.216
        g_dblThreadCount(indexThread.Increment) = 32

    '12-36 UNS
        g_szDesignations(indexDesignation.Increment) = "12-36 UNS"
        g_dblMajorDiameters(indexMajor.Increment) = 0.216
        g_dblThreadCount(indexThread.Increment) = 36

    '12-40 UNS
        g_szDesignations(indexDesignation.Increment) = "12-40 UNS"
        g_dblMajorDiameters(indexMajor.Increment) = 0.216
        g_dblThreadCount(indexThread.Increment) = 40

    '12-48 UNS
        g_szDesignations(indexDesignation.Increment) = "12-48 UNS"
        g_dblMajorDiameters(indexMajor.Increment) = 0.216
        g_dblThreadCount(indexThread.Increment) = 48

    '12-56 UNS
        g_szDesignations(indexDesignation.Increment) = "12-56 UNS"
        g_dblMajorDiameters(indexMajor.Increment) = 0.216
        g_dblThreadCount(indexThread.Increment) = 56

    '1/4-20 UNC
        g_szDesignations(indexDesignation.Increment) = "1/4-20 UNC"
        ' Fractional sizes store the numerator divided by the denominator, so 1/4 becomes 0.25
        ' inch.
        g_dblMajorDiameters(indexMajor.Increment) = 0.25
        g_dblThreadCount(indexThread.Increment) = 20

    '1/4-24 UNS
        g_szDesignations(indexDesignation.Increment) = "1/4-24 UNS"
        g_dblMajorDiameters(indexMajor.Increment) = 0.25
        g_dblThreadCount(indexThread.Increment) = 24
    '1/4-27 UNS
        g_szDesignations(indexDesignation.Increment) = "1/4-27 UNS"
        g_dblMajorDiameters(indexMajor.Increment) = 0.25
        g_dblThreadCount(indexThread.Increment) = 27
    '1/4-28 UNF
        g_szDesignations(indexDesignation.Increment) = "1/4-28 UNF"
        g_dblMajorDiameters(indexMajor.Increment) = 0.25
        g_dblThreadCount(indexThread.Increment) = 28

    '1/4-32 UNEF
        g_szDesignations(indexDesignation.Increment) = "1/4-32 UNEF"
        g_dblMajorDiameters(indexMajor.Increment) = 0.25
        g_dblThreadCount(indexThread.Increment) = 32

    '1/4-36 UNS
        g_szDesignations(indexDesignation.Increment) = "1/4-36 UNS"
        g_dblMajorDiameters(indexMajor.Increment) = 0.25
        g_dblThreadCount(indexThread.Increment) = 36

    '1/4-40 UNS
        g_szDesignations(indexDesignation.Increment) = "1/4-40 UNS"
        g_dblMajorDiameters(indexMajor.Increment) = 0.25
        g_dblThreadCount(indexThread.Increment) = 40

    '1/4-48 UNS
        g_szDesignations(indexDesignation.Increment) = "1/4-48 UNS"
        g_dblMajorDiameters(indexMajor.Increment) = 0.25
        g_dblThreadCount(indexThread.Increment) = 48

    '1/4-56 UNS
        g_szDesignations(indexDesignation.Increment) = "1/4-56 UNS"
        g_dblMajorDiameters(indexMajor.Increment) = 0.25
        g_dblThreadCount(indexThread.Increment) = 56

    '5/16-18 UNC
        g_szDesignations(indexDesignation.Increment) = "5/16-18 UNC"
        ' 5/16 = 5 ÷ 16 = 0.3125 inch.
        g_dblMajorDiameters(indexMajor.Increment) = 0.3125
        g_dblThreadCount(indexThread.Increment) = 18

    '5/16-20 UN
        g_szDesignations(indexDesignation.Increment) = "5/16-20 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 0.3125
        g_dblThreadCount(indexThread.Increment) = 20

    '5/16-24 UNF
        g_szDesignations(indexDesignation.Increment) = "5/16-24 UNF"
        g_dblMajorDiameters(indexMajor.Increment) = 0.3125
        g_dblThreadCount(indexThread.Increment) = 24

    '5/16-27 UNS
        g_szDesignations(indexDesignation.Increment) = "5/16-27 UNS"
        g_dblMajorDiameters(indexMajor.Increment) = 0.3125
        g_dblThreadCount(indexThread.Increment) = 27

    '5/16-28 UN
        g_szDesignations(indexDesignation.Increment) = "5/16-28 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 0.3125
        g_dblThreadCount(indexThread.Increment) = 28

    '5/16-32 UNEF
        g_szDesignations(indexDesignation.Increment) = "5/16-32 UNEF"
        g_dblMajorDiameters(indexMajor.Increment) = 0.3125
        g_dblThreadCount(indexThread.Increment) = 32

    '5/16-36 UNS
        g_szDesignations(indexDesignation.Increment) = "5/16-36 UNS"
        g_dblMajorDiameters(indexMajor.Increment) = 0.3125
        g_dblThreadCount(indexThread.Increment) = 36

    '5/16-40 UNS
        g_szDesignations(indexDesignation.Increment) = "5/16-40 UNS"
        g_dblMajorDiameters(indexMajor.Increment) = 0.3125
        g_dblThreadCount(indexThread.Increment) = 40

    '5/16-48 UNS
        g_szDesignations(indexDesignation.Increment) = "5/16-48 UNS"
        g_dblMajorDiameters(indexMajor.Increment) = 0.3125
        g_dblThreadCount(indexThread.Increment) = 48

    '3/8-16 UNC
        g_szDesignations(indexDesignation.Increment) = "3/8-16 UNC"
        ' 3/8 = 0.375 inch.
        g_dblMajorDiameters(indexMajor.Increment) = 0.375
        g_dblThreadCount(indexThread.Increment) = 16

    '3/8-18 UNS
        g_szDesignations(indexDesignation.Increment) = "3/8-18 UNS"
        g_dblMajorDiameters(indexMajor.Increment) = 0.375
        g_dblThreadCount(indexThread.Increment) = 18

    '3/8-20 UN
        g_szDesignations(indexDesignation.Increment) = "3/8-20 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 0.375
        g_dblThreadCount(indexThread.Increment) = 20

    '3/8-24 UNF
        g_szDesignations(indexDesignation.Increment) = "3/8-24 UNF"
        g_dblMajorDiameters(indexMajor.Increment) = 0.375
        g_dblThreadCount(indexThread.Increment) = 24

    '3/8-27 UNF
        g_szDesignations(indexDesignation.Increment) = "3/8-27 UNF"
        g_dblMajorDiameters(indexMajor.Increment) = 0.375
        g_dblThreadCount(indexThread.Increment) = 27

    '3/8-28 UN
        g_szDesignations(indexDesignation.Increment) = "3/8-28 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 0.375
        g_dblThreadCount(indexThread.Increment) = 28

    '3/8-32 UNEF
        g_szDesignations(indexDesignation.Increment) = "3/8-32 UNEF"
        g_dblMajorDiameters(indexMajor.Increment) = 0.375
        g_dblThreadCount(indexThread.Increment) = 32

    '3/8-36 UNS
        g_szDesignations(indexDesignation.Increment) = "3/8-36 UNS"
        g_dblMajorDiameters(indexMajor.Increment) = 0.375
        g_dblThreadCount(indexThread.Increment) = 36
    '3/8-40 UNS
        g_szDesignations(indexDesignation.Increment) = "3/8-40 UNS"
        g_dblMajorDiameters(indexMajor.Increment) = 0.375
        g_dblThreadCount(indexThread.Increment) = 40

    '0.390-27 UNS
        g_szDesignations(indexDesignation.Increment) = "0.390-27 UNS"
        ' A decimal-inch size: the designation already gives the diameter, stored as 0.390, which
        ' is the same Double as 0.39.
        g_dblMajorDiameters(indexMajor.Increment) = 0.390
        g_dblThreadCount(indexThread.Increment) = 27

    '7/16-14 UNC
        g_szDesignations(indexDesignation.Increment) = "7/16-14 UNC"
        ' 7/16 = 0.4375 inch.
        g_dblMajorDiameters(indexMajor.Increment) = 0.4375
        g_dblThreadCount(indexThread.Increment) = 14
    '7/16-16 UN
        g_szDesignations(indexDesignation.Increment) = "7/16-16 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 0.4375
        g_dblThreadCount(indexThread.Increment) = 16
    '7/16-18 UNS
        g_szDesignations(indexDesignation.Increment) = "7/16-18 UNS"
        g_dblMajorDiameters(indexMajor.Increment) = 0.4375
        g_dblThreadCount(indexThread.Increment) = 18

    '7/16-20 UNF
        g_szDesignations(indexDesignation.Increment) = "7/16-20 UNF"
        g_dblMajorDiameters(indexMajor.Increment) = 0.4375
        g_dblThreadCount(indexThread.Increment) = 20
    '7/16-24 UNS
        g_szDesignations(indexDesignation.Increment) = "7/16-24 UNS"
        g_dblMajorDiameters(indexMajor.Increment) = 0.4375
        g_dblThreadCount(indexThread.Increment) = 24

    '7/16-27 UNS
        g_szDesignations(indexDesignation.Increment) = "7/16-27 UNS"
        g_dblMajorDiameters(indexMajor.Increment) = 0.4375
        g_dblThreadCount(indexThread.Increment) = 27
    '7/16-28 UNEF
        g_szDesignations(indexDesignation.Increment) = "7/16-28 UNEF"
        g_dblMajorDiameters(indexMajor.Increment) = 0.4375
        g_dblThreadCount(indexThread.Increment) = 28
    '7/16-32 UN
        g_szDesignations(indexDesignation.Increment) = "7/16-32 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 0.4375
        g_dblThreadCount(indexThread.Increment) = 32

    '1/2-12 UNS
        g_szDesignations(indexDesignation.Increment) = "1/2-12 UNS"
        ' 1/2-12 UNS comes before 1/2-13 UNC because rows within a diameter are ordered by threads
        ' per inch, not by series.
        g_dblMajorDiameters(indexMajor.Increment) = 0.5
        g_dblThreadCount(indexThread.Increment) = 12
    '1/2-13 UNC
        g_szDesignations(indexDesignation.Increment) = "1/2-13 UNC"
        g_dblMajorDiameters(indexMajor.Increment) = 0.5
        g_dblThreadCount(indexThread.Increment) = 13
    '1/2-14 UNS
        g_szDesignations(indexDesignation.Increment) = "1/2-14 UNS"
        g_dblMajorDiameters(indexMajor.Increment) = 0.5
        g_dblThreadCount(indexThread.Increment) = 14

    '1/2-16 UN
        g_szDesignations(indexDesignation.Increment) = "1/2-16 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 0.5
        g_dblThreadCount(indexThread.Increment) = 16

    '1/2-18 UNS
        g_szDesignations(indexDesignation.Increment) = "1/2-18 UNS"
        g_dblMajorDiameters(indexMajor.Increment) = 0.5
        g_dblThreadCount(indexThread.Increment) = 18

    '1/2-20 UNF
        g_szDesignations(indexDesignation.Increment) = "1/2-20 UNF"
        g_dblMajorDiameters(indexMajor.Increment) = 0.5
        g_dblThreadCount(indexThread.Increment) = 20

    '1/2-24 UNS
        g_szDesignations(indexDesignation.Increment) = "1/2-24 UNS"
        g_dblMajorDiameters(indexMajor.Increment) = 0.5
        g_dblThreadCount(indexThread.Increment) = 24

    '1/2-27 UNS
        g_szDesignations(indexDesignation.Increment) = "1/2-27 UNS"
        g_dblMajorDiameters(indexMajor.Increment) = 0.5
        g_dblThreadCount(indexThread.Increment) = 27

    '1/2-28 UNEF
        g_szDesignations(indexDesignation.Increment) = "1/2-28 UNEF"
        g_dblMajorDiameters(indexMajor.Increment) = 0.5
        g_dblThreadCount(indexThread.Increment) = 28

    '1/2-32 UN
        g_szDesignations(indexDesignation.Increment) = "1/2-32 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 0.5
        g_dblThreadCount(indexThread.Increment) = 32

    '9/16-12 UNC
        g_szDesignations(indexDesignation.Increment) = "9/16-12 UNC"
        ' 9/16 = 0.5625 inch.
        g_dblMajorDiameters(indexMajor.Increment) = 0.5625
        g_dblThreadCount(indexThread.Increment) = 12

    '9/16-14 UNS
        g_szDesignations(indexDesignation.Increment) = "9/16-14 UNS"
        g_dblMajorDiameters(indexMajor.Increment) = 0.5625
        g_dblThreadCount(indexThread.Increment) = 14

    '9/16-16 UN
        g_szDesignations(indexDesignation.Increment) = "9/16-16 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 0.5625
        g_dblThreadCount(indexThread.Increment) = 16

    '9/16-18 UNF
        g_szDesignations(indexDesignation.Increment) = "9/16-18 UNF"
        g_dblMajorDiameters(indexMajor.Increment) = 0.5625
        g_dblThreadCount(indexThread.Increment) = 18

    '9/16-20 UN
        g_szDesignations(indexDesignation.Increment) = "9/16-20 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 0.5625
        g_dblThreadCount(indexThread.Increment) = 20

    '9/16-24 UNEF
        g_szDesignations(indexDesignation.Increment) = "9/16-24 UNEF"
        g_dblMajorDiameters(indexMajor.Increment) = 0.5625
        g_dblThreadCount(indexThread.Increment) = 24

    '9/16-27 UNS
        g_szDesignations(indexDesignation.Increment) = "9/16-27 UNS"
        g_dblMajorDiameters(indexMajor.Increment) = 0.5625
        g_dblThreadCount(indexThread.Increment) = 27

    '9/16-28 UN
        g_szDesignations(indexDesignation.Increment) = "9/16-28 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 0.5625
        g_dblThreadCount(indexThread.Increment) = 28

    '9/16-32 UN
        g_szDesignations(indexDesignation.Increment) = "9/16-32 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 0.5625
        g_dblThreadCount(indexThread.Increment) = 32

    '5/8-11 UNC
        g_szDesignations(indexDesignation.Increment) = "5/8-11 UNC"
        ' 5/8 = 0.625 inch, with the coarse series at 11 threads per inch.
        g_dblMajorDiameters(indexMajor.Increment) = 0.625
        g_dblThreadCount(indexThread.Increment) = 11

    '5/8-12 UN
        g_szDesignations(indexDesignation.Increment) = "5/8-12 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 0.625
        g_dblThreadCount(indexThread.Increment) = 12

    '5/8-14 UNS
        g_szDesignations(indexDesignation.Increment) = "5/8-14 UNS"
        g_dblMajorDiameters(indexMajor.Increment) = 0.625
        g_dblThreadCount(indexThread.Increment) = 14

    '5/8-16 UN
        g_szDesignations(indexDesignation.Increment) = "5/8-16 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 0.625
        g_dblThreadCount(indexThread.Increment) = 16

    '5/8-18 UNF
        g_szDesignations(indexDesignation.Increment) = "5/8-18 UNF"
        g_dblMajorDiameters(indexMajor.Increment) = 0.625
        g_dblThreadCount(indexThread.Increment) = 18

    '5/8-20 UN
        g_szDesignations(indexDesignation.Increment) = "5/8-20 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 0.625
        g_dblThreadCount(indexThread.Increment) = 20

    '5/8-24 UNEF
        g_szDesignations(indexDesignation.Increment) = "5/8-24 UNEF"
        g_dblMajorDiameters(indexMajor.Increment) = 0.625
        g_dblThreadCount(indexThread.Increment) = 24

    '5/8-27 UNS
        g_szDesignations(indexDesignation.Increment) = "5/8-27 UNS"
        g_dblMajorDiameters(indexMajor.Increment) = 0.625
        g_dblThreadCount(indexThread.Increment) = 27

    '5/8-28 UN
        g_szDesignations(indexDesignation.Increment) = "5/8-28 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 0.625
        g_dblThreadCount(indexThread.Increment) = 28

    '5/8-32 UN
        g_szDesignations(indexDesignation.Increment) = "5/8-32 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 0.625
        g_dblThreadCount(indexThread.Increment) = 32

    '11/16-12 UN
        g_szDesignations(indexDesignation.Increment) = "11/16-12 UN"
        ' 11/16 = 0.6875 inch. This size has no UNC or UNF row, only UN and UNEF rows.
        g_dblMajorDiameters(indexMajor.Increment) = 0.6875
        g_dblThreadCount(indexThread.Increment) = 12

    '11/16-16 UN
        g_szDesignations(indexDesignation.Increment) = "11/16-16 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 0.6875
        g_dblThreadCount(indexThread.Increment) = 16

    '11/16-20 UN
        g_szDesignations(indexDesignation.Increment) = "11/16-20 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 0.6875
        g_dblThreadCount(indexThread.Increment) = 20

    '11/16-24 UNEF
        g_szDesignations(indexDesignation.Increment) = "11/16-24 UNEF"
        g_dblMajorDiameters(indexMajor.Increment) = 0.6875
        g_dblThreadCount(indexThread.Increment) = 24

    '11/16-28 UN
        g_szDesignations(indexDesignation.Increment) = "11/16-28 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 0.6875
        g_dblThreadCount(indexThread.Increment) = 28

    '11/16-32 UN
        g_szDesignations(indexDesignation.Increment) = "11/16-32 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 0.6875
        g_dblThreadCount(indexThread.Increment) = 32

    '3/4-10 UNC
        g_szDesignations(indexDesignation.Increment) = "3/4-10 UNC"
        ' 3/4 = 0.75 inch, with the coarse series at 10 threads per inch.
        g_dblMajorDiameters(indexMajor.Increment) = 0.75
        g_dblThreadCount(indexThread.Increment) = 10

    '3/4-12 UN
        g_szDesignations(indexDesignation.Increment) = "3/4-12 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 0.75
        g_dblThreadCount(indexThread.Increment) = 12

    '3/4-14 UNS
        g_szDesignations(indexDesignation.Increment) = "3/4-14 UNS"
        g_dblMajorDiameters(indexMajor.Increment) = 0.75
        g_dblThreadCount(indexThread.Increment) = 14

    '3/4-16 UNF
        g_szDesignations(indexDesignation.Increment) = "3/4-16 UNF"
        g_dblMajorDiameters(indexMajor.Increment) = 0.75
        g_dblThreadCount(indexThread.Increment) = 16

    '3/4-18 UNS
        g_szDesignations(indexDesignation.Increment) = "3/4-18 UNS"
        g_dblMajorDiameters(indexMajor.Increment) = 0.75
        g_dblThreadCount(indexThread.Increment) = 18

    '3/4-20 UNEF
        g_szDesignations(indexDesignation.Increment) = "3/4-20 UNEF"
        g_dblMajorDiameters(indexMajor.Increment) = 0.75
        g_dblThreadCount(indexThread.Increment) = 20

    '3/4-24 UNS
        g_szDesignations(indexDesignation.Increment) = "3/4-24 UNS"
        g_dblMajorDiameters(indexMajor.Increment) = 0.75
        g_dblThreadCount(indexThread.Increment) = 24
    '3/4-27 UNS
        g_szDesignations(indexDesignation.Increment) = "3/4-27 UNS"
        g_dblMajorDiameters(indexMajor.Increment) = 0.75
        g_dblThreadCount(indexThread.Increment) = 27
    '3/4-28 UN
        g_szDesignations(indexDesignation.Increment) = "3/4-28 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 0.75
        g_dblThreadCount(indexThread.Increment) = 28

    '3/4-32 UN
        g_szDesignations(indexDesignation.Increment) = "3/4-32 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 0.75
        g_dblThreadCount(indexThread.Increment) = 32

    '13/16-12 UN
        g_szDesignations(indexDesignation.Increment) = "13/16-12 UN"
        ' 13/16 = 0.8125 inch.
        g_dblMajorDiameters(indexMajor.Increment) = 0.8125
        g_dblThreadCount(indexThread.Increment) = 12

    '13/16-16 UN
        g_szDesignations(indexDesignation.Increment) = "13/16-16 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 0.8125
        g_dblThreadCount(indexThread.Increment) = 16

    '13/16-20 UNEF
        g_szDesignations(indexDesignation.Increment) = "13/16-20 UNEF"
        g_dblMajorDiameters(indexMajor.Increment) = 0.8125
        g_dblThreadCount(indexThread.Increment) = 20

    '13/16-28 UN
        g_szDesignations(indexDesignation.Increment) = "13/16-28 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 0.8125
        g_dblThreadCount(indexThread.Increment) = 28

    '13/16-32 UN
        g_szDesignations(indexDesignation.Increment) = "13/16-32 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 0.8125
        g_dblThreadCount(indexThread.Increment) = 32

    '7/8-9 UNC
        g_szDesignations(indexDesignation.Increment) = "7/8-9 UNC"
        ' 7/8 = 0.875 inch; its coarse row has 9 threads per inch.
        g_dblMajorDiameters(indexMajor.Increment) = 0.875
        g_dblThreadCount(indexThread.Increment) = 9

    '7/8-10 UNS
        g_szDesignations(indexDesignation.Increment) = "7/8-10 UNS"
        g_dblMajorDiameters(indexMajor.Increment) = 0.875
        g_dblThreadCount(indexThread.Increment) = 10

    '7/8-12 UN
        g_szDesignations(indexDesignation.Increment) = "7/8-12 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 0.875
        g_dblThreadCount(indexThread.Increment) = 12

    '7/8-14 UNF
        g_szDesignations(indexDesignation.Increment) = "7/8-14 UNF"
        g_dblMajorDiameters(indexMajor.Increment) = 0.875
        g_dblThreadCount(indexThread.Increment) = 14

    '7/8-16 UN
        g_szDesignations(indexDesignation.Increment) = "7/8-16 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 0.875
        g_dblThreadCount(indexThread.Increment) = 16

    '7/8-18 UNS
        g_szDesignations(indexDesignation.Increment) = "7/8-18 UNS"
        g_dblMajorDiameters(indexMajor.Increment) = 0.875
        g_dblThreadCount(indexThread.Increment) = 18

    '7/8-20 UNEF
        g_szDesignations(indexDesignation.Increment) = "7/8-20 UNEF"
        g_dblMajorDiameters(indexMajor.Increment) = 0.875
        g_dblThreadCount(indexThread.Increment) = 20

    '7/8-24 UNS
        g_szDesignations(indexDesignation.Increment) = "7/8-24 UNS"
        g_dblMajorDiameters(indexMajor.Increment) = 0.875
        g_dblThreadCount(indexThread.Increment) = 24

    '7/8-27 UNS
        g_szDesignations(indexDesignation.Increment) = "7/8-27 UNS"
        g_dblMajorDiameters(indexMajor.Increment) = 0.875
        g_dblThreadCount(indexThread.Increment) = 27

    '7/8-28 UN
        g_szDesignations(indexDesignation.Increment) = "7/8-28 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 0.875
        g_dblThreadCount(indexThread.Increment) = 28
    '7/8-32 UN
        g_szDesignations(indexDesignation.Increment) = "7/8-32 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 0.875
        g_dblThreadCount(indexThread.Increment) = 32

    '15/16-12 UN
        g_szDesignations(indexDesignation.Increment) = "15/16-12 UN"
        ' 15/16 = 0.9375 inch.
        g_dblMajorDiameters(indexMajor.Increment) = 0.9375
        g_dblThreadCount(indexThread.Increment) = 12

    '15/16-16 UN
        g_szDesignations(indexDesignation.Increment) = "15/16-16 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 0.9375
        g_dblThreadCount(indexThread.Increment) = 16

    '15/16-20 UNEF
        g_szDesignations(indexDesignation.Increment) = "15/16-20 UNEF"
        g_dblMajorDiameters(indexMajor.Increment) = 0.9375
        g_dblThreadCount(indexThread.Increment) = 20

    '15/16-28 UN
        g_szDesignations(indexDesignation.Increment) = "15/16-28 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 0.9375
        g_dblThreadCount(indexThread.Increment) = 28

    '15/16-32 UN
        g_szDesignations(indexDesignation.Increment) = "15/16-32 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 0.9375
        g_dblThreadCount(indexThread.Increment) = 32

    '1-8 UNC
        g_szDesignations(indexDesignation.Increment) = "1-8 UNC"
        ' The 1 inch size stores 1. It shares the leading "1" with the 0.073 inch "1-64 UNC" and
        ' "1-72 UNF" rows.
        g_dblMajorDiameters(indexMajor.Increment) = 1
        g_dblThreadCount(indexThread.Increment) = 8

    '1-10 UNS
        g_szDesignations(indexDesignation.Increment) = "1-10 UNS"
        g_dblMajorDiameters(indexMajor.Increment) = 1
        g_dblThreadCount(indexThread.Increment) = 10

    '1-12 UNF
        g_szDesignations(indexDesignation.Increment) = "1-12 UNF"
        g_dblMajorDiameters(indexMajor.Increment) = 1
        g_dblThreadCount(indexThread.Increment) = 12

    '1-14 UNS
        g_szDesignations(indexDesignation.Increment) = "1-14 UNS"
        g_dblMajorDiameters(indexMajor.Increment) = 1
        g_dblThreadCount(indexThread.Increment) = 14
    '1-16 UN
        g_szDesignations(indexDesignation.Increment) = "1-16 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 1
        g_dblThreadCount(indexThread.Increment) = 16
    '1-18 UNS
        g_szDesignations(indexDesignation.Increment) = "1-18 UNS"
        g_dblMajorDiameters(indexMajor.Increment) = 1
        g_dblThreadCount(indexThread.Increment) = 18
    '1-20 UNEF
        g_szDesignations(indexDesignation.Increment) = "1-20 UNEF"
        g_dblMajorDiameters(indexMajor.Increment) = 1
        g_dblThreadCount(indexThread.Increment) = 20
    '1-24 UNS
        g_szDesignations(indexDesignation.Increment) = "1-24 UNS"
        g_dblMajorDiameters(indexMajor.Increment) = 1
        g_dblThreadCount(indexThread.Increment) = 24
    '1-27 UNS
        g_szDesignations(indexDesignation.Increment) = "1-27 UNS"
        g_dblMajorDiameters(indexMajor.Increment) = 1
        g_dblThreadCount(indexThread.Increment) = 27
    '1-28 UN
        g_szDesignations(indexDesignation.Increment) = "1-28 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 1
        g_dblThreadCount(indexThread.Increment) = 28
    '1-32 UN
        g_szDesignations(indexDesignation.Increment) = "1-32 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 1
        g_dblThreadCount(indexThread.Increment) = 32
    '1 1/16-8 UN
        g_szDesignations(indexDesignation.Increment) = "1 1/16-8 UN"
        ' Mixed sizes add the whole inches to the fraction: 1 1/16 = 1 + 0.0625 = 1.0625 inch.
        g_dblMajorDiameters(indexMajor.Increment) = 1.0625
        g_dblThreadCount(indexThread.Increment) = 8
    '1 1/16-12 UN
        g_szDesignations(indexDesignation.Increment) = "1 1/16-12 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 1.0625
        g_dblThreadCount(indexThread.Increment) = 12
    '1 1/16-16 UN
        g_szDesignations(indexDesignation.Increment) = "1 1/16-16 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 1.0625
        g_dblThreadCount(indexThread.Increment) = 16
    '1 1/16-18 UNEF
        g_szDesignations(indexDesignation.Increment) = "1 1/16-18 UNEF"
        g_dblMajorDiameters(indexMajor.Increment) = 1.0625
        g_dblThreadCount(indexThread.Increment) = 18
    '1 1/16-20 UN
        g_szDesignations(indexDesignation.Increment) = "1 1/16-20 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 1.0625
        g_dblThreadCount(indexThread.Increment) = 20
    '1 1/16-28 UN
        g_szDesignations(indexDesignation.Increment) = "1 1/16-28 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 1.0625
        g_dblThreadCount(indexThread.Increment) = 28
    '1 1/8-7 UNC
        g_szDesignations(indexDesignation.Increment) = "1 1/8-7 UNC"
        ' 1 1/8 = 1.125 inch, with the coarse series at 7 threads per inch.
        g_dblMajorDiameters(indexMajor.Increment) = 1.125
        g_dblThreadCount(indexThread.Increment) = 7
    '1 1/8-8 UN
        g_szDesignations(indexDesignation.Increment) = "1 1/8-8 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 1.125
        g_dblThreadCount(indexThread.Increment) = 8
    '1 1/8-10 UNS
        g_szDesignations(indexDesignation.Increment) = "1 1/8-10 UNS"
        g_dblMajorDiameters(indexMajor.Increment) = 1.125
        g_dblThreadCount(indexThread.Increment) = 10
    '1 1/8-12 UNF
        g_szDesignations(indexDesignation.Increment) = "1 1/8-12 UNF"
        g_dblMajorDiameters(indexMajor.Increment) = 1.125
        g_dblThreadCount(indexThread.Increment) = 12
    '1 1/8-14 UNS
        g_szDesignations(indexDesignation.Increment) = "1 1/8-14 UNS"
        g_dblMajorDiameters(indexMajor.Increment) = 1.125
        g_dblThreadCount(indexThread.Increment) = 14
    '1 1/8-16 UN
        g_szDesignations(indexDesignation.Increment) = "1 1/8-16 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 1.125
        g_dblThreadCount(indexThread.Increment) = 16
    '1 1/8-18 UNEF
        g_szDesignations(indexDesignation.Increment) = "1 1/8-18 UNEF"
        g_dblMajorDiameters(indexMajor.Increment) = 1.125
        g_dblThreadCount(indexThread.Increment) = 18
    '1 1/8-20 UN
        g_szDesignations(indexDesignation.Increment) = "1 1/8-20 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 1.125
        g_dblThreadCount(indexThread.Increment) = 20
    '1 1/8-24 UNS
        g_szDesignations(indexDesignation.Increment) = "1 1/8-24 UNS"
        g_dblMajorDiameters(indexMajor.Increment) = 1.125
        g_dblThreadCount(indexThread.Increment) = 24
    '1 1/8-28 UN
        g_szDesignations(indexDesignation.Increment) = "1 1/8-28 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 1.125
        g_dblThreadCount(indexThread.Increment) = 28
    '1 3/16-8 UN
        g_szDesignations(indexDesignation.Increment) = "1 3/16-8 UN"
        ' 1 3/16 = 1 + 0.1875 = 1.1875 inch.
        g_dblMajorDiameters(indexMajor.Increment) = 1.1875
        g_dblThreadCount(indexThread.Increment) = 8
    '1 3/16-12 UN
        g_szDesignations(indexDesignation.Increment) = "1 3/16-12 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 1.1875
        g_dblThreadCount(indexThread.Increment) = 12
    '1 3/16-16 UN
        g_szDesignations(indexDesignation.Increment) = "1 3/16-16 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 1.1875
        g_dblThreadCount(indexThread.Increment) = 16
    '1 3/16-18 UNEF
        g_szDesignations(indexDesignation.Increment) = "1 3/16-18 UNEF"
        g_dblMajorDiameters(indexMajor.Increment) = 1.1875
        g_dblThreadCount(indexThread.Increment) = 18
    '1 3/16-20 UN
        g_szDesignations(indexDesignation.Increment) = "1 3/16-20 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 1.1875
        g_dblThreadCount(indexThread.Increment) = 20
    '1 3/16-28 UN
        g_szDesignations(indexDesignation.Increment) = "1 3/16-28 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 1.1875
        g_dblThreadCount(indexThread.Increment) = 28
    '1 1/4-7 UNC
        g_szDesignations(indexDesignation.Increment) = "1 1/4-7 UNC"
        g_dblMajorDiameters(indexMajor.Increment) = 1.25
        g_dblThreadCount(indexThread.Increment) = 7
    '1 1/4-8 UN
        g_szDesignations(indexDesignation.Increment) = "1 1/4-8 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 1.25
        g_dblThreadCount(indexThread.Increment) = 8
    '1 1/4-10 UNS
        g_szDesignations(indexDesignation.Increment) = "1 1/4-10 UNS"
        g_dblMajorDiameters(indexMajor.Increment) = 1.25
        g_dblThreadCount(indexThread.Increment) = 10
    '1 1/4-12 UNF
        g_szDesignations(indexDesignation.Increment) = "1 1/4-12 UNF"
        g_dblMajorDiameters(indexMajor.Increment) = 1.25
        g_dblThreadCount(indexThread.Increment) = 12
    '1 1/4-14 UNS
        g_szDesignations(indexDesignation.Increment) = "1 1/4-14 UNS"
        g_dblMajorDiameters(indexMajor.Increment) = 1.25
        g_dblThreadCount(indexThread.Increment) = 14
    '1 1/4-16 UN
        g_szDesignations(indexDesignation.Increment) = "1 1/4-16 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 1.25
        g_dblThreadCount(indexThread.Increment) = 16
    '1 1/4-18 UNEF
        g_szDesignations(indexDesignation.Increment) = "1 1/4-18 UNEF"
        g_dblMajorDiameters(indexMajor.Increment) = 1.25
        g_dblThreadCount(indexThread.Increment) = 18
    '1 1/4-20 UN
        g_szDesignations(indexDesignation.Increment) = "1 1/4-20 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 1.25
        g_dblThreadCount(indexThread.Increment) = 20
    '1 1/4-24 UNS
        g_szDesignations(indexDesignation.Increment) = "1 1/4-24 UNS"
        g_dblMajorDiameters(indexMajor.Increment) = 1.25
        g_dblThreadCount(indexThread.Increment) = 24
    '1 1/4-28 UN
        g_szDesignations(indexDesignation.Increment) = "1 1/4-28 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 1.25
        g_dblThreadCount(indexThread.Increment) = 28
    '1 5/16-8 UN
        g_szDesignations(indexDesignation.Increment) = "1 5/16-8 UN"
        ' 1 5/16 = 1 + 0.3125 = 1.3125 inch.
        g_dblMajorDiameters(indexMajor.Increment) = 1.3125
        g_dblThreadCount(indexThread.Increment) = 8
    '1 5/16-12 UN
        g_szDesignations(indexDesignation.Increment) = "1 5/16-12 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 1.3125
        g_dblThreadCount(indexThread.Increment) = 12
    '1 5/16-16 UN
        g_szDesignations(indexDesignation.Increment) = "1 5/16-16 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 1.3125
        g_dblThreadCount(indexThread.Increment) = 16
    '1 5/16-18 UNEF
        g_szDesignations(indexDesignation.Increment) = "1 5/16-18 UNEF"
        g_dblMajorDiameters(indexMajor.Increment) = 1.3125
        g_dblThreadCount(indexThread.Increment) = 18
    '1 5/16-20 UN
        g_szDesignations(indexDesignation.Increment) = "1 5/16-20 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 1.3125
        g_dblThreadCount(indexThread.Increment) = 20
    '1 5/16-28 UN
        g_szDesignations(indexDesignation.Increment) = "1 5/16-28 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 1.3125
        g_dblThreadCount(indexThread.Increment) = 28
    '1 3/8-6 UNC
        g_szDesignations(indexDesignation.Increment) = "1 3/8-6 UNC"
        ' 1 3/8 = 1.375 inch; its coarse row has 6 threads per inch.
        g_dblMajorDiameters(indexMajor.Increment) = 1.375
        g_dblThreadCount(indexThread.Increment) = 6
    '1 3/8-8 UN
        g_szDesignations(indexDesignation.Increment) = "1 3/8-8 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 1.375
        g_dblThreadCount(indexThread.Increment) = 8
    '1 3/8-10 UNS
        g_szDesignations(indexDesignation.Increment) = "1 3/8-10 UNS"
        g_dblMajorDiameters(indexMajor.Increment) = 1.375
        g_dblThreadCount(indexThread.Increment) = 10
    '1 3/8-12 UNF
        g_szDesignations(indexDesignation.Increment) = "1 3/8-12 UNF"
        g_dblMajorDiameters(indexMajor.Increment) = 1.375
        g_dblThreadCount(indexThread.Increment) = 12
    '1 3/8-14 UNS
        g_szDesignations(indexDesignation.Increment) = "1 3/8-14 UNS"
        g_dblMajorDiameters(indexMajor.Increment) = 1.375
        g_dblThreadCount(indexThread.Increment) = 14
    '1 3/8-16 UN
        g_szDesignations(indexDesignation.Increment) = "1 3/8-16 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 1.375
        g_dblThreadCount(indexThread.Increment) = 16
    '1 3/8-18 UNEF
        g_szDesignations(indexDesignation.Increment) = "1 3/8-18 UNEF"
        g_dblMajorDiameters(indexMajor.Increment) = 1.375
        g_dblThreadCount(indexThread.Increment) = 18
    '1 3/8-20 UN
        g_szDesignations(indexDesignation.Increment) = "1 3/8-20 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 1.375
        g_dblThreadCount(indexThread.Increment) = 20
    '1 3/8-24 UNS
        g_szDesignations(indexDesignation.Increment) = "1 3/8-24 UNS"
        g_dblMajorDiameters(indexMajor.Increment) = 1.375
        g_dblThreadCount(indexThread.Increment) = 24
    '1 3/8-28 UN
        g_szDesignations(indexDesignation.Increment) = "1 3/8-28 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 1.375
        g_dblThreadCount(indexThread.Increment) = 28
    '1 7/16-6 UN
        g_szDesignations(indexDesignation.Increment) = "1 7/16-6 UN"
        ' 1 7/16 = 1 + 0.4375 = 1.4375 inch.
        g_dblMajorDiameters(indexMajor.Increment) = 1.4375
        g_dblThreadCount(indexThread.Increment) = 6
    '1 7/16-8 UN
        g_szDesignations(indexDesignation.Increment) = "1 7/16-8 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 1.4375
        g_dblThreadCount(indexThread.Increment) = 8
    '1 7/16-12 UN
        g_szDesignations(indexDesignation.Increment) = "1 7/16-12 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 1.4375
        g_dblThreadCount(indexThread.Increment) = 12
    '1 7/16-16 UN
        g_szDesignations(indexDesignation.Increment) = "1 7/16-16 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 1.4375
        g_dblThreadCount(indexThread.Increment) = 16
    '1 7/16-18 UNEF
        g_szDesignations(indexDesignation.Increment) = "1 7/16-18 UNEF"
        g_dblMajorDiameters(indexMajor.Increment) = 1.4375
        g_dblThreadCount(indexThread.Increment) = 18
    '1 7/16-20 UN
        g_szDesignations(indexDesignation.Increment) = "1 7/16-20 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 1.4375
        g_dblThreadCount(indexThread.Increment) = 20
    '1 7/16-28 UN
        g_szDesignations(indexDesignation.Increment) = "1 7/16-28 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 1.4375
        g_dblThreadCount(indexThread.Increment) = 28
    '1 1/2-6 UNC
        g_szDesignations(indexDesignation.Increment) = "1 1/2-6 UNC"
        g_dblMajorDiameters(indexMajor.Increment) = 1.5
        g_dblThreadCount(indexThread.Increment) = 6
    '1 1/2-8 UN
        g_szDesignations(indexDesignation.Increment) = "1 1/2-8 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 1.5
        g_dblThreadCount(indexThread.Increment) = 8
    '1 1/2-10 UNS
        g_szDesignations(indexDesignation.Increment) = "1 1/2-10 UNS"
        g_dblMajorDiameters(indexMajor.Increment) = 1.5
        g_dblThreadCount(indexThread.Increment) = 10
    '1 1/2-12 UNF
        g_szDesignations(indexDesignation.Increment) = "1 1/2-12 UNF"
        g_dblMajorDiameters(indexMajor.Increment) = 1.5
        g_dblThreadCount(indexThread.Increment) = 12
    '1 1/2-14 UNS
        g_szDesignations(indexDesignation.Increment) = "1 1/2-14 UNS"
        g_dblMajorDiameters(indexMajor.Increment) = 1.5
        g_dblThreadCount(indexThread.Increment) = 14
    '1 1/2-16 UN
        g_szDesignations(indexDesignation.Increment) = "1 1/2-16 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 1.5
        g_dblThreadCount(indexThread.Increment) = 16
    '1 1/2-18 UNEF
        g_szDesignations(indexDesignation.Increment) = "1 1/2-18 UNEF"
        g_dblMajorDiameters(indexMajor.Increment) = 1.5
        g_dblThreadCount(indexThread.Increment) = 18
    '1 1/2-20 UN
        g_szDesignations(indexDesignation.Increment) = "1 1/2-20 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 1.5
        g_dblThreadCount(indexThread.Increment) = 20
    '1 1/2-24 UNS
        g_szDesignations(indexDesignation.Increment) = "1 1/2-24 UNS"
        g_dblMajorDiameters(indexMajor.Increment) = 1.5
        g_dblThreadCount(indexThread.Increment) = 24
    '1 1/2-28 UN
        g_szDesignations(indexDesignation.Increment) = "1 1/2-28 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 1.5
        g_dblThreadCount(indexThread.Increment) = 28
    '1 9/16-6 UN
        g_szDesignations(indexDesignation.Increment) = "1 9/16-6 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 1.5625
        g_dblThreadCount(indexThread.Increment) = 6
    '1 9/16-8 UN
        g_szDesignations(indexDesignation.Increment) = "1 9/16-8 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 1.5625
        g_dblThreadCount(indexThread.Increment) = 8
    '1 9/16-12 UN
        g_szDesignations(indexDesignation.Increment) = "1 9/16-12 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 1.5625
        g_dblThreadCount(indexThread.Increment) = 12
    '1 9/16-16 UN
        g_szDesignations(indexDesignation.Increment) = "1 9/16-16 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 1.5625
        g_dblThreadCount(indexThread.Increment) = 16
    '1 9/16-18 UNEF
        g_szDesignations(indexDesignation.Increment) = "1 9/16-18 UNEF"
        g_dblMajorDiameters(indexMajor.Increment) = 1.5625
        g_dblThreadCount(indexThread.Increment) = 18
    '1 9/16-20 UN
        g_szDesignations(indexDesignation.Increment) = "1 9/16-20 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 1.5625
        g_dblThreadCount(indexThread.Increment) = 20
    '1 5/8-6 UN
        g_szDesignations(indexDesignation.Increment) = "1 5/8-6 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 1.625
        g_dblThreadCount(indexThread.Increment) = 6
    '1 5/8-8 UN
        g_szDesignations(indexDesignation.Increment) = "1 5/8-8 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 1.625
        g_dblThreadCount(indexThread.Increment) = 8
    '1 5/8-10 UNS
        g_szDesignations(indexDesignation.Increment) = "1 5/8-10 UNS"
        g_dblMajorDiameters(indexMajor.Increment) = 1.625
        g_dblThreadCount(indexThread.Increment) = 10
    '1 5/8-12 UN
        g_szDesignations(indexDesignation.Increment) = "1 5/8-12 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 1.625
        g_dblThreadCount(indexThread.Increment) = 12
    '1 5/8-14 UNS
        g_szDesignations(indexDesignation.Increment) = "1 5/8-14 UNS"
        g_dblMajorDiameters(indexMajor.Increment) = 1.625
        g_dblThreadCount(indexThread.Increment) = 14
    '1 5/8-16 UN
        g_szDesignations(indexDesignation.Increment) = "1 5/8-16 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 1.625
        g_dblThreadCount(indexThread.Increment) = 16
    '1 5/8-18 UNEF
        g_szDesignations(indexDesignation.Increment) = "1 5/8-18 UNEF"
        g_dblMajorDiameters(indexMajor.Increment) = 1.625
        g_dblThreadCount(indexThread.Increment) = 18

    '1 5/8-20 UN
        g_szDesignations(indexDesignation.Increment) = "1 5/8-20 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 1.625
        g_dblThreadCount(indexThread.Increment) = 20
    '1 5/8-24 UNS
        g_szDesignations(indexDesignation.Increment) = "1 5/8-24 UNS"
        g_dblMajorDiameters(indexMajor.Increment) = 1.625
        g_dblThreadCount(indexThread.Increment) = 24
    '1 11/16-6 UN
        g_szDesignations(indexDesignation.Increment) = "1 11/16-6 UN"
        ' 1 11/16 = 1 + 0.6875 = 1.6875 inch.
        g_dblMajorDiameters(indexMajor.Increment) = 1.6875
        g_dblThreadCount(indexThread.Increment) = 6
    '1 11/16-8 UN
        g_szDesignations(indexDesignation.Increment) = "1 11/16-8 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 1.6875
        g_dblThreadCount(indexThread.Increment) = 8
    '1 11/16-12 UN
        g_szDesignations(indexDesignation.Increment) = "1 11/16-12 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 1.6875
        g_dblThreadCount(indexThread.Increment) = 12
    '1 11/16-16 UN
        g_szDesignations(indexDesignation.Increment) = "1 11/16-16 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 1.6875
        g_dblThreadCount(indexThread.Increment) = 16
    '1 11/16-18 UNEF
        g_szDesignations(indexDesignation.Increment) = "1 11/16-18 UNEF"
        g_dblMajorDiameters(indexMajor.Increment) = 1.6875
        g_dblThreadCount(indexThread.Increment) = 18
    '1 11/16-20 UN
        g_szDesignations(indexDesignation.Increment) = "1 11/16-20 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 1.6875
        g_dblThreadCount(indexThread.Increment) = 20
    '1 3/4-5 UNC
        g_szDesignations(indexDesignation.Increment) = "1 3/4-5 UNC"
        ' 1 3/4 = 1.75 inch; its coarse row has 5 threads per inch.
        g_dblMajorDiameters(indexMajor.Increment) = 1.75
        g_dblThreadCount(indexThread.Increment) = 5
    '1 3/4-6 UN
        g_szDesignations(indexDesignation.Increment) = "1 3/4-6 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 1.75
        g_dblThreadCount(indexThread.Increment) = 6
    '1 3/4-8 UN
        g_szDesignations(indexDesignation.Increment) = "1 3/4-8 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 1.75
        g_dblThreadCount(indexThread.Increment) = 8
    '1 3/4-10 UNS
        g_szDesignations(indexDesignation.Increment) = "1 3/4-10 UNS"
        g_dblMajorDiameters(indexMajor.Increment) = 1.75
        g_dblThreadCount(indexThread.Increment) = 10
    '1 3/4-12 UN
        g_szDesignations(indexDesignation.Increment) = "1 3/4-12 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 1.75
        g_dblThreadCount(indexThread.Increment) = 12
    '1 3/4-14 UNS
        g_szDesignations(indexDesignation.Increment) = "1 3/4-14 UNS"
        g_dblMajorDiameters(indexMajor.Increment) = 1.75
        g_dblThreadCount(indexThread.Increment) = 14
    '1 3/4-16 UN
        g_szDesignations(indexDesignation.Increment) = "1 3/4-16 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 1.75
        g_dblThreadCount(indexThread.Increment) = 16
    '1 3/4-18 UNS
        g_szDesignations(indexDesignation.Increment) = "1 3/4-18 UNS"
        g_dblMajorDiameters(indexMajor.Increment) = 1.75
        g_dblThreadCount(indexThread.Increment) = 18

    '1 3/4-20 UN
        g_szDesignations(indexDesignation.Increment) = "1 3/4-20 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 1.75
        g_dblThreadCount(indexThread.Increment) = 20
    '1 13/16-6 UN
        g_szDesignations(indexDesignation.Increment) = "1 13/16-6 UN"
        ' 1 13/16 = 1 + 0.8125 = 1.8125 inch.
        g_dblMajorDiameters(indexMajor.Increment) = 1.8125
        g_dblThreadCount(indexThread.Increment) = 6
    '1 13/16-8 UN
        g_szDesignations(indexDesignation.Increment) = "1 13/16-8 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 1.8125
        g_dblThreadCount(indexThread.Increment) = 8
    '1 13/16-12 UN
        g_szDesignations(indexDesignation.Increment) = "1 13/16-12 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 1.8125
        g_dblThreadCount(indexThread.Increment) = 12
    '1 13/16-16 UN
        g_szDesignations(indexDesignation.Increment) = "1 13/16-16 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 1.8125
        g_dblThreadCount(indexThread.Increment) = 16
    '1 13/16-20 UN
        g_szDesignations(indexDesignation.Increment) = "1 13/16-20 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 1.8125
        g_dblThreadCount(indexThread.Increment) = 20
    '1 7/8-6 UN
        g_szDesignations(indexDesignation.Increment) = "1 7/8-6 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 1.875
        g_dblThreadCount(indexThread.Increment) = 6
    '1 7/8-8 UN
        g_szDesignations(indexDesignation.Increment) = "1 7/8-8 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 1.875
        g_dblThreadCount(indexThread.Increment) = 8
    '1 7/8-10 UNS
        g_szDesignations(indexDesignation.Increment) = "1 7/8-10 UNS"
        g_dblMajorDiameters(indexMajor.Increment) = 1.875
        g_dblThreadCount(indexThread.Increment) = 10
    '1 7/8-12 UN
        g_szDesignations(indexDesignation.Increment) = "1 7/8-12 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 1.875
        g_dblThreadCount(indexThread.Increment) = 12
    '1 7/8-14 UNS
        g_szDesignations(indexDesignation.Increment) = "1 7/8-14 UNS"
        g_dblMajorDiameters(indexMajor.Increment) = 1.875
        g_dblThreadCount(indexThread.Increment) = 14
    '1 7/8-16 UN
        g_szDesignations(indexDesignation.Increment) = "1 7/8-16 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 1.875
        g_dblThreadCount(indexThread.Increment) = 16
    '1 7/8-18 UNS
        g_szDesignations(indexDesignation.Increment) = "1 7/8-18 UNS"
        g_dblMajorDiameters(indexMajor.Increment) = 1.875
        g_dblThreadCount(indexThread.Increment) = 18
    '1 7/8-20 UN
        g_szDesignations(indexDesignation.Increment) = "1 7/8-20 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 1.875
        g_dblThreadCount(indexThread.Increment) = 20
    '1 15/16-6 UN
        g_szDesignations(indexDesignation.Increment) = "1 15/16-6 UN"
        ' 1 15/16 = 1 + 0.9375 = 1.9375 inch.
        g_dblMajorDiameters(indexMajor.Increment) = 1.9375
        g_dblThreadCount(indexThread.Increment) = 6
    '1 15/16-8 UN
        g_szDesignations(indexDesignation.Increment) = "1 15/16-8 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 1.9375
        g_dblThreadCount(indexThread.Increment) = 8
    '1 15/16-12 UN
        g_szDesignations(indexDesignation.Increment) = "1 15/16-12 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 1.9375
        g_dblThreadCount(indexThread.Increment) = 12
    '1 15/16-16 UN
        g_szDesignations(indexDesignation.Increment) = "1 15/16-16 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 1.9375
        g_dblThreadCount(indexThread.Increment) = 16
    '1 15/16-20 UN
        g_szDesignations(indexDesignation.Increment) = "1 15/16-20 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 1.9375
        g_dblThreadCount(indexThread.Increment) = 20
    '2-6 UN
        g_szDesignations(indexDesignation.Increment) = "2-6 UN"
        ' "2-6 UN" is a 2 inch size, unrelated to the 0.086 inch "2-56 UNC" number-size row.
        g_dblMajorDiameters(indexMajor.Increment) = 2
        g_dblThreadCount(indexThread.Increment) = 6
    '2-8 UN
        g_szDesignations(indexDesignation.Increment) = "2-8 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 2
        g_dblThreadCount(indexThread.Increment) = 8
    '2-10 UNS
        g_szDesignations(indexDesignation.Increment) = "2-10 UNS"
        g_dblMajorDiameters(indexMajor.Increment) = 2
        g_dblThreadCount(indexThread.Increment) = 10
    '2-12 UN
        g_szDesignations(indexDesignation.Increment) = "2-12 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 2
        g_dblThreadCount(indexThread.Increment) = 12
    '2-14 UNS
        g_szDesignations(indexDesignation.Increment) = "2-14 UNS"
        g_dblMajorDiameters(indexMajor.Increment) = 2
        g_dblThreadCount(indexThread.Increment) = 14
    '2-16 UN
        g_szDesignations(indexDesignation.Increment) = "2-16 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 2
        g_dblThreadCount(indexThread.Increment) = 16
    '2-18 UNS
        g_szDesignations(indexDesignation.Increment) = "2-18 UNS"
        g_dblMajorDiameters(indexMajor.Increment) = 2
        g_dblThreadCount(indexThread.Increment) = 18
    '2-20 UN
        g_szDesignations(indexDesignation.Increment) = "2-20 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 2
        g_dblThreadCount(indexThread.Increment) = 20
    '2 1/16-16 UNS
        g_szDesignations(indexDesignation.Increment) = "2 1/16-16 UNS"
        ' 2 1/16 = 2.0625 inch and has a single row. The sizes 2 3/16, 2 5/16 and 2 7/16 also
        ' appear only once.
        g_dblMajorDiameters(indexMajor.Increment) = 2.0625
        g_dblThreadCount(indexThread.Increment) = 16
    '2 1/8-6 UN
        g_szDesignations(indexDesignation.Increment) = "2 1/8-6 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 2.125
        g_dblThreadCount(indexThread.Increment) = 6
    '2 1/8-8 UN
        g_szDesignations(indexDesignation.Increment) = "2 1/8-8 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 2.125
        g_dblThreadCount(indexThread.Increment) = 8
    '2 1/8-12 UN
        g_szDesignations(indexDesignation.Increment) = "2 1/8-12 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 2.125
        g_dblThreadCount(indexThread.Increment) = 12
    '2 1/8-16 UN
        g_szDesignations(indexDesignation.Increment) = "2 1/8-16 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 2.125
        g_dblThreadCount(indexThread.Increment) = 16
    '2 1/8-20 UN
        g_szDesignations(indexDesignation.Increment) = "2 1/8-20 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 2.125
        g_dblThreadCount(indexThread.Increment) = 20
    '2 3/16-16 UNS
        g_szDesignations(indexDesignation.Increment) = "2 3/16-16 UNS"
        g_dblMajorDiameters(indexMajor.Increment) = 2.1875
        g_dblThreadCount(indexThread.Increment) = 16
    '2 1/4-6 UN
        g_szDesignations(indexDesignation.Increment) = "2 1/4-6 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 2.25
        g_dblThreadCount(indexThread.Increment) = 6
    '2 1/4-8 UN
        g_szDesignations(indexDesignation.Increment) = "2 1/4-8 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 2.25
        g_dblThreadCount(indexThread.Increment) = 8
    '2 1/4-10 UNS
        g_szDesignations(indexDesignation.Increment) = "2 1/4-10 UNS"
        g_dblMajorDiameters(indexMajor.Increment) = 2.25
        g_dblThreadCount(indexThread.Increment) = 10
    '2 1/4-12 UN
        g_szDesignations(indexDesignation.Increment) = "2 1/4-12 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 2.25
        g_dblThreadCount(indexThread.Increment) = 12
    '2 1/4-14 UNS
        g_szDesignations(indexDesignation.Increment) = "2 1/4-14 UNS"
        g_dblMajorDiameters(indexMajor.Increment) = 2.25
        g_dblThreadCount(indexThread.Increment) = 14
    '2 1/4-16 UN
        g_szDesignations(indexDesignation.Increment) = "2 1/4-16 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 2.25
        g_dblThreadCount(indexThread.Increment) = 16
    '2 1/4-18 UNS
        g_szDesignations(indexDesignation.Increment) = "2 1/4-18 UNS"
        g_dblMajorDiameters(indexMajor.Increment) = 2.25
        g_dblThreadCount(indexThread.Increment) = 18
    '2 1/4-20 UN
        g_szDesignations(indexDesignation.Increment) = "2 1/4-20 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 2.25
        g_dblThreadCount(indexThread.Increment) = 20
    '2 5/16-16 UNS
        g_szDesignations(indexDesignation.Increment) = "2 5/16-16 UNS"
        g_dblMajorDiameters(indexMajor.Increment) = 2.3125
        g_dblThreadCount(indexThread.Increment) = 16
    '2 3/8-6 UN
        g_szDesignations(indexDesignation.Increment) = "2 3/8-6 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 2.375
        g_dblThreadCount(indexThread.Increment) = 6
    '2 3/8-8 UN
        g_szDesignations(indexDesignation.Increment) = "2 3/8-8 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 2.375
        g_dblThreadCount(indexThread.Increment) = 8
    '2 3/8-12 UN
        g_szDesignations(indexDesignation.Increment) = "2 3/8-12 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 2.375
        g_dblThreadCount(indexThread.Increment) = 12
    '2 3/8-16 UN
        g_szDesignations(indexDesignation.Increment) = "2 3/8-16 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 2.375
        g_dblThreadCount(indexThread.Increment) = 16
    '2 3/8-20 UN
        g_szDesignations(indexDesignation.Increment) = "2 3/8-20 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 2.375
        g_dblThreadCount(indexThread.Increment) = 20
    '2 7/16-16 UN
        g_szDesignations(indexDesignation.Increment) = "2 7/16-16 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 2.4375
        g_dblThreadCount(indexThread.Increment) = 16
    '2 1/2-4 UNC
        g_szDesignations(indexDesignation.Increment) = "2 1/2-4 UNC"
        ' 2 1/2 = 2.5 inch. Its coarse row has 4 threads per inch, as do 2 3/4, 3, 3 1/4, 3 1/2, 3
        ' 3/4 and 4.
        g_dblMajorDiameters(indexMajor.Increment) = 2.5
        g_dblThreadCount(indexThread.Increment) = 4
    '2 1/2-6 UN
        g_szDesignations(indexDesignation.Increment) = "2 1/2-6 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 2.5
        g_dblThreadCount(indexThread.Increment) = 6
    '2 1/2-8 UN
        g_szDesignations(indexDesignation.Increment) = "2 1/2-8 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 2.5
        g_dblThreadCount(indexThread.Increment) = 8
    '2 1/2-10 UNC
        g_szDesignations(indexDesignation.Increment) = "2 1/2-10 UNC"
        g_dblMajorDiameters(indexMajor.Increment) = 2.5
        g_dblThreadCount(indexThread.Increment) = 10
    '2 1/2-12 UN
        g_szDesignations(indexDesignation.Increment) = "2 1/2-12 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 2.5
        g_dblThreadCount(indexThread.Increment) = 12
    '2 1/2-14 UNS
        g_szDesignations(indexDesignation.Increment) = "2 1/2-14 UNS"
        g_dblMajorDiameters(indexMajor.Increment) = 2.5
        g_dblThreadCount(indexThread.Increment) = 14
    '2 1/2-16 UN
        g_szDesignations(indexDesignation.Increment) = "2 1/2-16 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 2.5
        g_dblThreadCount(indexThread.Increment) = 16
    '2 1/2-18 UNS
        g_szDesignations(indexDesignation.Increment) = "2 1/2-18 UNS"
        g_dblMajorDiameters(indexMajor.Increment) = 2.5
        g_dblThreadCount(indexThread.Increment) = 18
    '2 1/2-20 UN
        g_szDesignations(indexDesignation.Increment) = "2 1/2-20 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 2.5
        g_dblThreadCount(indexThread.Increment) = 20

    '2 5/8-6 UN
        g_szDesignations(indexDesignation.Increment) = "2 5/8-6 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 2.625
        g_dblThreadCount(indexThread.Increment) = 6

    '2 5/8-8 UN
        g_szDesignations(indexDesignation.Increment) = "2 5/8-8 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 2.625
        g_dblThreadCount(indexThread.Increment) = 8
    '2 5/8-12 UN
        g_szDesignations(indexDesignation.Increment) = "2 5/8-12 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 2.625
        g_dblThreadCount(indexThread.Increment) = 12
    '2 5/8-16 UN
        g_szDesignations(indexDesignation.Increment) = "2 5/8-16 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 2.625
        g_dblThreadCount(indexThread.Increment) = 16
    '2 5/8-20 UN
        g_szDesignations(indexDesignation.Increment) = "2 5/8-20 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 2.625
        g_dblThreadCount(indexThread.Increment) = 20
    '2 3/4-4 UNC
        g_szDesignations(indexDesignation.Increment) = "2 3/4-4 UNC"
        g_dblMajorDiameters(indexMajor.Increment) = 2.75
        g_dblThreadCount(indexThread.Increment) = 4
    '2 3/4-6 UN
        g_szDesignations(indexDesignation.Increment) = "2 3/4-6 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 2.75
        g_dblThreadCount(indexThread.Increment) = 6
    '2 3/4-8 UN
        g_szDesignations(indexDesignation.Increment) = "2 3/4-8 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 2.75
        g_dblThreadCount(indexThread.Increment) = 8
    '2 3/4-10 UNS
        g_szDesignations(indexDesignation.Increment) = "2 3/4-10 UNS"
        g_dblMajorDiameters(indexMajor.Increment) = 2.75
        g_dblThreadCount(indexThread.Increment) = 10
    '2 3/4-12 UN
        g_szDesignations(indexDesignation.Increment) = "2 3/4-12 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 2.75
        g_dblThreadCount(indexThread.Increment) = 12
    '2 3/4-14 UNS
        g_szDesignations(indexDesignation.Increment) = "2 3/4-14 UNS"
        g_dblMajorDiameters(indexMajor.Increment) = 2.75
        g_dblThreadCount(indexThread.Increment) = 14
    '2 3/4-16 UN
        g_szDesignations(indexDesignation.Increment) = "2 3/4-16 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 2.75
        g_dblThreadCount(indexThread.Increment) = 16
    '2 3/4-18 UNS
        g_szDesignations(indexDesignation.Increment) = "2 3/4-18 UNS"
        g_dblMajorDiameters(indexMajor.Increment) = 2.75
        g_dblThreadCount(indexThread.Increment) = 18
    '2 3/4-20 UN
        g_szDesignations(indexDesignation.Increment) = "2 3/4-20 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 2.75
        g_dblThreadCount(indexThread.Increment) = 20

    '2 7/8-6 UN
        g_szDesignations(indexDesignation.Increment) = "2 7/8-6 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 2.875
        g_dblThreadCount(indexThread.Increment) = 6

    '2 7/8-8 UN
        g_szDesignations(indexDesignation.Increment) = "2 7/8-8 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 2.875
        g_dblThreadCount(indexThread.Increment) = 8
    '2 7/8-12 UN
        g_szDesignations(indexDesignation.Increment) = "2 7/8-12 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 2.875
        g_dblThreadCount(indexThread.Increment) = 12
    '2 7/8-16 UN
        g_szDesignations(indexDesignation.Increment) = "2 7/8-16 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 2.875
        g_dblThreadCount(indexThread.Increment) = 16
    '2 7/8-20 UN
        g_szDesignations(indexDesignation.Increment) = "2 7/8-20 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 2.875
        g_dblThreadCount(indexThread.Increment) = 20
    '3-4 UNC
        g_szDesignations(indexDesignation.Increment) = "3-4 UNC"
        ' "3-4 UNC" is 3 inches, while the earlier "3-48 UNC" is number size 3 at 0.099 inch.
        g_dblMajorDiameters(indexMajor.Increment) = 3
        g_dblThreadCount(indexThread.Increment) = 4
    '3-6 UN
        g_szDesignations(indexDesignation.Increment) = "3-6 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 3
        g_dblThreadCount(indexThread.Increment) = 6
    '3-8 UN
        g_szDesignations(indexDesignation.Increment) = "3-8 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 3
        g_dblThreadCount(indexThread.Increment) = 8
    '3-10 UNS
        g_szDesignations(indexDesignation.Increment) = "3-10 UNS"
        g_dblMajorDiameters(indexMajor.Increment) = 3
        g_dblThreadCount(indexThread.Increment) = 10
    '3-12 UN
        g_szDesignations(indexDesignation.Increment) = "3-12 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 3
        g_dblThreadCount(indexThread.Increment) = 12
    '3-14 UNS
        g_szDesignations(indexDesignation.Increment) = "3-14 UNS"
        g_dblMajorDiameters(indexMajor.Increment) = 3
        g_dblThreadCount(indexThread.Increment) = 14
    '3-16 UN
        g_szDesignations(indexDesignation.Increment) = "3-16 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 3
        g_dblThreadCount(indexThread.Increment) = 16
    '3-18 UNS
        g_szDesignations(indexDesignation.Increment) = "3-18 UNS"
        g_dblMajorDiameters(indexMajor.Increment) = 3
        g_dblThreadCount(indexThread.Increment) = 18

    '3 1/8-6 UN
        g_szDesignations(indexDesignation.Increment) = "3 1/8-6 UN"
        ' 3 1/8 = 3.125 inch.
        g_dblMajorDiameters(indexMajor.Increment) = 3.125
        g_dblThreadCount(indexThread.Increment) = 6

    '3 1/8-8 UN
        g_szDesignations(indexDesignation.Increment) = "3 1/8-8 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 3.125
        g_dblThreadCount(indexThread.Increment) = 8
    '3 1/8-12 UN
        g_szDesignations(indexDesignation.Increment) = "3 1/8-12 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 3.125
        g_dblThreadCount(indexThread.Increment) = 12
    '3 1/8-16 UN
        g_szDesignations(indexDesignation.Increment) = "3 1/8-16 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 3.125
        g_dblThreadCount(indexThread.Increment) = 16
    '3 1/4-4 UNC
        g_szDesignations(indexDesignation.Increment) = "3 1/4-4 UNC"
        g_dblMajorDiameters(indexMajor.Increment) = 3.25
        g_dblThreadCount(indexThread.Increment) = 4
    '3 1/4-6 UN
        g_szDesignations(indexDesignation.Increment) = "3 1/4-6 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 3.25
        g_dblThreadCount(indexThread.Increment) = 6
    '3 1/4-8 UN
        g_szDesignations(indexDesignation.Increment) = "3 1/4-8 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 3.25
        g_dblThreadCount(indexThread.Increment) = 8
    '3 1/4-10 UNS
        g_szDesignations(indexDesignation.Increment) = "3 1/4-10 UNS"
        g_dblMajorDiameters(indexMajor.Increment) = 3.25
        g_dblThreadCount(indexThread.Increment) = 10
    '3 1/4-12 UN
        g_szDesignations(indexDesignation.Increment) = "3 1/4-12 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 3.25
        g_dblThreadCount(indexThread.Increment) = 12
    '3 1/4-14 UNS
        g_szDesignations(indexDesignation.Increment) = "3 1/4-14 UNS"
        g_dblMajorDiameters(indexMajor.Increment) = 3.25
        g_dblThreadCount(indexThread.Increment) = 14
    '3 1/4-16 UN
        g_szDesignations(indexDesignation.Increment) = "3 1/4-16 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 3.25
        g_dblThreadCount(indexThread.Increment) = 16
    '3 1/4-18 UNS
        g_szDesignations(indexDesignation.Increment) = "3 1/4-18 UNS"
        g_dblMajorDiameters(indexMajor.Increment) = 3.25
        g_dblThreadCount(indexThread.Increment) = 18
    '3 3/8-6 UN
        g_szDesignations(indexDesignation.Increment) = "3 3/8-6 UN"
        ' 3 3/8 = 3.375 inch.
        g_dblMajorDiameters(indexMajor.Increment) = 3.375
        g_dblThreadCount(indexThread.Increment) = 6
    '3 3/8-8 UN
        g_szDesignations(indexDesignation.Increment) = "3 3/8-8 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 3.375
        g_dblThreadCount(indexThread.Increment) = 8
    '3 3/8-12 UN
        g_szDesignations(indexDesignation.Increment) = "3 3/8-12 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 3.375
        g_dblThreadCount(indexThread.Increment) = 12
    '3 3/8-16 UN
        g_szDesignations(indexDesignation.Increment) = "3 3/8-16 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 3.375
        g_dblThreadCount(indexThread.Increment) = 16
    '3 1/2-4 UNC
        g_szDesignations(indexDesignation.Increment) = "3 1/2-4 UNC"
        g_dblMajorDiameters(indexMajor.Increment) = 3.5
        g_dblThreadCount(indexThread.Increment) = 4
    '3 1/2-6 UN
        g_szDesignations(indexDesignation.Increment) = "3 1/2-6 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 3.5
        g_dblThreadCount(indexThread.Increment) = 6
    '3 1/2-8 UN
        g_szDesignations(indexDesignation.Increment) = "3 1/2-8 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 3.5
        g_dblThreadCount(indexThread.Increment) = 8
    '3 1/2-10 UNS
        g_szDesignations(indexDesignation.Increment) = "3 1/2-10 UNS"
        g_dblMajorDiameters(indexMajor.Increment) = 3.5
        g_dblThreadCount(indexThread.Increment) = 10
    '3 1/2-12 UN
        g_szDesignations(indexDesignation.Increment) = "3 1/2-12 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 3.5
        g_dblThreadCount(indexThread.Increment) = 12
    '3 1/2-14 UNS
        g_szDesignations(indexDesignation.Increment) = "3 1/2-14 UNS"
        g_dblMajorDiameters(indexMajor.Increment) = 3.5
        g_dblThreadCount(indexThread.Increment) = 14
    '3 1/2-16 UN
        g_szDesignations(indexDesignation.Increment) = "3 1/2-16 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 3.5
        g_dblThreadCount(indexThread.Increment) = 16
    '3 1/2-18 UNS
        g_szDesignations(indexDesignation.Increment) = "3 1/2-18 UNS"
        g_dblMajorDiameters(indexMajor.Increment) = 3.5
        g_dblThreadCount(indexThread.Increment) = 18
    '3 5/8-6 UN
        g_szDesignations(indexDesignation.Increment) = "3 5/8-6 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 3.625
        g_dblThreadCount(indexThread.Increment) = 6
    '3 5/8-8 UN
        g_szDesignations(indexDesignation.Increment) = "3 5/8-8 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 3.625
        g_dblThreadCount(indexThread.Increment) = 8
    '3 5/8-12 UN
        g_szDesignations(indexDesignation.Increment) = "3 5/8-12 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 3.625
        g_dblThreadCount(indexThread.Increment) = 12
    '3 5/8-16 UN
        g_szDesignations(indexDesignation.Increment) = "3 5/8-16 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 3.625
        g_dblThreadCount(indexThread.Increment) = 16
    '3 3/4-4 UNC
        g_szDesignations(indexDesignation.Increment) = "3 3/4-4 UNC"
        g_dblMajorDiameters(indexMajor.Increment) = 3.75
        g_dblThreadCount(indexThread.Increment) = 4
    '3 3/4-6 UN
        g_szDesignations(indexDesignation.Increment) = "3 3/4-6 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 3.75
        g_dblThreadCount(indexThread.Increment) = 6
    '3 3/4-8 UN
        g_szDesignations(indexDesignation.Increment) = "3 3/4-8 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 3.75
        g_dblThreadCount(indexThread.Increment) = 8
    '3 3/4-10 UNS
        g_szDesignations(indexDesignation.Increment) = "3 3/4-10 UNS"
        g_dblMajorDiameters(indexMajor.Increment) = 3.75
        g_dblThreadCount(indexThread.Increment) = 10
    '3 3/4-12 UN
        g_szDesignations(indexDesignation.Increment) = "3 3/4-12 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 3.75
        g_dblThreadCount(indexThread.Increment) = 12
    '3 3/4-14 UNS
        g_szDesignations(indexDesignation.Increment) = "3 3/4-14 UNS"
        g_dblMajorDiameters(indexMajor.Increment) = 3.75
        g_dblThreadCount(indexThread.Increment) = 14
    '3 3/4-16 UN
        g_szDesignations(indexDesignation.Increment) = "3 3/4-16 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 3.75
        g_dblThreadCount(indexThread.Increment) = 16
    '3 3/4-18 UNS
        g_szDesignations(indexDesignation.Increment) = "3 3/4-18 UNS"
        g_dblMajorDiameters(indexMajor.Increment) = 3.75
        g_dblThreadCount(indexThread.Increment) = 18
    '3 7/8-6 UN
        g_szDesignations(indexDesignation.Increment) = "3 7/8-6 UN"
        ' 3 7/8 = 3.875 inch.
        g_dblMajorDiameters(indexMajor.Increment) = 3.875
        g_dblThreadCount(indexThread.Increment) = 6
    '3 7/8-8 UN
        g_szDesignations(indexDesignation.Increment) = "3 7/8-8 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 3.875
        g_dblThreadCount(indexThread.Increment) = 8
    '3 7/8-12 UN
        g_szDesignations(indexDesignation.Increment) = "3 7/8-12 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 3.875
        g_dblThreadCount(indexThread.Increment) = 12
    '3 7/8-16 UN
        g_szDesignations(indexDesignation.Increment) = "3 7/8-16 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 3.875
        g_dblThreadCount(indexThread.Increment) = 16

    '4-4 UNC
        g_szDesignations(indexDesignation.Increment) = "4-4 UNC"
        ' "4-4 UNC" is 4 inches, while the earlier "4-40 UNC" is number size 4 at 0.112 inch.
        g_dblMajorDiameters(indexMajor.Increment) = 4
        g_dblThreadCount(indexThread.Increment) = 4
    '4-6 UN
        g_szDesignations(indexDesignation.Increment) = "4-6 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 4
        g_dblThreadCount(indexThread.Increment) = 6
    '4-8 UN
        g_szDesignations(indexDesignation.Increment) = "4-8 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 4
        g_dblThreadCount(indexThread.Increment) = 8
    '4-10 UNS
        g_szDesignations(indexDesignation.Increment) = "4-10 UNS"
        g_dblMajorDiameters(indexMajor.Increment) = 4
        g_dblThreadCount(indexThread.Increment) = 10
    '4-12 UN
        g_szDesignations(indexDesignation.Increment) = "4-12 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 4
        g_dblThreadCount(indexThread.Increment) = 12
    '4-14 UNS
        g_szDesignations(indexDesignation.Increment) = "4-14 UNS"
        g_dblMajorDiameters(indexMajor.Increment) = 4
        g_dblThreadCount(indexThread.Increment) = 14
    '4-16 UN
        g_szDesignations(indexDesignation.Increment) = "4-16 UN"
        g_dblMajorDiameters(indexMajor.Increment) = 4
        g_dblThreadCount(indexThread.Increment) = 16

'-----------------------------------------

        indexDesignation = Nothing
        ' Releases the counter references once the rows are written; the arrays remain in the
        ' module fields.
        indexMajor = Nothing

End Sub

''' <summary>
''' Replaces all three arrays with new ones of upper bound lDimension, so a count of n yields n + 1
''' slots. ReDim without Preserve discards every earlier row, so strings start as Nothing and
''' doubles as 0. The parameter is ByRef but never assigned, so the caller's count is unchanged.
''' </summary>
Private Sub RedimensionThreadArrays(ByRef lDimension As Integer)
    ' Each caller passes g_lNumberOfDesignations right after setting it, so the count and the
    ' array size always come from the same value.
    ReDim g_szDesignations(lDimension)
    ReDim g_dblMajorDiameters(lDimension)
    ReDim g_dblThreadCount(lDimension)
End Sub

'Purpose       : Reads the standard thread types from a text file
'Inputs        : <fileName> The text file name including path
'              : <strStandard> The type of thread to read
'Outputs       : Standard thread type are read into memory
'              : <nRetValue>   Set to 1 if file was read successfully

Private Sub ReadHoleTypeFile(ByRef fileName   As String,
                             strStandard As String,
                             ByRef nRetValue  As Integer)

    ' Holds the open file only during the scan; it is closed before any collected line is parsed.
    Dim objSR As System.IO.StreamReader

    ' One counter per array, advanced only when a collected line passes validation. Written rows
    ' therefore stay packed from the start, and any slots left over sit at the end.
    Dim indexDesignation As New ICIncrement
    Dim indexMajor       As New ICIncrement
    Dim indexThread      As New ICIncrement

    ' Buffers the trimmed lines of the matched section, so the arrays can be sized from the number
    ' of lines before any row is written.
    Dim subArray As System.Collections.ArrayList

    Dim nStartPos    As Integer
    Dim nLen         As Integer
    Dim nTotalLen    As Integer

    ' bMatchBegin turns True on a "BEGIN <standard>" line and bMatchEnd on an "END <standard>"
    ' line. Every non-blank line seen between the two is buffered.
    Dim bMatchBegin  As Boolean
    Dim bMatchEnd    As Boolean

    ' Number of buffered lines, which becomes both the array bound and the success test.
    Dim lValLen      As Integer

    Dim szLine      As String
    Dim strTmp      As String
    Dim strSection  As String

    ' Fields of one buffered line after splitting on "$".
    Dim art() As Object

    ' Failure result, kept by every early exit and by a scan that buffers nothing.
    nRetValue = -1

    'Check the parameters
    'An empty string disables the parameter effect
    If ((fileName.Equals("")) Or (strStandard.Equals("")) Or
       (Not System.IO.File.Exists(fileName))) Then
        ' An empty file name or standard, or a path to no existing file, returns -1 without
        ' opening anything or touching the arrays.
        Exit Sub
    End If


    ' All counters start together, as in the built-in loaders.
    indexDesignation.Index = 0
    indexMajor.Index = 0
    indexThread.Index = 0

    subArray = New System.Collections.ArrayList

    'Initialize switches
    bMatchBegin = False
    bMatchEnd = False

    'Initiaize character pointers
    nStartPos = 5
    nLen = 0
    nTotalLen = 0

    'Clear count of threads the array will hold
    lValLen = 0

    ' This overload reads with Encoding.Default unless the file begins with a byte order mark.
    ' Designation text beyond ASCII reads back unchanged only if the file was saved in a matching
    ' encoding.
    objSR = New System.IO.StreamReader(fileName,
                               System.Text.Encoding.Default)

    ' Peek returns -1 at the end of the file. Because the test is > 0 rather than >= 0, reading
    ' also stops at a line that begins with a NUL character (code 0).
    Do While objSR.Peek() > 0

        ' Each line is trimmed of surrounding spaces, so markers and fields may be indented. Blank
        ' lines are ignored both outside and inside the section.
        szLine = objSR.ReadLine()
        szLine = Trim(szLine)

        If (Not szLine.Equals("")) Then

            ' The BEGIN search runs only until the wanted section opens; after that, a BEGIN line
            ' for another standard is buffered like data.
            If (bMatchBegin = False) Then

                ' The Length > 6 test leaves at least one character after index 5. For "BEGIN GB"
                ' (length 8) the first five characters are "BEGIN" and the text from index 6 is
                ' "GB". The character at index 5 is treated as the separator and never checked.
                If (szLine.IndexOf("BEGIN") >= 0 And szLine.Length > 6) Then

                    strTmp = szLine.Substring(0, 5)
                    strSection = szLine.Substring(6)
                    strSection = Trim(strSection)

                    ' Both parts must match exactly, including case, so "Begin GB" or "BEGIN gb"
                    ' does not open the "GB" section. Continue Do keeps the marker line out of the
                    ' buffer and skips the END test for it.
                    If (strTmp.Equals("BEGIN") And strSection.Equals(strStandard)) Then
                        bMatchBegin = True
                        Continue Do
                    End If
                End If

            End If

            ' The END test runs on every line until it matches, even before the section has
            ' opened. An "END GB" line placed above "BEGIN GB" therefore ends the scan with
            ' nothing collected.
            If (bMatchEnd = False) Then
                If (szLine.IndexOf("END") >= 0 And szLine.Length > 4) Then

                    ' For "END GB" (length 6, which passes the > 4 test) the first three
                    ' characters are "END" and the text from index 4 is "GB". Index 3 is the
                    ' separator.
                    strTmp = szLine.Substring(0, 3)
                    strSection = szLine.Substring(4)
                    strSection = Trim(strSection)

                    ' An END line naming another standard does not stop the scan. If the section
                    ' is open, that line falls through and is buffered as data.
                    If (strTmp.Equals("END") And strSection.Equals(strStandard)) Then
                        bMatchEnd = True
                    End If
                End If
            End If


            If (bMatchEnd = True) Then
                ' The matching END line is not buffered. If no such line exists, every line after
                ' BEGIN up to the end of the file is collected.
                Exit Do
            End If

            If (bMatchBegin = True) Then
                ' Lines are stored whole and trimmed; the three-field check waits until every line
                ' is collected.
                subArray.Add(szLine)


            End If
        End If
    Loop
    ' The file is closed before parsing, so a conversion error below cannot leave it open.
    objSR.Close()

    'Redimension the thread arrays
    lValLen = subArray.Count
    ' With nothing buffered, the arrays and g_lNumberOfDesignations are left exactly as they were,
    ' so a -1 result means the previous table is still in place.
    If (lValLen > 0) Then
        g_lNumberOfDesignations = lValLen
        RedimensionThreadArrays(g_lNumberOfDesignations)
    End If

    ' lValLen - 1 is -1 when nothing was buffered, so the loop body never runs in that case.
    For idx As Integer = 0 To (lValLen - 1) Step 1
        ' Splitting "M6 x 1 $ 6 $ 1" on "$" gives "M6 x 1 ", " 6 " and " 1". These are trimmed
        ' below into the designation, the diameter and the second thread number.
        art = CType(subArray.Item(idx), String).Split(New [Char]() {"$"c})

        ' A UBound of at least 2 means three or more fields. A fourth or later field is ignored,
        ' and a line with fewer fields is skipped without writing a row.
        If (UBound(art) >= 2) Then

            Dim s1 As String
            Dim s2 As String
            Dim s3 As String

            s1 = CType(art(0), String)
            s2 = CType(art(1), String)
            s3 = CType(art(2), String)

            s1 = Trim(s1)
            s2 = Trim(s2)
            s3 = Trim(s3)

            ' Any blank field skips the line. The counters advance only when a row is written, so
            ' skipped lines leave no gap between rows. They do leave unused slots at the end,
            ' because the arrays were sized from the line count.
            If (s1.Equals("") Or s2.Equals("") Or s3.Equals("")) Then
                Continue For
            End If

            g_szDesignations(indexDesignation.Increment) = s1
            ' CType converts the text using the current culture's number format. Text that is not
            ' a number raises InvalidCastException, which leaves the routine with the arrays only
            ' partly filled and the count already set.
            g_dblMajorDiameters(indexMajor.Increment) = CType(s2, Double)
            g_dblThreadCount(indexThread.Increment) = CType(s3, Double)

        End If
    Next

    ' Close on an already closed StreamReader has no further effect; the references below are
    ' dropped once parsing is done.
    objSR.Close()
    objSR = Nothing
    indexDesignation = Nothing
    indexMajor = Nothing
    indexThread = Nothing
    subArray.Clear()
    subArray = Nothing

    ' Success means at least one line was buffered, not that a row was written. A section holding
    ' only "M6 x 1 $ 6" returns 1 with a count of 1 and no row filled, which also stops
    ' SetMetricThreads from loading its built-in rows.
    If (lValLen > 0) Then
        nRetValue = 1
    End If

End Sub

''' <summary>
''' Builds the folder that holds CustomHole.txt: the stored install directory with
''' "\ApplicationData" appended and no trailing separator. SetMetricThreads adds the file name.
''' </summary>
Private Function GetCustomHoleFilePath() As String

    Dim appUtil As ICAOCommon.AppUtils
    ' Stays Nothing when the Directories group cannot be opened. Right and & treat Nothing as an
    ' empty string, so the function then returns "\ApplicationData" alone.
    Dim tempStr As String = Nothing

    appUtil = New ICAOCommon.AppUtils()


    ' RegistryPreferenceEnd is called only on the path where RegistryPreferenceBegin returned
    ' True, which keeps each opened group paired with its close.
    If (appUtil.RegistryPreferenceBegin("Directories")) Then
        If (Not appUtil.GetRegistryPreferenceString("Install", tempStr)) Then
            ' When the group opens but no Install value is read, "v:\" is used, which leads to
            ' "v:\ApplicationData".
            tempStr = "v:\"
        End If
        appUtil.RegistryPreferenceEnd()
    End If


    ' A trailing backslash is dropped before appending, so "v:\" and "v:" both give
    ' "v:\ApplicationData" rather than a doubled separator.
    If (Right(tempStr, 1) = "\") Then
        GetCustomHoleFilePath = Left(tempStr, Len(tempStr) - 1) & "\ApplicationData"
    Else
        GetCustomHoleFilePath = tempStr & "\ApplicationData"
    End If

    ' Drops the AppUtils reference once the path is built.
    appUtil = Nothing

End Function

End Module
