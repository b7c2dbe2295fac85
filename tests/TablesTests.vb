<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Each test builds its own clsTables, and the assembly-level setting above makes xUnit run these
''' tests one after another.
''' </summary>
Public Class TablesTests

    <Fact>
    Public Sub Catalogue_FindsTablesByPositionValueAndName()
        Dim oTables As New clsTables

        ' With 144 tables the valid positions are 0 to 143, which is why 144 and -1 are expected
        ' to return Nothing below instead of throwing.
        Assert.Equal(144, oTables.Count)
        Assert.Equal(436, oTables.TableVersion)
        Assert.Equal("tblArtenTyp", oTables(16).TableName)
        Assert.Equal("tblAtlas", oTables(17).TableName)
        Assert.Equal("tblUserQuerys", oTables(143).TableName)
        ' The same default indexer also takes an eTables member as well as a numeric position.
        Assert.Equal("tblDaten", oTables(clsTables.eTables.tblDaten).TableName)
        ' The lookup is expected to ignore surrounding blanks and letter case, so "  TBLDATEN "
        ' still finds tblDaten.
        Assert.Equal(clsTables.eTables.tblDaten, oTables.TableByName("  TBLDATEN ").Table)
        Assert.Null(oTables(144))
        Assert.Null(oTables(-1))
        Assert.Null(oTables.TableByName("tblGibtEsNicht"))
    End Sub

    <Fact>
    Public Sub Catalogue_EveryTableIsFoundAgainByItsName()
        Dim oTables As New clsTables
        ' Round trip over the whole catalogue: each name must be non-empty and lead back to the
        ' same eTables member.
        For i As Integer = 0 To oTables.Count - 1
            Dim oTable As clsTable = oTables(i)
            Assert.NotEqual("", oTable.TableName)
            Assert.Equal(oTable.Table, oTables.TableByName(oTable.TableName).Table)
        Next
    End Sub

    <Fact>
    Public Sub Groups_CountAndListTheSameTables()
        Dim oTables As New clsTables
        Dim nReferenz As Integer = 0
        Dim nEscape As Integer = 0
        For i As Integer = 0 To oTables.Count - 1
            ' Reference tables are checked first, so a reference table that also sets
            ' EscapeDeleteData counts only as reference because of the ElseIf.
            If oTables(i).IsReferenzDBTable Then
                nReferenz += 1
            ElseIf oTables(i).EscapeDeleteData Then
                nEscape += 1
            End If
        Next

        Assert.Equal(76, oTables.CountReferenceTables)
        Assert.Equal(nReferenz, oTables.CountReferenceTables)
        Assert.Contains("tblAlter", oTables.EditReferenceTables)
        Assert.DoesNotContain("tblArten", oTables.EditReferenceTables)
        Assert.DoesNotContain("tblDaten", oTables.EditReferenceTables)
        For Each bFirst In {True, False}
            ' For both the True and the False group, the reported count must match the length of
            ' the returned name list.
            Assert.Equal(oTables.CountDeleteDataTables(bFirst), oTables.DeleteDataTables(bFirst).Count)
        Next
        Assert.Contains("tblDatenZusatz", oTables.DeleteDataTables(True))
        Assert.Contains("tblDaten", oTables.DeleteDataTables(False))
        ' The four groups are expected to add up to all tables, so a table that falls into none or
        ' two of them breaks this sum.
        Assert.Equal(oTables.Count, nReferenz + nEscape + oTables.CountDeleteDataTables(True) + oTables.CountDeleteDataTables(False))
    End Sub

    <Fact>
    Public Sub Definition_CaptionAndKeys()
        Dim oTables As New clsTables

        Assert.Equal("Altersdefinition", oTables(clsTables.eTables.tblAlter).Caption)
        Assert.Equal("tblRinge", oTables(clsTables.eTables.tblRinge).Caption)

        ' Composite keys are comma-separated with no spaces, in column order.
        Assert.Equal("GUID_Daten,ID_User", oTables(clsTables.eTables.tblDatenDuplikate).PrimaryKeyDefinition)
        Assert.Equal("GUID_File", oTables(clsTables.eTables.tblFiles).PrimaryKeyDefinition)
        Assert.Equal("ID_Daten", oTables(clsTables.eTables.tblTrash).PrimaryKeyDefinition)

        Assert.Equal("ID_Bewertung_Art", oTables(clsTables.eTables.tblFFHLRTBewertungArten).PrimaryKeyDefinitionCloud)
        Assert.Equal("GUID_Deleted,ID_Cloud", oTables(clsTables.eTables.tblDeletedRecords).PrimaryKeyDefinitionCloud)
        Assert.Equal("ID_Daten", oTables(clsTables.eTables.tblDaten).PrimaryKeyDefinitionCloud)
        Assert.Equal("ID_Alter", oTables(clsTables.eTables.tblAlter).PrimaryKeyDefinitionCloud)
        Assert.Equal("GUID_Brief", oTables(clsTables.eTables.tblBriefe).PrimaryKeyDefinitionCloud)
        ' Cloud keys can differ from local ones: tblDatenDuplikate has the local key
        ' "GUID_Daten,ID_User" but an empty cloud key.
        Assert.Equal("", oTables(clsTables.eTables.tblDatenDuplikate).PrimaryKeyDefinitionCloud)
    End Sub

    <Fact>
    Public Sub Definition_BulkRemoveDoubleQuotes()
        Dim oTables As New clsTables
        Assert.False(oTables(clsTables.eTables.tblAlter).BulkRemoveDoubleQuotes)
        Assert.False(oTables(clsTables.eTables.tblUserSQL).BulkRemoveDoubleQuotes)
        Assert.True(oTables(clsTables.eTables.tblDaten).BulkRemoveDoubleQuotes)
    End Sub

    <Fact>
    Public Sub Definition_FlagsFollowTheFieldList()
        Dim oTables As New clsTables
        Dim oDaten As clsTable = oTables(clsTables.eTables.tblDaten)
        Dim oAlter As clsTable = oTables(clsTables.eTables.tblAlter)

        ' Tables are paired with opposite expected values so both outcomes of each flag are
        ' checked.
        Assert.True(oAlter.HasFlagVisible)
        Assert.True(oTables(clsTables.eTables.tblGeometrieReferenzen).HasFlagVisible)
        Assert.False(oDaten.HasFlagVisible)
        Assert.True(oDaten.HasFlagDeleted)
        Assert.False(oAlter.HasFlagDeleted)
        Assert.True(oDaten.HasDateChanged)
        Assert.False(oAlter.HasDateChanged)

        For i As Integer = 0 To oTables.Count - 1
            ' Over all tables, HasFlagKategorie must be True for tblArten and False for every
            ' other table.
            Assert.Equal(oTables(i).Table = clsTables.eTables.tblArten, oTables(i).HasFlagKategorie)
        Next
    End Sub

End Class
