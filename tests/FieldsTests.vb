''' <summary>
''' Checks the field lists that clsTables builds for each table, and the column lists and SELECT
''' text derived from them, in both the local and the cloud layout. The layout is chosen by the
''' shared flag clsTables.cIsCloudDB. Each test that sets it puts False back in a Finally block, so
''' later tests start in the local layout. Fields are looked up by position or by name, and Contains
''' tests a name. The clsField tests cover the rules for index name, length and default value when a
''' property is set or the data type changes.
''' </summary>
Public Class FieldsTests

    ''' <summary>
    ''' Columns whose presence depends on the layout. CloudColumnsOf keeps the order of this array,
    ''' not the order of the table, so the expected arrays below follow it.
    ''' </summary>
    Private Shared ReadOnly CloudColumns As String() = {"Flag_Service", "Date_Create", "Date_Insert", "Date_Changed", "Date_Service_Upload", "Date_Service_Download", "Date_Service", "ID_Cloud"}

    Private Shared Function CloudColumnsOf(ByVal oTable As clsTable) As List(Of String)
        Return CloudColumns.Where(Function(s) oTable.Fields.Contains(s)).ToList
    End Function

    ''' <summary>Runs Check in the local, then in the cloud layout, and sets the local one back.</summary>
    Private Shared Sub InEachLayout(ByVal Check As Action(Of Boolean))
        ' Runs False first, then True. The Finally block resets the flag even when an assertion
        ' throws, so a failure does not leave the cloud layout switched on.
        For Each bCloud In {False, True}
            clsTables.cIsCloudDB = bCloud
            Try
                Check(bCloud)
            Finally
                clsTables.cIsCloudDB = False
            End Try
        Next
    End Sub

    <Fact>
    Public Sub Fields_ByPositionAndName_LocalAndCloud()
        Dim oDaten As clsTable = New clsTables().Table(clsTables.eTables.tblDaten)

        Assert.Equal("GUID_Daten", oDaten.Fields(0).FieldName)
        ' A name lookup ignores case and surrounding blanks and returns the same field object.
        Assert.Same(oDaten.Fields("Bemerkung"), oDaten.Fields(" bemerkung "))
        Assert.True(oDaten.Fields.Contains("FLAG_TRASH"))
        Assert.False(oDaten.Fields.Contains("Flag_Intern"))
        Assert.Null(oDaten.Fields(oDaten.Fields.Count))
        Assert.Null(oDaten.Fields(-1))
        Assert.Null(oDaten.Fields("GibtEsNicht"))
        ' In the local layout tblDaten has six of the eight columns, without Date_Service and
        ' ID_Cloud.
        Assert.Equal({"Flag_Service", "Date_Create", "Date_Insert", "Date_Changed", "Date_Service_Upload", "Date_Service_Download"}, CloudColumnsOf(oDaten))

        clsTables.cIsCloudDB = True
        Try
            ' The flag was set before this clsTables was built, so the table comes back in the
            ' cloud layout.
            Dim oCloud As clsTable = New clsTables().Table(clsTables.eTables.tblDaten)
            Assert.Equal({"Date_Create", "Date_Changed", "Date_Service", "ID_Cloud"}, CloudColumnsOf(oCloud))
            ' The list is kept: switching the layout back does not rebuild it.
            clsTables.cIsCloudDB = False
            Assert.True(oCloud.Fields.Contains("ID_Cloud"))
        Finally
            clsTables.cIsCloudDB = False
        End Try
    End Sub

    <Fact>
    Public Sub Fields_KeyColumnsAreNotNullInBothLayouts()
        InEachLayout(Sub(bCloud)
            Dim oTables As New clsTables
            For i As Integer = 0 To oTables.Count - 1
                Dim oTable As clsTable = oTables(i)
                ' In the cloud layout the cloud key columns and the local ones are checked
                ' together. An empty PrimaryKeyDefinitionCloud leaves a leading comma, and the
                ' empty part it makes is filtered out below.
                Dim sKeys As String = If(bCloud, oTable.PrimaryKeyDefinitionCloud & "," & oTable.PrimaryKeyDefinition, oTable.PrimaryKeyDefinition)
                Assert.NotEqual("", oTable.PrimaryKeyDefinition)
                For Each sKey In sKeys.Split(","c).Where(Function(s) s <> "")
                    Assert.True(oTable.Fields.Contains(sKey), oTable.TableName & "." & sKey)
                    ' The identity check below runs only for nullable key columns in the cloud
                    ' layout.
                    If Not bCloud OrElse Not oTable.Fields(sKey).AllowNull Then Continue For
                    ' In the cloud layout only a cloud key that the local layout already lists may stay nullable.
                    Assert.True(oTable.IDFieldName = sKey, oTable.TableName & "." & sKey)
                Next
                ' The local key columns must be NOT NULL in both layouts.
                For Each sKey In oTable.PrimaryKeyDefinition.Split(","c)
                    Assert.False(oTable.Fields(sKey).AllowNull, oTable.TableName & "." & sKey)
                Next
            Next
        End Sub)
    End Sub

    <Fact>
    Public Sub Fields_HoldEveryColumnOfTheIndexesAndConstraints()
        InEachLayout(Sub(bCloud)
            Dim oTables As New clsTables
            Dim oIndexes As New clsMultiIndexes(bCloud)
            For i As Integer = 0 To oIndexes.Count - 1
                ' Each part is a column followed by an optional word, so " Datum DESC" is trimmed,
                ' split at the blank, and gives "Datum".
                For Each sPart In oIndexes(i).MultiIndexSQL.Split(","c)
                    Dim sColumn As String = sPart.Trim.Split(" "c)(0)
                    ' If TableByName returns Nothing for the index's table, this line throws and
                    ' fails the test.
                    Assert.True(oTables.TableByName(oIndexes(i).TableName).Fields.Contains(sColumn), oIndexes(i).Name & ": " & sColumn)
                Next
            Next
            Dim oConstraints As New clsConstraints
            For i As Integer = 0 To oConstraints.Count - 1
                Assert.True(oTables.TableByName(oConstraints(i).PrimaryTableName).Fields.Contains(oConstraints(i).PrimaryFieldName))
                Assert.True(oTables.TableByName(oConstraints(i).ForeignTableName).Fields.Contains(oConstraints(i).ForeignFieldName))
            Next
        End Sub)
    End Sub

    <Fact>
    Public Sub Fields_DeletedRecordsGetTheirCloudKeyOnlyInTheCloud()
        ' In the local layout tblDeletedRecords has no GUID_Deleted.
        Assert.False(New clsTables().Table(clsTables.eTables.tblDeletedRecords).Fields.Contains("GUID_Deleted"))
        clsTables.cIsCloudDB = True
        Try
            Dim oFields As clsFields = New clsTables().Table(clsTables.eTables.tblDeletedRecords).Fields
            Assert.Equal(GetType(Guid), oFields("GUID_Deleted").DataType)
            Assert.False(oFields("GUID_Deleted").AllowNull)
            Assert.Equal(GetType(Integer), oFields("ID_Cloud").DataType)
            ' In the cloud layout ID_DR stays NOT NULL as well.
            Assert.False(oFields("ID_DR").AllowNull)
        Finally
            clsTables.cIsCloudDB = False
        End Try
    End Sub

    <Fact>
    Public Sub Fields_EditableAndReferenceColumnsAreAddedOnce()
        Dim oTables As New clsTables
        ' Uses "=", which is case-sensitive, to count exact names; a column added twice gives 2.
        Dim CountOf = Function(oTable As clsTable, sName As String) Enumerable.Range(0, oTable.Fields.Count).Count(Function(i) oTable.Fields(i).FieldName = sName)

        Dim oAtlas As clsTable = oTables(clsTables.eTables.tblAtlas)
        Assert.Equal(1, CountOf(oAtlas, "Flag_Deleted"))
        Assert.Equal(1, CountOf(oAtlas, "Flag_Visible"))
        Assert.True(oAtlas.Fields.Contains("Flag_DownloadQuery"))
        Assert.False(oAtlas.Fields.Contains("ID_Sort"))
        ' Only the text column is marked IsIntelliSense, not the key.
        Assert.True(oAtlas.Fields("Atlas").IsIntelliSense)
        Assert.False(oAtlas.Fields("GUID_Atlas").IsIntelliSense)

        Dim oUser As clsTable = oTables(clsTables.eTables.tblUser)
        Assert.Equal(GetType(String), oUser.Fields("Telefon").DataType)
        ' An empty name matches no field.
        Assert.False(oUser.Fields.Contains(""))

        Dim oAlter As clsTable = oTables(clsTables.eTables.tblAlter)
        Assert.True(oAlter.Fields.Contains("ID_Sort"))
        Assert.True(oAlter.Fields.Contains("Flag_Deprecated"))
        Assert.False(oTables(clsTables.eTables.tblArtenDetails).Fields.Contains("ID_Sort"))
        Assert.False(oTables(clsTables.eTables.tblSpezielleArtengruppen).Fields.Contains("ID_Sort"))
        Assert.True(oTables(clsTables.eTables.tblUserFields).Fields.Contains("Flag_Visible"))
    End Sub

    <Fact>
    Public Sub Fields_TypesOfTheCatalogueColumns()
        Dim oTables As New clsTables
        Dim oDaten As clsFields = oTables(clsTables.eTables.tblDaten).Fields
        Assert.Equal(GetType(Decimal), oDaten("xWGS84").DataType)
        ' xWGS84 is a Decimal with a precision of 14.
        Assert.Equal(14, oDaten("xWGS84").Decimal_Precision)
        Assert.Equal(GetType(Double), oDaten("Masse").DataType)
        Assert.Equal(GetType(Date), oDaten("Datum").DataType)
        Assert.Equal(GetType(Boolean), oDaten("Allochthonie").DataType)
        Assert.Equal(GetType(Guid), oDaten("GUID_Bestimmer").DataType)
        Assert.Equal(GetType(Integer), oDaten("Jahr").DataType)
        Assert.Equal(GetType(String), oDaten("MTB").DataType)
        Assert.Equal(GetType(String), oTables(clsTables.eTables.tblMerkmal).Fields("Merkmal").DataType)

        Dim oArten As clsFields = oTables(clsTables.eTables.tblArten).Fields
        ' tblArten must hold each column of these series.
        For Each sName In {"RL20001", "RL20016", "Flag_7", "Modul_15", "Euring", "BirdBase", "Art_Spanish"}
            Assert.True(oArten.Contains(sName), sName)
        Next
    End Sub

    <Fact>
    Public Sub MemoAndUnicodeFields()
        Dim oTables As New clsTables
        Dim oParameter As clsTable = oTables(clsTables.eTables.tblParameter)
        ' The _Upper lists are the same names in upper case.
        Assert.Equal({"Wert"}, oParameter.MemoFields)
        Assert.Equal({"WERT"}, oParameter.MemoFields_Upper)
        Assert.Equal({"Wert"}, oParameter.UnicodeFields)
        Assert.Equal({"WERT"}, oParameter.UnicodeFields_Upper)

        Dim oArten As clsTable = oTables(clsTables.eTables.tblArten)
        Assert.Empty(oArten.MemoFields)
        Assert.Equal({"Art_User"}, oArten.UnicodeFields)
        Assert.Equal({"Bemerkung"}, oTables(clsTables.eTables.tblDaten).MemoFields)
    End Sub

    <Fact>
    Public Sub FieldsSQL_ListsTheColumnsForEachSystem()
        Dim oParameter As clsTable = New clsTables().Table(clsTables.eTables.tblParameter)

        ' Each system quotes aliases its own way: SQL Server uses brackets and casts the memo
        ' column to NVARCHAR(4000), MySQL uses double quotes, Access brackets, Oracle single
        ' quotes. A dot is added only when the schema lacks one, so "dbo" gives "dbo.tblParameter"
        ' and "x." gives "x.tblParameter".
        Assert.Equal("dbo.tblParameter.ID_Parameter AS [ID_Parameter],CAST (dbo.tblParameter.Wert AS NVARCHAR(4000)) AS [Wert]",
                     oParameter.FieldsSQL("dbo", False, False, eDBMS.SQLServer))
        Assert.Equal("tblParameter.ID_Parameter AS ""ID_Parameter"",tblParameter.Wert AS ""Wert""",
                     oParameter.FieldsSQL("", False, False, eDBMS.MySQL))
        Assert.Equal("x.tblParameter.ID_Parameter AS [ID_Parameter],x.tblParameter.Wert AS [Wert]",
                     oParameter.FieldsSQL("x.", False, False, eDBMS.Access))
        ' The fifth argument names the columns to leave out. Leaving out both columns gives "".
        Assert.Equal("tblParameter.Wert AS 'Wert'",
                     oParameter.FieldsSQL("", False, False, eDBMS.Oracle, New List(Of String) From {"ID_Parameter"}))
        Assert.Equal("", oParameter.FieldsSQL("", False, False, eDBMS.SQLite, New List(Of String) From {"ID_Parameter", "Wert"}))
    End Sub

    <Fact>
    Public Sub FieldsSQL_CaptionsAndOnlySQLFields()
        Dim oAtlas As clsTable = New clsTables().Table(clsTables.eTables.tblAtlas)

        ' With the third argument True, the aliases are the field captions instead of the column
        ' names.
        Dim sCaptions As String = oAtlas.FieldsSQL("", False, True, eDBMS.SQLite)
        Assert.Contains("tblAtlas.Flag_Visible AS ""Sichtbar""", sCaptions)
        Assert.Contains("tblAtlas.Date_Service_Upload AS ""Serverdatum_Upload""", sCaptions)
        ' With the second argument True, Date_Service_Upload and Flag_DownloadQuery are left out
        ' of the list.
        Dim sSQLOnly As String = oAtlas.FieldsSQL("", True, False, eDBMS.SQLite)
        Assert.StartsWith("tblAtlas.GUID_Atlas AS ""GUID_Atlas"",", sSQLOnly)
        Assert.DoesNotContain("Date_Service_Upload", sSQLOnly)
        Assert.DoesNotContain("Flag_DownloadQuery", sSQLOnly)
    End Sub

    <Fact>
    Public Sub Field_IndexNameDefaultValueLengthAndNumeric()
        Dim oField As New clsField("tblDatenZusatz", "Flugstrecke", "Flugstrecke", GetType(Double))
        ' The default index name comes from GetIndexName. Setting blanks brings the default back,
        ' and a 40-character name is cut to 30.
        Assert.Equal("I_DatenZusatz_Flugstrecke", oField.IndexName)
        oField.IndexName = "   "
        Assert.Equal(clsFunctions.GetIndexName("tblDatenZusatz", "Flugstrecke"), oField.IndexName)
        oField.IndexName = New String("x"c, 40)
        Assert.Equal(New String("x"c, 30), oField.IndexName)

        Assert.True(oField.IsColumnNumeric)
        ' A numeric field reports length 0, but the value it was given is kept: switching DataType
        ' to String brings back 50.
        oField.FieldLength = 50
        Assert.Equal(0, oField.FieldLength)
        oField.DataType = GetType(String)
        Assert.Equal(50, oField.FieldLength)
        Assert.False(oField.IsColumnNumeric)
        ' A String field without a length gets 255.
        Assert.Equal(255, New clsField("t", "s", "s", GetType(String)).FieldLength)

        ' A Long column gets "0" and an Integer column gets "". A Boolean gets "0", a Date gets
        ' "", and a value that is set is trimmed.
        Assert.Equal("0", New clsField("tbl", " id_Owner", "", GetType(Long)).DefaultValue)
        Assert.Equal("", New clsField("tbl", "Anzahl", "", GetType(Integer)).DefaultValue)
        Assert.Equal("0", New clsField("tbl", "Flag", "", GetType(Boolean)).DefaultValue)
        Assert.Equal("", New clsField("tbl", "Datum", "", GetType(Date)).DefaultValue)
        Assert.Equal("1", New clsField("tbl", "Flag", "", GetType(Boolean)) With {.DefaultValue = " 1 "}.DefaultValue)
        ' Flag_Visible of tblAlter defaults to "1".
        Assert.Equal("1", New clsTables().Table(clsTables.eTables.tblAlter).Fields("Flag_Visible").DefaultValue)
    End Sub

End Class
