''' <summary>
''' Pins the content of the catalogue classes, meaning SQL statements, deleted objects, multi-column
''' indexes, constraints, triggers, trigger procedures and views, by their counts and their first
''' and last entries. Each catalogue is built with New, and its indexer must return Nothing rather
''' than throw for an index equal to Count or below zero. Two tests cross-check catalogues. The
''' table deletions of version 210 must match clsTables.CountReferenceTables. Each procedure that a
''' PostgreSQL trigger calls must appear in clsTriggerProcedures. Adding, removing or reordering any
''' entry changes the fixed counts and positions asserted here.
''' </summary>
Public Class CataloguesTests

    <Fact>
    Public Sub SQLStatements_AreListedAndIndexed()
        Dim oStatements As New clsSQLStatements
        Assert.Equal(243, oStatements.Count)
        Assert.Equal("ALTER TABLE tblVersion ALTER COLUMN StdEPSG VARCHAR(255)", oStatements(0).SQLStatement)
        Assert.Equal("tblVersion", oStatements(0).TableName)
        Assert.Equal(eDBMS.SQLServer, oStatements(0).DBMS)
        Assert.Equal(clsSQLStatement.eWorkTime.AfterSpecialFunctions, oStatements(0).WorkTime)
        Assert.Equal(clsSQLStatement.eWorkTime.AfterTableStructure, oStatements(1).WorkTime)
        Assert.Equal("tblRingserien", oStatements(oStatements.Count - 1).TableName)
        Assert.Null(oStatements(oStatements.Count))
        Assert.Null(oStatements(-1))
    End Sub

    <Fact>
    Public Sub DeletedObjects_ListEveryReferenceTableOnce()
        Dim oDeleted As New clsDeletedObjects
        Dim oTables As New clsTables
        Assert.Equal(306, oDeleted.Count)
        Assert.Equal(clsDeletedObject.eType.Constraint, oDeleted(0).Type)
        Assert.Equal(eDBMS.MsAccess, oDeleted(0).DBMS)
        Assert.Null(oDeleted(oDeleted.Count))
        Assert.Null(oDeleted(-1))

        Dim liReferenz As New List(Of String)
        For i As Integer = 0 To oDeleted.Count - 1
            ' Every table deletion tagged with version 210 must be scheduled BeforeTableStructure,
            ' and these deletions are gathered by name.
            If oDeleted(i).TableVersion = 210 AndAlso oDeleted(i).Type = clsDeletedObject.eType.Table Then
                Assert.Equal(clsDeletedObject.eWorkTime.BeforeTableStructure, oDeleted(i).WorkTime)
                liReferenz.Add(oDeleted(i).Name)
            End If
        Next
        ' There must be exactly as many such deletions as reference tables, and no name may
        ' repeat, so each reference table is dropped once.
        Assert.Equal(oTables.CountReferenceTables, liReferenz.Count)
        Assert.Equal(liReferenz.Count, liReferenz.Distinct.Count)
        ' tblUserRefList must come directly before tblUserFields; if it sits at position 5,
        ' tblUserFields must sit at 6.
        Assert.Equal(liReferenz.IndexOf("tblUserRefList") + 1, liReferenz.IndexOf("tblUserFields"))
    End Sub

    <Fact>
    Public Sub MultiIndexes_DifferByLayout()
        ' The constructor argument picks the layout: False gives the local list of 23 indexes,
        ' True the cloud list of 37.
        Dim oLocal As New clsMultiIndexes(False)
        Dim oCloud As New clsMultiIndexes(True)
        Assert.Equal(23, oLocal.Count)
        Assert.Equal(37, oCloud.Count)
        Assert.True(oLocal(0).IsDeleteIndexOnCheck)
        Assert.Equal("Index_Error", oLocal(oLocal.Count - 1).Name)
        Assert.True(oCloud(oCloud.Count - 1).IsUnique)
        Assert.Equal("tblSammlung", oCloud(oCloud.Count - 1).TableName)
        Assert.Null(oLocal(oLocal.Count))
        Assert.Null(oCloud(-1))
    End Sub

    <Fact>
    Public Sub Constraints_NameThemselves()
        Dim oConstraints As New clsConstraints
        Assert.Equal(2, oConstraints.Count)
        Assert.Equal("FK_tblGeometrie_GUID_Ort", oConstraints(1).ConstraintName)
        Assert.Equal("tblGeometrieDetails", oConstraints(1).ForeignTableName)
        Assert.Null(oConstraints(2))
        ' A ConstraintName of only blanks is replaced by "FK_" plus the first two text arguments,
        ' so "A" and "B" give "FK_A_B". A given name is trimmed.
        Assert.Equal("FK_A_B", New clsConstraint(1, "A", "B", "C", "D", ConstraintName:="  ").ConstraintName)
        Assert.Equal("FK_Eigen", New clsConstraint(1, "A", "B", "C", "D", ConstraintName:=" FK_Eigen ").ConstraintName)
    End Sub

    <Fact>
    Public Sub Triggers_AreBuiltForEachSystem()
        Dim oTriggers As New clsTriggers
        Assert.Equal(123, oTriggers.Count)
        Assert.Equal("MBCS_tblDaten_Update_Coords", oTriggers(0).Name)
        Assert.Equal(eDBMS.SQLServer_2000, oTriggers(0).DBMS)
        Assert.True(oTriggers(0).IsDeleteTriggerOnCheck)
        Assert.Null(oTriggers(oTriggers.Count))

        Dim oLast As clsTrigger = oTriggers(oTriggers.Count - 1)
        Assert.Equal("MBCS_tblDatenWetter_LockStatus_Delete", oLast.Name)
        Assert.Equal(eDBMS.PostgreSQL, oLast.DBMS)
        Assert.Contains("MBCS_LockStatus_Old_GUID_Daten()", oLast.SQLStatement)
        For i As Integer = 0 To oTriggers.Count - 1
            ' Every Oracle trigger name must have at most 30 characters, and the name is passed as
            ' the failure message.
            If oTriggers(i).DBMS = eDBMS.Oracle Then Assert.True(oTriggers(i).Name.Length <= 30, oTriggers(i).Name)
        Next

        ' An UPDATE of several rows clears the derived rows of every one of them.
        Assert.Contains("DELETE FROM tblDatenGeometrie WHERE GUID_Daten IN (SELECT GUID_Daten FROM INSERTED)", oTriggers(0).SQLStatement)
        ' Each of the triggers at 0, 3 and 6 deletes with IN over all of INSERTED, not by one key
        ' value.
        Assert.Contains("DELETE FROM tblDatenRegionen WHERE GUID_Daten IN (SELECT GUID_Daten FROM INSERTED)", oTriggers(3).SQLStatement)
        Assert.Contains("DELETE FROM tblGeometrieGeometrie WHERE GUID_Ort IN (SELECT GUID_Ort FROM INSERTED)", oTriggers(6).SQLStatement)
    End Sub

    <Fact>
    Public Sub TriggerProcedures_CoverEveryLockedKey()
        Dim oProcedures As New clsTriggerProcedures
        Assert.Equal(10, oProcedures.Count)
        Assert.Equal("MBCS_Update_Coords_Daten", oProcedures(0).Name)
        Assert.Equal("MBCS_LockStatus_Old_GUID_Beobachter", oProcedures(9).Name)
        Assert.Contains("OLD.GUID_Beobachter", oProcedures(9).TriggerProcedureSQL)
        ' A coordinate set from or to NULL counts as a change.
        Assert.Contains("IF OLD.xWGS84 IS DISTINCT FROM NEW.xWGS84 OR", oProcedures(0).TriggerProcedureSQL)
        ' "!=" gives NULL, not true, when one side is NULL. IS DISTINCT FROM treats NULL against a
        ' value as a change.
        Assert.DoesNotContain("!=", oProcedures(0).TriggerProcedureSQL)
        Assert.Null(oProcedures(10))

        Dim oTriggers As New clsTriggers
        For i As Integer = 0 To oTriggers.Count - 1
            If oTriggers(i).DBMS <> eDBMS.PostgreSQL Then Continue For
            ' Takes the text between "EXECUTE PROCEDURE " and the first "(", so "EXECUTE PROCEDURE
            ' MBCS_LockStatus_Old_GUID_Daten()" gives MBCS_LockStatus_Old_GUID_Daten. A PostgreSQL
            ' trigger without that phrase leaves Split with one element, and index 1 throws.
            Dim sProcedure As String = oTriggers(i).SQLStatement.Split({"EXECUTE PROCEDURE "}, StringSplitOptions.None)(1).Split("("c)(0)
            Assert.Contains(sProcedure, Enumerable.Range(0, oProcedures.Count).Select(Function(n) oProcedures(n).Name))
        Next
    End Sub

    <Fact>
    Public Sub Views_AreListedAndIndexed()
        Dim oViews As New clsViews
        Assert.Equal(12, oViews.Count)
        Assert.Equal("viewArten", oViews(0).Name)
        Assert.True(oViews(0).IsDeleteViewOnCheck)
        Assert.Equal(eDBMS.Access, oViews(0).DBMS)
        Assert.Equal("viewGISDaten", oViews(11).Name)
        Assert.Equal(eDBMS.ODBC, oViews(11).DBMS)
        ' The statement must join tblBeobachter under the alias tblBestimmer.
        Assert.Contains("tblBeobachter tblBestimmer", oViews(11).SQLStatement)
        Assert.Null(oViews(12))
        Assert.Null(oViews(-1))
    End Sub

End Class
