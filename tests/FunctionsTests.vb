''' <summary>
''' Tests the SQL that clsFunctions writes for tables, columns and indexes, plus its name helpers.
''' The constructor installs a RecordingDataBaseAccess as the shared clsFunctions.DataBaseAccess,
''' and Dispose clears it. xUnit builds a new instance for each test, so each test starts with its
''' own empty Executed list. Executed holds the statements in the order they were sent, so
''' Executed(n) is the statement from the n-th call that ran SQL. Changing TargetDBMS between calls
''' shows how each system's SQL differs. Setting Result to -1 makes Execute report failure.
''' </summary>
Public Class FunctionsTests
    Implements IDisposable

    ''' <summary>
    ''' The library prefixes its tables with this schema plus a dot, as in "public.tblVersion".
    ''' </summary>
    Private ReadOnly _Access As New RecordingDataBaseAccess With {.TargetDBMS = eDBMS.PostgreSQL, .Schema = "public"}

    Public Sub New()
        clsFunctions.DataBaseAccess = _Access
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        clsFunctions.DataBaseAccess = Nothing
    End Sub

    ''' <summary>
    ''' Builds a new clsTables on each call, so a test that changes a field works on the table it
    ''' fetched itself.
    ''' </summary>
    Private Shared Function Table(ByVal eTable As clsTables.eTables) As clsTable
        Return New clsTables().Table(eTable)
    End Function

#Region "Helpers"

    <Fact>
    Public Sub GetIndexName_CutsTableAndLength()
        ' The table name loses its first three characters and is cut to 12, then the whole name is
        ' cut to 30. "tblGeometrieRegionMapping" gives "GeometrieReg", and "I_GeometrieReg_" (15)
        ' plus "GUID_GeometrieR" (15) makes 30. "tb" is too short for this, and the call throws.
        Assert.Equal("I_Kundenadress_Strasse", clsFunctions.GetIndexName("tblKundenadressen", "Strasse"))
        Assert.Equal("I_Daten_GUID_Daten", clsFunctions.GetIndexName("tblDaten", "GUID_Daten"))
        Assert.Equal("I_GeometrieReg_GUID_GeometrieR", clsFunctions.GetIndexName("tblGeometrieRegionMapping", "GUID_GeometrieRegionMapping"))
        Assert.Throws(Of ArgumentOutOfRangeException)(Function() clsFunctions.GetIndexName("tb", "x"))
    End Sub

    <Fact>
    Public Sub IsColumnNumeric_KnowsTheNumberTypes()
        ' The type name is trimmed and compared without regard to case; Nothing gives False.
        Assert.True(clsFunctions.IsColumnNumeric(" System.Boolean "))
        Assert.True(clsFunctions.IsColumnNumeric("system.decimal"))
        Assert.False(clsFunctions.IsColumnNumeric("System.String"))
        Assert.False(clsFunctions.IsColumnNumeric("System.Guid"))
        Assert.False(clsFunctions.IsColumnNumeric(Nothing))
    End Sub

    <Fact>
    Public Sub GetBundeslandName_NamesEveryState()
        Assert.Equal("Bayern", clsFunctions.GetBundeslandName(eBundeslaender.BY))
        Assert.Equal("Deutschland", clsFunctions.GetBundeslandName(eBundeslaender.D))
        Assert.Equal("Thüringen", clsFunctions.GetBundeslandName(eBundeslaender.TH))
        ' A value outside the enumeration gives "". The 17 members give 17 different names.
        Assert.Equal("", clsFunctions.GetBundeslandName(CType(0, eBundeslaender)))
        Dim liNames As New HashSet(Of String)
        For Each eLand As eBundeslaender In [Enum].GetValues(GetType(eBundeslaender))
            liNames.Add(clsFunctions.GetBundeslandName(eLand))
        Next
        Assert.Equal(17, liNames.Count)
    End Sub

    <Fact>
    Public Sub IsUnicodeField_ReadsTheTableDefinition()
        ' Both names are trimmed. An unknown table or column gives False instead of throwing.
        Assert.True(clsFunctions.IsUnicodeField(" tblParameter", "WERT "))
        Assert.True(clsFunctions.IsUnicodeField("tblArten", "Art_User"))
        Assert.False(clsFunctions.IsUnicodeField("tblParameter", "ID_Parameter"))
        Assert.False(clsFunctions.IsUnicodeField("tblParameter", "GibtEsNicht"))
        Assert.False(clsFunctions.IsUnicodeField("tblGibtEsNicht", "Wert"))
    End Sub

#End Region

#Region "CreateTable"

    <Fact>
    Public Sub CreateTable_WritesColumnsAndPrimaryKey()
        Assert.True(clsFunctions.CreateTable(Table(clsTables.eTables.tblVersion), Nothing))
        ' Each column is written as name, type and NULL or NOT NULL, with two blanks where no
        ' default sits, and the PRIMARY KEY clause comes last.
        Assert.Equal({"CREATE TABLE public.tblVersion (ID Int32  NOT NULL, StdEPSG String  NULL, PRIMARY KEY (ID))"}, _Access.Executed)

        ' An explicit Schema is used as given in place of the one the access object reports. A key
        ' of several columns is joined by commas.
        clsFunctions.CreateTable(Table(clsTables.eTables.tblDatenDuplikate), Nothing, Schema:="x.")
        Assert.EndsWith(", PRIMARY KEY (GUID_Daten,ID_User))", _Access.Executed(1))
        Assert.StartsWith("CREATE TABLE x.tblDatenDuplikate (", _Access.Executed(1))
    End Sub

    <Fact>
    Public Sub CreateTable_FailsWhenExecuteFails()
        ' -1 is the failure value of Execute. CreateTable, CreateField and CreateIndex then all
        ' return False.
        _Access.Result = -1
        Assert.False(clsFunctions.CreateTable(Table(clsTables.eTables.tblVersion), Nothing))
        Assert.False(clsFunctions.CreateField(Table(clsTables.eTables.tblVersion), New clsField("tblVersion", "Neu", "Neu", GetType(String)), Nothing))
        Assert.False(clsFunctions.CreateIndex(Table(clsTables.eTables.tblVersion), New clsField("tblVersion", "Neu", "Neu", GetType(String)), Nothing))
    End Sub

    <Fact>
    Public Sub CreateTable_WritesEachSystemsDefaults()
        Dim oTable As clsTable = Table(clsTables.eTables.tblAtlas)
        oTable.Fields("Date_Create").DefaultValue = "GETDATE()"

        _Access.TargetDBMS = eDBMS.PostgreSQL
        clsFunctions.CreateTable(oTable, Nothing)
        _Access.TargetDBMS = eDBMS.Oracle
        clsFunctions.CreateTable(oTable, Nothing)
        _Access.TargetDBMS = eDBMS.MySQL
        clsFunctions.CreateTable(oTable, Nothing)
        _Access.TargetDBMS = eDBMS.SQLite
        clsFunctions.CreateTable(oTable, Nothing)
        _Access.TargetDBMS = eDBMS.MSSQL
        clsFunctions.CreateTable(oTable, Nothing, Schema:="own.")

        ' GETDATE() is rewritten for each system: CURRENT_TIMESTAMP for PostgreSQL and SQLite,
        ' SYSDATE for Oracle, NOW() for MySQL. SQLite brackets the names and puts DEFAULT after
        ' NULL without parentheses. For SQL Server the statement is written against dbo, not the
        ' "own." schema given.
        Assert.Contains("Date_Create DateTime  DEFAULT(CURRENT_TIMESTAMP) NULL", _Access.Executed(0))
        Assert.Contains("Flag_Visible Boolean  DEFAULT(1) NULL", _Access.Executed(0))
        Assert.Contains("Flag_Sync Boolean  DEFAULT(0) NULL", _Access.Executed(0))
        Assert.Contains("Date_Create DateTime  DEFAULT(SYSDATE) NULL", _Access.Executed(1))
        Assert.Contains("Flag_Sync Boolean  DEFAULT(0) NULL", _Access.Executed(1))
        Assert.Contains("Date_Create DateTime  DEFAULT(NOW()) NULL", _Access.Executed(2))
        Assert.Contains("[Date_Create] DateTime  NULL DEFAULT CURRENT_TIMESTAMP,", _Access.Executed(3))
        Assert.Contains("[Flag_Sync] Boolean  NOT NULL DEFAULT 0", _Access.Executed(3))
        Assert.Contains("[GUID_Atlas] Guid  NOT NULL,", _Access.Executed(3))
        Assert.StartsWith("CREATE TABLE dbo.tblAtlas (", _Access.Executed(4))
        Assert.Contains("Date_Create DateTime  DEFAULT(GETDATE()) NULL", _Access.Executed(4))
    End Sub

    <Fact>
    Public Sub CreateTable_SkipsGeometryOutsideMSSQLAndOracle()
        Dim oTable As clsTable = Table(clsTables.eTables.tblVersion)
        oTable.Fields("StdEPSG").FieldSQLType = "geometry"

        clsFunctions.CreateTable(oTable, Nothing)
        _Access.TargetDBMS = eDBMS.Oracle
        clsFunctions.CreateTable(oTable, Nothing)

        ' Outside SQL Server and Oracle the geometry column is dropped, while Oracle keeps it.
        Assert.Equal("CREATE TABLE public.tblVersion (ID Int32  NOT NULL, PRIMARY KEY (ID))", _Access.Executed(0))
        Assert.Contains("StdEPSG String", _Access.Executed(1))

        ' Without a primary key, the skipped last field leaves no comma behind.
        oTable.KeyFieldName = ""
        _Access.TargetDBMS = eDBMS.PostgreSQL
        clsFunctions.CreateTable(oTable, Nothing)
        Assert.Equal("CREATE TABLE public.tblVersion (ID Int32  NOT NULL)", _Access.Executed(2))
    End Sub

    <Fact>
    Public Sub Access_ThrowsWhileDataBaseAccessIsUnset()
        clsFunctions.DataBaseAccess = Nothing
        Dim oTable As clsTable = Table(clsTables.eTables.tblVersion)
        ' Each of the three creators throws InvalidOperationException while DataBaseAccess is
        ' Nothing.
        Assert.Throws(Of InvalidOperationException)(Function() clsFunctions.CreateTable(oTable, Nothing))
        Assert.Throws(Of InvalidOperationException)(Function() clsFunctions.CreateField(oTable, oTable.Fields(0), Nothing))
        Assert.Throws(Of InvalidOperationException)(Function() clsFunctions.CreateIndex(oTable, oTable.Fields(0), Nothing))
    End Sub

#End Region

#Region "CreateField"

    <Fact>
    Public Sub CreateField_AddsTheColumn()
        Dim oTable As clsTable = Table(clsTables.eTables.tblVersion)
        Assert.True(clsFunctions.CreateField(oTable, oTable.Fields("StdEPSG"), Nothing))
        Assert.Equal({"ALTER TABLE public.tblVersion ADD StdEPSG String  NULL"}, _Access.Executed)
    End Sub

    <Fact>
    Public Sub CreateField_WritesEachSystemsDefaults()
        Dim oTable As clsTable = Table(clsTables.eTables.tblAtlas)
        ' A lower-case "getdate()" is rewritten just the same, except for SQL Server, which keeps
        ' it as written.
        Dim oDate As New clsField("tblAtlas", "Datum", "Datum", GetType(Date)) With {.DefaultValue = "getdate()", .AllowNull = False}

        clsFunctions.CreateField(oTable, oDate, Nothing)
        clsFunctions.CreateField(oTable, oTable.Fields("Flag_Sync"), Nothing)
        _Access.TargetDBMS = eDBMS.SQLite
        clsFunctions.CreateField(oTable, oDate, Nothing)
        clsFunctions.CreateField(oTable, oTable.Fields("Flag_Sync"), Nothing)
        _Access.TargetDBMS = eDBMS.MSSQL
        clsFunctions.CreateField(oTable, oDate, Nothing)
        _Access.TargetDBMS = eDBMS.Oracle
        clsFunctions.CreateField(oTable, oDate, Nothing)
        _Access.TargetDBMS = eDBMS.MySQL
        clsFunctions.CreateField(oTable, oDate, Nothing)

        Assert.Equal({"ALTER TABLE public.tblAtlas ADD Datum DateTime  DEFAULT(CURRENT_TIMESTAMP) NOT NULL",
                      "ALTER TABLE public.tblAtlas ADD Flag_Sync Boolean  DEFAULT(0) NULL",
                      "ALTER TABLE public.tblAtlas ADD Datum DateTime  DEFAULT CURRENT_TIMESTAMP NOT NULL",
                      "ALTER TABLE public.tblAtlas ADD Flag_Sync Boolean  DEFAULT 0 NULL",
                      "ALTER TABLE public.tblAtlas ADD Datum DateTime  DEFAULT(getdate()) NOT NULL",
                      "ALTER TABLE public.tblAtlas ADD Datum DateTime  DEFAULT(SYSDATE) NOT NULL",
                      "ALTER TABLE public.tblAtlas ADD Datum DateTime  DEFAULT(NOW()) NOT NULL"}, _Access.Executed)
    End Sub

    <Fact>
    Public Sub CreateField_SkipsGeometryOutsideMSSQLAndOracle()
        Dim oTable As clsTable = Table(clsTables.eTables.tblVersion)
        Dim oGeom As New clsField("tblVersion", "GEOM", "GEOM", GetType(Object)) With {.FieldSQLType = "GEOMETRY"}

        ' A skipped geometry column still counts as success although no SQL runs.
        Assert.True(clsFunctions.CreateField(oTable, oGeom, Nothing))
        Assert.Empty(_Access.Executed)
        _Access.TargetDBMS = eDBMS.Oracle
        Assert.True(clsFunctions.CreateField(oTable, oGeom, Nothing))
        Assert.Single(_Access.Executed)
    End Sub

#End Region

#Region "CreateIndex"

    <Fact>
    Public Sub CreateIndex_IndexesTheColumn()
        Dim oTable As clsTable = Table(clsTables.eTables.tblDaten)
        Assert.True(clsFunctions.CreateIndex(oTable, oTable.Fields("ID_Art"), Nothing))
        ' IsUniqueIndex turns the statement into CREATE UNIQUE INDEX.
        oTable.Fields("MTB").IsUniqueIndex = True
        clsFunctions.CreateIndex(oTable, oTable.Fields("MTB"), Nothing)

        Assert.Equal({"CREATE INDEX I_Daten_ID_Art ON public.tblDaten (ID_Art)",
                      "CREATE UNIQUE INDEX I_Daten_MTB ON public.tblDaten (MTB)"}, _Access.Executed)
    End Sub

    <Fact>
    Public Sub CreateIndex_SkipsMemoObjectAndSpatialColumns()
        Dim oTable As clsTable = Table(clsTables.eTables.tblDaten)
        Dim oGeom As New clsField("tblDaten", "GEOM", "GEOM", GetType(Object)) With {.FieldSQLType = "Geometry"}

        ' Memo, Object and spatial columns return True and run nothing. SchemaQueries = 0 shows
        ' that the skip happens before the schema is asked for.
        Assert.True(clsFunctions.CreateIndex(oTable, oTable.Fields("Bemerkung"), Nothing))
        Assert.True(clsFunctions.CreateIndex(oTable, New clsField("tblDaten", "Obj", "Obj", GetType(Object)), Nothing))
        Assert.True(clsFunctions.CreateIndex(oTable, oGeom, Nothing))
        Assert.Empty(_Access.Executed)
        Assert.Equal(0, _Access.SchemaQueries)

        _Access.TargetDBMS = eDBMS.MSSQL
        clsFunctions.CreateIndex(oTable, oGeom, Nothing)
        _Access.TargetDBMS = eDBMS.Oracle
        clsFunctions.CreateIndex(oTable, oGeom, Nothing)
        ' SQL Server writes a spatial index with a fixed bounding box, and Oracle writes a plain
        ' index with INDEXTYPE.
        Assert.Equal({"CREATE SPATIAL  INDEX I_Daten_GEOM ON public.tblDaten (GEOM) WITH (BOUNDING_BOX=(-10000000,-10000000,10000000,10000000))",
                      "CREATE INDEX I_Daten_GEOM ON public.tblDaten (GEOM) INDEXTYPE IS MDSYS.SPATIAL_INDEX"}, _Access.Executed)
    End Sub

#End Region

End Class
