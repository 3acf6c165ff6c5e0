Imports System.IO
Imports Microsoft.Win32
Imports Xunit

' All lookups share one process-wide table, so the tests stay in this one class (run one at a time).
Public Class StandardsTests

    ' The host's data folder points at a temporary one holding the small cold-formed steel file,
    ' before the first CFSStandards lookup reads (and caches) it.
    Shared Sub New()
        ' The folder name is fixed, so whatever an earlier run left there is deleted recursively,
        ' and each run starts from an empty data folder.
        Dim root As String = Path.Combine(Path.GetTempPath(), "icaostandard-tests")
        If Directory.Exists(root) Then Directory.Delete(root, True)
        ' This changes only this process's environment, so other processes are untouched; it runs
        ' in the shared constructor so that the change comes before any test makes a lookup.
        Environment.SetEnvironmentVariable("XDG_DATA_HOME", root)
        ' The sample file goes into a Steelbars folder under the directory SysAppDataDir reports;
        ' CreateDirectory does nothing when the folder already exists.
        Dim steelbars As String = Path.Combine((New DordaTra.AppFramework).SysAppDataDir, "Steelbars")
        Directory.CreateDirectory(steelbars)
        ' The copy takes the file name that CFSStandards declares, and overwrite True keeps the
        ' copy from failing when a file is already there.
        File.Copy(DataFile("ColdFormedSteelData.txt"), Path.Combine(steelbars, CFSStandards.COLD_FORMED_STEELS_FILE_NAME), True)
    End Sub

    ''' <summary>
    ''' Test data is resolved against the test assembly's base directory, so
    ''' DataFile("CustomHole.txt") gives &lt;BaseDirectory&gt;\data\CustomHole.txt; the files must
    ''' be deployed beside the build output.
    ''' </summary>
    Private Shared Function DataFile(name As String) As String
        Return Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data", name)
    End Function

    <Fact>
    Public Sub ColdFormedSteel_BuiltInTable()
        Dim std As New CFSStandards With {.CFSType = CFSStandards.CFSTypes.CSectionsWithoutLips}
        ' SetDimensionsTable loads rows for whatever CFSType holds at the time, so the type is set
        ' in the initializer before this call.
        std.SetDimensionsTable()
        ' Designations is the number of rows loaded for the chosen type; 33 is the built-in count
        ' for C sections without lips, since the data file does not change it.
        Assert.Equal(33, std.Designations)
        ' Assigning a designation string selects that row, and each later GetDimension call reads
        ' from the selected row.
        std.DesignationString = std(3)
        Assert.Equal("10CU    1.25 x 071", std.DesignationString)
        Assert.Equal(0.071, std.GetDimension(CFSStandards.CFSDimensionTypes.CFS_Thickness))
    End Sub

    <Fact>
    Public Sub ColdFormedSteel_DataFileOverridesTheTable()
        Dim std As New CFSStandards With {.CFSType = CFSStandards.CFSTypes.CSectionsWithLips}
        std.SetDimensionsTable()
        ' The copied data file holds two rows of this type, and they take the place of the
        ' built-in rows. This works only because the shared constructor ran before the first
        ' lookup cached the table.
        Assert.Equal(2, std.Designations)
        ' With two rows, std(2) is the last one, which shows the indexer counts from 1.
        std.DesignationString = std(2)
        Assert.Equal("9CS      3.5 x 075", std.DesignationString)
        Assert.Equal(0.8, std.GetDimension(CFSStandards.CFSDimensionTypes.CFS_LipLength))
    End Sub

    <Fact>
    Public Sub Beam_ChannelTable()
        Dim std As New BeamStandards With {.BeamType = BeamStandards.BeamTypes.Channel, .ShapeType = BeamStandards.ChannelTypes.AmericanStandard}
        std.SetDimensionsTable()
        ' The American standard channel table holds 29 designations, and the test reads the first
        ' of them.
        Assert.Equal(29, std.Designations)
        std.DesignationString = std(1)
        Assert.Equal("C  15 x 50", std.DesignationString)
        Assert.Equal(15.0, std.GetDimension(BeamStandards.BeamDimensionTypes.Depth))
        ' The workpoint height: 1.4375 less the largest flange height, 0.65 + (3.716 - 0.716) / 12.
        Assert.Equal(0.5375, std.GetDimension(BeamStandards.BeamDimensionTypes.FilletRadius), 10)
    End Sub

    <Fact>
    Public Sub Bearing_TaperedRollerTable()
        Dim std As New BearingStandards With {
            .TypeOfBearing = BearingStandards.BearingTypes.RollerBearing,
            .Bearing = BearingStandards.RollerBearingTypes.TS_ROLLER,
            .BoreDiameter = 15}
        ' This tapered roller bearing is matched on bore alone: only BoreDiameter is set before
        ' the table is loaded.
        std.SetDimensionsTable()
        Dim exact As Boolean
        ' exact is set by GetDimension and tells whether the given sizes matched a table row; here
        ' bore 15 finds a row, so it comes back True.
        Assert.Equal(42.0, std.GetDimension(BearingStandards.BearingDimensions.BearingOutsideDiameter, exact))
        Assert.True(exact)
        Assert.Equal(13.0, std.GetDimension(BearingStandards.BearingDimensions.InsideRingThickness, exact))
        ' Only equality is checked: for this bearing Radius1 and Radius3 are expected to give the
        ' same value, whatever it is.
        Assert.Equal(std.GetDimension(BearingStandards.BearingDimensions.Radius1, exact),
                     std.GetDimension(BearingStandards.BearingDimensions.Radius3, exact))
    End Sub

    ' A bore, outside diameter and width typed as in 026's dialog for a cylindrical (RU) bearing.
    <Fact>
    Public Sub Bearing_CylindricalRollerTable()
        Dim std As New BearingStandards With {
            .TypeOfBearing = BearingStandards.BearingTypes.RollerBearing,
            .Bearing = BearingStandards.RollerBearingTypes.RU,
            .BoreDiameter = 20, .OutsideDiameter = 52, .Thickness = 15}
        std.SetDimensionsTable()
        Dim exact As Boolean
        ' A bearing of 20 x 52 x 15 matches a row, and its flat edge diameter is read from that
        ' row.
        Assert.Equal(27.5, std.GetDimension(BearingStandards.BearingDimensions.FlatEdgeDiameter, exact))
        ' The rollers are 0.7 of the width long, so they fit inside the rings.
        Assert.Equal(10.5, std.GetDimension(BearingStandards.BearingDimensions.RollerHeight, exact), 9)
    End Sub

    ' Sizes between or beside the table's rows are taken from the rows of the typed bore only.
    <Fact>
    Public Sub Bearing_SizeBetweenTableRows()
        Dim std As New BearingStandards With {
            .TypeOfBearing = BearingStandards.BearingTypes.RollerBearing,
            .Bearing = BearingStandards.RollerBearingTypes.RU,
            .BoreDiameter = 17, .OutsideDiameter = 45}
        std.SetDimensionsTable()
        Dim exact As Boolean
        ' Between 17x40 (22.1) and 17x47 (24.2).
        Assert.Equal(23.6, std.GetDimension(BearingStandards.BearingDimensions.FlatEdgeDiameter, exact), 9)
        ' 23.6 is linear in outside diameter between the two bore-17 rows: 22.1 + (45 − 40) / (47
        ' − 40) × (24.2 − 22.1) = 22.1 + 1.5. No row matched, so exact is False.
        Assert.False(exact)
        ' 17x47x18 is not in the table (20x47x18 is).
        std.OutsideDiameter = 47
        std.Thickness = 18
        ' The returned value is ignored and only exact is checked. Because the bore-17 rows alone
        ' are searched, width 18 finds no row, even though a 20 x 47 x 18 row exists.
        std.GetDimension(BearingStandards.BearingDimensions.FlatEdgeDiameter, exact)
        Assert.False(exact)
    End Sub

    <Fact>
    Public Sub Bearing_DoubleRowTaperedRollerTable()
        Dim std As New BearingStandards With {
            .TypeOfBearing = BearingStandards.BearingTypes.RollerBearing,
            .Bearing = BearingStandards.RollerBearingTypes.TDO,
            .BoreDiameter = 150, .OutsideDiameter = 225, .Thickness = 116}
        std.SetDimensionsTable()
        Dim exact As Boolean
        ' CupThickness is read from the 150 x 225 x 116 row of the double-row tapered table, and
        ' exact is True because all three sizes match.
        Assert.Equal(98.0, std.GetDimension(BearingStandards.BearingDimensions.CupThickness, exact))
        Assert.True(exact)
    End Sub

    ' A double-direction thrust bearing typed as in 026's dialog: bore 130, outside diameter 250,
    ' height 140.
    <Fact>
    Public Sub Bearing_DoubleDirectionThrustTable()
        Dim std As New BearingStandards With {
            .TypeOfBearing = BearingStandards.BearingTypes.ThrustBearing,
            .Bearing = BearingStandards.ThrustBearingTypes.TDA,
            .BoreDiameter = 130, .OutsideDiameter = 250, .Thickness = 140}
        std.SetDimensionsTable()
        Dim exact As Boolean
        ' HR_DDR comes straight from the matching 130 x 250 x 140 row, and the next assertion
        ' derives the ball size from it.
        Assert.Equal(154.0, std.GetDimension(BearingStandards.BearingDimensions.HR_DDR, exact))
        Assert.True(exact)
        ' The ball: (250 - 154) / 2 * 0.9.
        Assert.Equal(43.2, std.GetDimension(BearingStandards.BearingDimensions.D5, exact), 9)
    End Sub

    <Fact>
    Public Sub Fastener_EnglishTablesForTheHostLanguage()
        Dim std As New FastenerStandards
        ' A new FastenerStandards starts on the English ANSI system without being told, so the
        ' English tables are the ones loaded below.
        Assert.Equal(FastenerStandards.StandardSystem.ANSI_English, std.StandardType)
        std.FastenerObject = FastenerStandards.FastenerObjects.BoltHead
        std.ObjectType = FastenerStandards.BoltHeadObjects.Hex
        std.RelativeSize = FastenerStandards.StandardHeadSizes.Standard
        std.NominalSize = 0.25
        std.SetDimensionsTable()
        Assert.Equal(0.4375, std.GetDimension(FastenerStandards.BoltHeadDimensions.WidthAcrossFlats))
        std.FastenerObject = FastenerStandards.FastenerObjects.Ring
        std.ObjectType = FastenerStandards.RingObjects.External
        ' SetDimensionsTable is called again after the object and its type change, since the table
        ' loaded for the bolt head does not serve the ring.
        std.SetDimensionsTable()
        Assert.Equal(0.225, std.GetDimension(FastenerStandards.RingDimensions.FreeDiameter))
    End Sub

    ' WriteToFile exports every built-in table to FastenerData; SetDimensionsTable reads them back first.
    <Fact>
    Public Sub Fastener_ExportedTablesAreReadBack()
        Dim std As New FastenerStandards
        ' The export runs before any nut is chosen, so ReadFromFile below has exported tables to
        ' read.
        std.WriteToFile(Nothing)
        std.FastenerObject = FastenerStandards.FastenerObjects.Nut
        std.ObjectType = FastenerStandards.NutObjects.Standard
        std.RelativeSize = FastenerStandards.StandardNutSizes.Standard
        std.NominalSize = 0.25
        ' ReadFromFile stands in for SetDimensionsTable here and returns True when it found a
        ' table for the current object, type, size and nominal size.
        Assert.True(std.ReadFromFile())
        Assert.Equal(0.4375, std.GetDimension(FastenerStandards.NutDimensions.WidthAcrossFlats))
    End Sub

    <Fact>
    Public Sub SheetMetalFastener_Table()
        Dim std As New CSMFastenerStandards With {
            .FastenerType = CSMFastenerStandards.ESheetMetalFastenerTypes.SelfClinchingFlushHeadStud,
            .ThreadSize = 0.25}
        ' InitializeDimensionTable returns whether a table was found for FastenerType and
        ' ThreadSize; it must run before GetDimension.
        Assert.True(std.InitializeDimensionTable())
        Assert.Equal(0.337, std.GetDimension(CSMFastenerStandards.ESheetMetalFastenerDimensions.H))
    End Sub

    <Fact>
    Public Sub Thread_EnglishTable()
        Dim std As New ThreadingStandards With {.Metric = False}
        ' With Metric False the English table is searched, and "1/4-20 UNC" gives 20, the threads
        ' per inch in that designation.
        Assert.Equal(20.0, std.GetThreadCountFromDesignation("1/4-20 UNC"))
    End Sub

    ' The metric designations come from the GB section of <Install>\ApplicationData\CustomHole.txt,
    ' Install being the host's "Directories" preference.
    <Fact>
    Public Sub Thread_MetricDesignationsFromCustomHoleFile()
        ' The process id in the folder name keeps runs in separate processes from sharing one
        ' install folder.
        Dim install As String = Path.Combine(Path.GetTempPath(), "icaostandard-install-" & Process.GetCurrentProcess().Id)
        Directory.CreateDirectory(Path.Combine(install, "ApplicationData"))
        File.Copy(DataFile("CustomHole.txt"), Path.Combine(install, "ApplicationData", "CustomHole.txt"), True)
        ' The key lives under the current user's product key; CreateSubKey opens it when it
        ' already exists.
        Dim keyName As String = (New ICAOCommon.AppUtils).ProductInRegistryCurrentUser & "\Directories"
        Using key As RegistryKey = Registry.CurrentUser.CreateSubKey(keyName)
            key.SetValue("Install", install)
        End Using
        ' The Finally block removes the Install value and the folder even when an assertion fails,
        ' so later runs do not read a stale path.
        Try
            Dim std As New ThreadingStandards With {.Metric = True, .MajorDiameter = 10}
            ' SetDesignations returns how many designations the GB section lists for major
            ' diameter 10, which is two in the sample file.
            Assert.Equal(2, std.SetDesignations())
            Assert.Equal("M10x1.25", std.GetDesignation(2))
            ' For a metric thread the count is the pitch in millimetres, here the 1.25 of
            ' M10x1.25.
            Assert.Equal(1.25, std.GetThreadCount(2))
        Finally
            Using key As RegistryKey = Registry.CurrentUser.OpenSubKey(keyName, True)
                ' Passing False to DeleteValue makes a missing value no error.
                key.DeleteValue("Install", False)
            End Using
            Directory.Delete(install, True)
        End Try
    End Sub

End Class
