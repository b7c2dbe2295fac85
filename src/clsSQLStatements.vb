' Builds a fixed in-memory catalogue of database maintenance statements and exposes it read-only
' by position. The constructor appends clsSQLStatement objects in source order. Each one carries a
' leading number, the SQL text, in some cases a table name, a target system from Enums.eDBMS and a
' WorkTime tag. Many changes are written once per SQL dialect, so the same column is altered with
' SQL Server, Access, Oracle or PostgreSQL syntax. Nothing here executes SQL: callers read Count
' and walk the default indexer, which yields Nothing for any index outside 0 to Count - 1. The
' list field is public, so any change a caller makes to it is seen at once by both members.
Imports NORNERIO.Standard.BaseClasses

''' <summary>
''' Holds no state besides the statement list. Every new instance runs the whole constructor again
''' and gets its own, separately built list with equal entries.
''' </summary>
Public Class clsSQLStatements

    ''' <summary>
    ''' Public and writable, so callers may add, remove or reorder entries after construction. The
    ''' indexer and Count read this list directly, so such edits show up immediately. If the field
    ''' is set to Nothing, Count and the indexer throw a NullReferenceException.
    ''' </summary>
    Public _SQLStatements As List(Of clsSQLStatement)

    ''' <summary>
    ''' Fills the catalogue in source order, and that order is also the index order the indexer
    ''' exposes. Entries are grouped under the version comments, usually one line per target system
    ''' for the same change. The leading number is not sorted across the list: for example, 299
    ''' entries sit between 293 entries. A caller that needs them ordered by that number has to sort
    ''' them itself.
    ''' </summary>
    Public Sub New()

        _SQLStatements = New List(Of clsSQLStatement)

        ' Clear on the list just created leaves it empty, so every index from 0 upward refers to
        ' an Add below. With the entries as written, index 0 is the SQL Server ALTER on
        ' tblVersion.
        _SQLStatements.Clear()

        ' MultiBase 5.0.0

        With _SQLStatements

            ' Uses the constructor overload that also takes a table name, and the name given
            ' matches the table in the SQL text. Like the tblParameter pair further down, it is
            ' tagged AfterSpecialFunctions rather than AfterTableStructure.
            .Add(New clsSQLStatement(206, "ALTER TABLE tblVersion ALTER COLUMN StdEPSG VARCHAR(255)", "tblVersion", Enums.eDBMS.SQLServer) With {.WorkTime = clsSQLStatement.eWorkTime.AfterSpecialFunctions})

            ' Each of these UPDATEs turns NULL into 0 and leaves every non-NULL value untouched,
            ' so running one a second time changes no row. For example, a flag column holding
            ' NULL, 1, NULL ends up as 0, 1, 0. They carry AllExceptExtern instead of a single
            ' system because plain UPDATE ... WHERE ... IS NULL needs no dialect variant.
            .Add(New clsSQLStatement(206, "UPDATE tblDaten SET Allochthonie = 0 WHERE Allochthonie IS NULL", Enums.eDBMS.AllExceptExtern) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(206, "UPDATE tblDaten SET Flag_Export = 0 WHERE Flag_Export IS NULL", Enums.eDBMS.AllExceptExtern) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(206, "UPDATE tblDaten SET Flag_LastImport = 0 WHERE Flag_LastImport IS NULL", Enums.eDBMS.AllExceptExtern) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(206, "UPDATE tblDaten SET Flag_Filter = 0 WHERE Flag_Filter IS NULL", Enums.eDBMS.AllExceptExtern) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(206, "UPDATE tblDaten SET Flag_Beringung = 0 WHERE Flag_Beringung IS NULL", Enums.eDBMS.AllExceptExtern) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(206, "UPDATE tblDaten SET Flag_Aggregiert = 0 WHERE Flag_Aggregiert IS NULL", Enums.eDBMS.AllExceptExtern) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(206, "UPDATE tblDaten SET Flag_Service = 0 WHERE Flag_Service IS NULL", Enums.eDBMS.AllExceptExtern) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            ' The doubled space before the equals sign means nothing to SQL, so this statement
            ' behaves exactly like its neighbours.
            .Add(New clsSQLStatement(206, "UPDATE tblDaten SET Flag  = 0 WHERE Flag IS NULL", Enums.eDBMS.AllExceptExtern) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})

            ' Flag_Deleted here, and Flag_Visible in the next four lines, get the same NULL-to-0
            ' treatment on four tables. An UPDATE on a column that does not exist fails, so these
            ' entries depend on running at a point where the column is already present.
            .Add(New clsSQLStatement(206, "UPDATE tblAtlas SET Flag_Deleted = 0 WHERE Flag_Deleted IS NULL", Enums.eDBMS.AllExceptExtern) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(206, "UPDATE tblBeobachter SET Flag_Deleted = 0 WHERE Flag_Deleted IS NULL", Enums.eDBMS.AllExceptExtern) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(206, "UPDATE tblHerkunft SET Flag_Deleted = 0 WHERE Flag_Deleted IS NULL", Enums.eDBMS.AllExceptExtern) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(206, "UPDATE tblSammlung SET Flag_Deleted = 0 WHERE Flag_Deleted IS NULL", Enums.eDBMS.AllExceptExtern) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(206, "UPDATE tblAtlas SET Flag_Visible = 0 WHERE Flag_Visible IS NULL", Enums.eDBMS.AllExceptExtern) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(206, "UPDATE tblBeobachter SET Flag_Visible = 0 WHERE Flag_Visible IS NULL", Enums.eDBMS.AllExceptExtern) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(206, "UPDATE tblHerkunft SET Flag_Visible = 0 WHERE Flag_Visible IS NULL", Enums.eDBMS.AllExceptExtern) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(206, "UPDATE tblSammlung SET Flag_Visible = 0 WHERE Flag_Visible IS NULL", Enums.eDBMS.AllExceptExtern) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})

            ' nvarchar(4000) is the largest length SQL Server accepts for nvarchar short of MAX.
            ' The Access twin on the next line turns the same column into Memo, the long-text
            ' type, under the same number 282.
            .Add(New clsSQLStatement(282, "ALTER TABLE tblParameter ALTER COLUMN Wert nvarchar(4000)", Enums.eDBMS.SQLServer) With {.WorkTime = clsSQLStatement.eWorkTime.AfterSpecialFunctions})
            .Add(New clsSQLStatement(282, "ALTER TABLE tblParameter ALTER COLUMN Wert Memo", Enums.eDBMS.ACCESS) With {.WorkTime = clsSQLStatement.eWorkTime.AfterSpecialFunctions})

            ' Decimal(18,8) keeps 18 digits in all, with 8 after the point, which leaves 10 before
            ' it. So 1234567890.12345678 fits, while 12345678901.0 does not, and the ALTER fails
            ' if a stored value needs more integer digits than that.
            .Add(New clsSQLStatement(293, "ALTER TABLE tblArtenRegion ALTER COLUMN xMinBBox Decimal(18,8)", Enums.eDBMS.SQLServer) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(293, "ALTER TABLE tblArtenRegion ALTER COLUMN xMaxBBox Decimal(18,8)", Enums.eDBMS.SQLServer) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(293, "ALTER TABLE tblArtenRegion ALTER COLUMN yMinBBox Decimal(18,8)", Enums.eDBMS.SQLServer) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(293, "ALTER TABLE tblArtenRegion ALTER COLUMN yMaxBBox Decimal(18,8)", Enums.eDBMS.SQLServer) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            ' These carry PostgreSQL13, which is a different enum name from the Postgresql used by
            ' later groups. A filter that compares against one of them will not match the other
            ' unless the enum gives both the same value.
            .Add(New clsSQLStatement(293, "ALTER TABLE tblArtenRegion ALTER COLUMN xMinBBox Decimal(18,8)", Enums.eDBMS.PostgreSQL13) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(293, "ALTER TABLE tblArtenRegion ALTER COLUMN xMaxBBox Decimal(18,8)", Enums.eDBMS.PostgreSQL13) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(293, "ALTER TABLE tblArtenRegion ALTER COLUMN yMinBBox Decimal(18,8)", Enums.eDBMS.PostgreSQL13) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(293, "ALTER TABLE tblArtenRegion ALTER COLUMN yMaxBBox Decimal(18,8)", Enums.eDBMS.PostgreSQL13) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            ' The Access variants store the same four bounding-box columns as DOUBLE. They carry
            ' 299, while their SQL Server, PostgreSQL13 and Oracle siblings carry 293, so anything
            ' keyed on the number treats them as a separate step.
            .Add(New clsSQLStatement(299, "ALTER TABLE tblArtenRegion ALTER COLUMN xMinBBox DOUBLE", Enums.eDBMS.ACCESS) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(299, "ALTER TABLE tblArtenRegion ALTER COLUMN xMaxBBox DOUBLE", Enums.eDBMS.ACCESS) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(299, "ALTER TABLE tblArtenRegion ALTER COLUMN yMinBBox DOUBLE", Enums.eDBMS.ACCESS) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(299, "ALTER TABLE tblArtenRegion ALTER COLUMN yMaxBBox DOUBLE", Enums.eDBMS.ACCESS) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            ' Oracle form of the same change: MODIFY instead of ALTER COLUMN, and NUMBER(18,8) in
            ' place of Decimal(18,8). Unquoted identifiers are case-insensitive in Oracle, so the
            ' upper-case table name reaches the same table as the mixed-case spelling used
            ' elsewhere.
            .Add(New clsSQLStatement(293, "ALTER TABLE TBLARTENREGION MODIFY xMinBBox NUMBER(18,8)", Enums.eDBMS.Oracle) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(293, "ALTER TABLE TBLARTENREGION MODIFY xMaxBBox NUMBER(18,8)", Enums.eDBMS.Oracle) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(293, "ALTER TABLE TBLARTENREGION MODIFY yMinBBox NUMBER(18,8)", Enums.eDBMS.Oracle) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(293, "ALTER TABLE TBLARTENREGION MODIFY yMaxBBox NUMBER(18,8)", Enums.eDBMS.Oracle) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})

            ' Decimal(18,14) leaves only 18 - 14 = 4 digits before the point, so values up to
            ' 9999.99999999999999 in magnitude fit. A value such as 180.5 fits, while 12345.0
            ' would make the ALTER fail. tblTrash receives identical changes in every dialect,
            ' keeping its two coordinate columns the same type as those of tblDaten.
            .Add(New clsSQLStatement(293, "ALTER TABLE tblDaten ALTER COLUMN xWGS84 Decimal(18,14)", Enums.eDBMS.SQLServer) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(293, "ALTER TABLE tblDaten ALTER COLUMN yWGS84 Decimal(18,14)", Enums.eDBMS.SQLServer) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(293, "ALTER TABLE tblTrash ALTER COLUMN xWGS84 Decimal(18,14)", Enums.eDBMS.SQLServer) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(293, "ALTER TABLE tblTrash ALTER COLUMN yWGS84 Decimal(18,14)", Enums.eDBMS.SQLServer) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            ' Access mirror of the four lines above, again using DOUBLE and number 299 instead of
            ' a fixed-scale decimal.
            .Add(New clsSQLStatement(299, "ALTER TABLE tblDaten ALTER COLUMN xWGS84 DOUBLE", Enums.eDBMS.ACCESS) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(299, "ALTER TABLE tblDaten ALTER COLUMN yWGS84 DOUBLE", Enums.eDBMS.ACCESS) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(299, "ALTER TABLE tblTrash ALTER COLUMN xWGS84 DOUBLE", Enums.eDBMS.ACCESS) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(299, "ALTER TABLE tblTrash ALTER COLUMN yWGS84 DOUBLE", Enums.eDBMS.ACCESS) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            ' Oracle mirror with NUMBER(18,14), which has the same limit of 4 integer digits as
            ' the SQL Server Decimal(18,14).
            .Add(New clsSQLStatement(293, "ALTER TABLE TBLDATEN MODIFY xWGS84 NUMBER(18,14)", Enums.eDBMS.Oracle) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(293, "ALTER TABLE TBLDATEN MODIFY yWGS84 NUMBER(18,14)", Enums.eDBMS.Oracle) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(293, "ALTER TABLE TBLTRASH MODIFY xWGS84 NUMBER(18,14)", Enums.eDBMS.Oracle) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(293, "ALTER TABLE TBLTRASH MODIFY yWGS84 NUMBER(18,14)", Enums.eDBMS.Oracle) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})

            ' Covers fourteen columns: X, Y and six Raster pairs numbered 0 to 5. The padding
            ' spaces after the column names are ignored by SQL. Later SQL Server entries change
            ' these columns again: the Raster columns become FLOAT(53) under 303, and all fourteen
            ' become DECIMAL(18,8) under 321. So if every entry runs in list order, the type set
            ' here is not the final one.
            .Add(New clsSQLStatement(293, "ALTER TABLE tblDatenGeometrie ALTER COLUMN X          Decimal(18,14)", Enums.eDBMS.SQLServer) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(293, "ALTER TABLE tblDatenGeometrie ALTER COLUMN Y          Decimal(18,14)", Enums.eDBMS.SQLServer) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(293, "ALTER TABLE tblDatenGeometrie ALTER COLUMN Raster_0_X Decimal(18,14)", Enums.eDBMS.SQLServer) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(293, "ALTER TABLE tblDatenGeometrie ALTER COLUMN Raster_0_Y Decimal(18,14)", Enums.eDBMS.SQLServer) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(293, "ALTER TABLE tblDatenGeometrie ALTER COLUMN Raster_1_X Decimal(18,14)", Enums.eDBMS.SQLServer) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(293, "ALTER TABLE tblDatenGeometrie ALTER COLUMN Raster_1_Y Decimal(18,14)", Enums.eDBMS.SQLServer) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(293, "ALTER TABLE tblDatenGeometrie ALTER COLUMN Raster_2_X Decimal(18,14)", Enums.eDBMS.SQLServer) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(293, "ALTER TABLE tblDatenGeometrie ALTER COLUMN Raster_2_Y Decimal(18,14)", Enums.eDBMS.SQLServer) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(293, "ALTER TABLE tblDatenGeometrie ALTER COLUMN Raster_3_X Decimal(18,14)", Enums.eDBMS.SQLServer) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(293, "ALTER TABLE tblDatenGeometrie ALTER COLUMN Raster_3_Y Decimal(18,14)", Enums.eDBMS.SQLServer) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(293, "ALTER TABLE tblDatenGeometrie ALTER COLUMN Raster_4_X Decimal(18,14)", Enums.eDBMS.SQLServer) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(293, "ALTER TABLE tblDatenGeometrie ALTER COLUMN Raster_4_Y Decimal(18,14)", Enums.eDBMS.SQLServer) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(293, "ALTER TABLE tblDatenGeometrie ALTER COLUMN Raster_5_X Decimal(18,14)", Enums.eDBMS.SQLServer) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(293, "ALTER TABLE tblDatenGeometrie ALTER COLUMN Raster_5_Y Decimal(18,14)", Enums.eDBMS.SQLServer) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})

            ' Access versions of the same fourteen columns as DOUBLE. No later entry in this list
            ' touches these Access columns again, so DOUBLE stays their last listed type.
            .Add(New clsSQLStatement(299, "ALTER TABLE tblDatenGeometrie ALTER COLUMN X          DOUBLE", Enums.eDBMS.ACCESS) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(299, "ALTER TABLE tblDatenGeometrie ALTER COLUMN Y          DOUBLE", Enums.eDBMS.ACCESS) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(299, "ALTER TABLE tblDatenGeometrie ALTER COLUMN Raster_0_X DOUBLE", Enums.eDBMS.ACCESS) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(299, "ALTER TABLE tblDatenGeometrie ALTER COLUMN Raster_0_Y DOUBLE", Enums.eDBMS.ACCESS) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(299, "ALTER TABLE tblDatenGeometrie ALTER COLUMN Raster_1_X DOUBLE", Enums.eDBMS.ACCESS) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(299, "ALTER TABLE tblDatenGeometrie ALTER COLUMN Raster_1_Y DOUBLE", Enums.eDBMS.ACCESS) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(299, "ALTER TABLE tblDatenGeometrie ALTER COLUMN Raster_2_X DOUBLE", Enums.eDBMS.ACCESS) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(299, "ALTER TABLE tblDatenGeometrie ALTER COLUMN Raster_2_Y DOUBLE", Enums.eDBMS.ACCESS) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(299, "ALTER TABLE tblDatenGeometrie ALTER COLUMN Raster_3_X DOUBLE", Enums.eDBMS.ACCESS) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(299, "ALTER TABLE tblDatenGeometrie ALTER COLUMN Raster_3_Y DOUBLE", Enums.eDBMS.ACCESS) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(299, "ALTER TABLE tblDatenGeometrie ALTER COLUMN Raster_4_X DOUBLE", Enums.eDBMS.ACCESS) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(299, "ALTER TABLE tblDatenGeometrie ALTER COLUMN Raster_4_Y DOUBLE", Enums.eDBMS.ACCESS) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(299, "ALTER TABLE tblDatenGeometrie ALTER COLUMN Raster_5_X DOUBLE", Enums.eDBMS.ACCESS) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(299, "ALTER TABLE tblDatenGeometrie ALTER COLUMN Raster_5_Y DOUBLE", Enums.eDBMS.ACCESS) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})

            ' Oracle versions with NUMBER(18,14). The 321 group further down sets these same
            ' Oracle columns to an 18,8 scale.
            .Add(New clsSQLStatement(293, "ALTER TABLE TBLDATENGEOMETRIE MODIFY X                 NUMBER(18,14)", Enums.eDBMS.Oracle) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(293, "ALTER TABLE TBLDATENGEOMETRIE MODIFY Y                 NUMBER(18,14)", Enums.eDBMS.Oracle) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(293, "ALTER TABLE TBLDATENGEOMETRIE MODIFY Raster_0_X        NUMBER(18,14)", Enums.eDBMS.Oracle) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(293, "ALTER TABLE TBLDATENGEOMETRIE MODIFY Raster_0_Y        NUMBER(18,14)", Enums.eDBMS.Oracle) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(293, "ALTER TABLE TBLDATENGEOMETRIE MODIFY Raster_1_X        NUMBER(18,14)", Enums.eDBMS.Oracle) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(293, "ALTER TABLE TBLDATENGEOMETRIE MODIFY Raster_1_Y        NUMBER(18,14)", Enums.eDBMS.Oracle) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(293, "ALTER TABLE TBLDATENGEOMETRIE MODIFY Raster_2_X        NUMBER(18,14)", Enums.eDBMS.Oracle) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(293, "ALTER TABLE TBLDATENGEOMETRIE MODIFY Raster_2_Y        NUMBER(18,14)", Enums.eDBMS.Oracle) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(293, "ALTER TABLE TBLDATENGEOMETRIE MODIFY Raster_3_X        NUMBER(18,14)", Enums.eDBMS.Oracle) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(293, "ALTER TABLE TBLDATENGEOMETRIE MODIFY Raster_3_Y        NUMBER(18,14)", Enums.eDBMS.Oracle) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(293, "ALTER TABLE TBLDATENGEOMETRIE MODIFY Raster_4_X        NUMBER(18,14)", Enums.eDBMS.Oracle) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(293, "ALTER TABLE TBLDATENGEOMETRIE MODIFY Raster_4_Y        NUMBER(18,14)", Enums.eDBMS.Oracle) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(293, "ALTER TABLE TBLDATENGEOMETRIE MODIFY Raster_5_X        NUMBER(18,14)", Enums.eDBMS.Oracle) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(293, "ALTER TABLE TBLDATENGEOMETRIE MODIFY Raster_5_Y        NUMBER(18,14)", Enums.eDBMS.Oracle) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})

            ' tblGeometrie uses Decimal(18,14) for its bounding box, so it keeps only 4 integer
            ' digits. By contrast, tblArtenRegion above uses Decimal(18,8) for the same-named
            ' columns, which leaves 10 integer digits. A bounding-box value of 25000.5 would
            ' therefore fit tblArtenRegion but not tblGeometrie.
            .Add(New clsSQLStatement(293, "ALTER TABLE tblGeometrie ALTER COLUMN xWGS84   Decimal(18,14)", Enums.eDBMS.SQLServer) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(293, "ALTER TABLE tblGeometrie ALTER COLUMN yWGS84   Decimal(18,14)", Enums.eDBMS.SQLServer) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(293, "ALTER TABLE tblGeometrie ALTER COLUMN xMinBBox Decimal(18,14)", Enums.eDBMS.SQLServer) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(293, "ALTER TABLE tblGeometrie ALTER COLUMN xMaxBBox Decimal(18,14)", Enums.eDBMS.SQLServer) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(293, "ALTER TABLE tblGeometrie ALTER COLUMN yMinBBox Decimal(18,14)", Enums.eDBMS.SQLServer) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(293, "ALTER TABLE tblGeometrie ALTER COLUMN yMaxBBox Decimal(18,14)", Enums.eDBMS.SQLServer) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})

            ' Access mirror for tblGeometrie, with every coordinate and bounding-box column set to
            ' DOUBLE under 299.
            .Add(New clsSQLStatement(299, "ALTER TABLE tblGeometrie ALTER COLUMN xWGS84   DOUBLE", Enums.eDBMS.ACCESS) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(299, "ALTER TABLE tblGeometrie ALTER COLUMN yWGS84   DOUBLE", Enums.eDBMS.ACCESS) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(299, "ALTER TABLE tblGeometrie ALTER COLUMN xMinBBox DOUBLE", Enums.eDBMS.ACCESS) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(299, "ALTER TABLE tblGeometrie ALTER COLUMN xMaxBBox DOUBLE", Enums.eDBMS.ACCESS) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(299, "ALTER TABLE tblGeometrie ALTER COLUMN yMinBBox DOUBLE", Enums.eDBMS.ACCESS) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(299, "ALTER TABLE tblGeometrie ALTER COLUMN yMaxBBox DOUBLE", Enums.eDBMS.ACCESS) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})

            ' Oracle mirror for tblGeometrie with NUMBER(18,14), which has the same
            ' 4-integer-digit limit as the SQL Server lines.
            .Add(New clsSQLStatement(293, "ALTER TABLE TBLGEOMETRIE MODIFY xWGS84    NUMBER(18,14)", Enums.eDBMS.Oracle) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(293, "ALTER TABLE TBLGEOMETRIE MODIFY yWGS84    NUMBER(18,14)", Enums.eDBMS.Oracle) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(293, "ALTER TABLE TBLGEOMETRIE MODIFY xMinBBox  NUMBER(18,14)", Enums.eDBMS.Oracle) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(293, "ALTER TABLE TBLGEOMETRIE MODIFY xMaxBBox  NUMBER(18,14)", Enums.eDBMS.Oracle) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(293, "ALTER TABLE TBLGEOMETRIE MODIFY yMinBBox  NUMBER(18,14)", Enums.eDBMS.Oracle) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(293, "ALTER TABLE TBLGEOMETRIE MODIFY yMaxBBox  NUMBER(18,14)", Enums.eDBMS.Oracle) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})

            ' tblUserMaps uses Decimal(18,8), which allows up to 10 digits before the point and 8
            ' after it.
            .Add(New clsSQLStatement(293, "ALTER TABLE tblUserMaps ALTER COLUMN X   Decimal(18,8)", Enums.eDBMS.SQLServer) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(293, "ALTER TABLE tblUserMaps ALTER COLUMN Y   Decimal(18,8)", Enums.eDBMS.SQLServer) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(293, "ALTER TABLE tblUserMaps ALTER COLUMN nX1 Decimal(18,8)", Enums.eDBMS.SQLServer) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(293, "ALTER TABLE tblUserMaps ALTER COLUMN nY1 Decimal(18,8)", Enums.eDBMS.SQLServer) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(293, "ALTER TABLE tblUserMaps ALTER COLUMN nX2 Decimal(18,8)", Enums.eDBMS.SQLServer) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(293, "ALTER TABLE tblUserMaps ALTER COLUMN nY2 Decimal(18,8)", Enums.eDBMS.SQLServer) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})

            ' Access mirror for tblUserMaps using DOUBLE under number 299.
            .Add(New clsSQLStatement(299, "ALTER TABLE tblUserMaps ALTER COLUMN X   DOUBLE", Enums.eDBMS.ACCESS) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(299, "ALTER TABLE tblUserMaps ALTER COLUMN Y   DOUBLE", Enums.eDBMS.ACCESS) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(299, "ALTER TABLE tblUserMaps ALTER COLUMN nX1 DOUBLE", Enums.eDBMS.ACCESS) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(299, "ALTER TABLE tblUserMaps ALTER COLUMN nY1 DOUBLE", Enums.eDBMS.ACCESS) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(299, "ALTER TABLE tblUserMaps ALTER COLUMN nX2 DOUBLE", Enums.eDBMS.ACCESS) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(299, "ALTER TABLE tblUserMaps ALTER COLUMN nY2 DOUBLE", Enums.eDBMS.ACCESS) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})

            ' Oracle mirror for tblUserMaps using NUMBER(18,8).
            .Add(New clsSQLStatement(293, "ALTER TABLE TBLUSERMAPS MODIFY X    NUMBER(18,8)", Enums.eDBMS.Oracle) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(293, "ALTER TABLE TBLUSERMAPS MODIFY Y    NUMBER(18,8)", Enums.eDBMS.Oracle) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(293, "ALTER TABLE TBLUSERMAPS MODIFY nX1  NUMBER(18,8)", Enums.eDBMS.Oracle) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(293, "ALTER TABLE TBLUSERMAPS MODIFY nY1  NUMBER(18,8)", Enums.eDBMS.Oracle) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(293, "ALTER TABLE TBLUSERMAPS MODIFY nX2  NUMBER(18,8)", Enums.eDBMS.Oracle) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(293, "ALTER TABLE TBLUSERMAPS MODIFY nY2  NUMBER(18,8)", Enums.eDBMS.Oracle) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})

            ' A DELETE without WHERE removes every row but keeps the table and its structure. This
            ' entry uses the three-argument overload and so passes no table name, unlike the later
            ' DELETE entries for tblToleranz, tblSQL, the two monitoring tables and tblArtenMemos.
            .Add(New clsSQLStatement(296, "DELETE FROM tblUserRefList", Enums.eDBMS.AllExceptExtern) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})

            ' FLOAT(53) is SQL Server's 8-byte double precision. The PostgreSQL13 lines use plain
            ' FLOAT, which PostgreSQL also treats as double precision, and Oracle gets NUMBER with
            ' no precision. So in all three systems these five measures lose their fixed scale.
            .Add(New clsSQLStatement(300, "ALTER TABLE tblGeometrie ALTER COLUMN Area FLOAT(53)", Enums.eDBMS.SQLServer) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(300, "ALTER TABLE tblGeometrie ALTER COLUMN Perimeter FLOAT(53)", Enums.eDBMS.SQLServer) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(300, "ALTER TABLE tblGeometrie ALTER COLUMN Length FLOAT(53)", Enums.eDBMS.SQLServer) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(300, "ALTER TABLE tblGeometrie ALTER COLUMN Width FLOAT(53)", Enums.eDBMS.SQLServer) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(300, "ALTER TABLE tblGeometrie ALTER COLUMN Height FLOAT(53)", Enums.eDBMS.SQLServer) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(300, "ALTER TABLE tblGeometrie ALTER COLUMN Area FLOAT", Enums.eDBMS.PostgreSQL13) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(300, "ALTER TABLE tblGeometrie ALTER COLUMN Perimeter FLOAT", Enums.eDBMS.PostgreSQL13) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(300, "ALTER TABLE tblGeometrie ALTER COLUMN Length FLOAT", Enums.eDBMS.PostgreSQL13) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(300, "ALTER TABLE tblGeometrie ALTER COLUMN Width FLOAT", Enums.eDBMS.PostgreSQL13) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(300, "ALTER TABLE tblGeometrie ALTER COLUMN Height FLOAT", Enums.eDBMS.PostgreSQL13) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})

            ' Here the table and column names are written unquoted. Oracle folds unquoted names to
            ' upper case, so they resolve to the same objects as the upper-case spellings in the
            ' earlier Oracle groups.
            .Add(New clsSQLStatement(300, "ALTER TABLE tblGeometrie MODIFY AREA NUMBER", Enums.eDBMS.Oracle) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(300, "ALTER TABLE tblGeometrie MODIFY PERIMETER NUMBER", Enums.eDBMS.Oracle) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(300, "ALTER TABLE tblGeometrie MODIFY LENGTH NUMBER", Enums.eDBMS.Oracle) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(300, "ALTER TABLE tblGeometrie MODIFY WIDTH NUMBER", Enums.eDBMS.Oracle) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(300, "ALTER TABLE tblGeometrie MODIFY HEIGHT NUMBER", Enums.eDBMS.Oracle) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})

            ' An anonymous PL/SQL block that counts indexes with this name in USER_INDEXES, which
            ' lists only indexes owned by the current schema. It drops the index only when the
            ' count is above 0, so running it where the index is absent raises no error. DROP
            ' INDEX is DDL, which PL/SQL cannot issue as a plain statement, so it goes through
            ' EXECUTE IMMEDIATE. This line and the next are the only BeforeTableStructure entries
            ' in the first group.
            .Add(New clsSQLStatement(301, "DECLARE COUNT_INDEXES INTEGER; BEGIN SELECT COUNT(*) INTO COUNT_INDEXES FROM USER_INDEXES WHERE INDEX_NAME = 'I_RINGNUMMERTEXT'; IF COUNT_INDEXES > 0 THEN EXECUTE IMMEDIATE 'DROP INDEX I_RINGNUMMERTEXT'; END IF; END;", Enums.eDBMS.Oracle) With {.WorkTime = clsSQLStatement.eWorkTime.BeforeTableStructure})
            ' Same existence guard for a second index. The literal in the WHERE clause is compared
            ' with INDEX_NAME as an exact string, so the DROP runs only when the spelling and case
            ' equal the stored name.
            .Add(New clsSQLStatement(301, "DECLARE COUNT_INDEXES INTEGER; BEGIN SELECT COUNT(*) INTO COUNT_INDEXES FROM USER_INDEXES WHERE INDEX_NAME = 'I_RingnummerAliasText'; IF COUNT_INDEXES > 0 THEN EXECUTE IMMEDIATE 'DROP INDEX I_RingnummerAliasText'; END IF; END;", Enums.eDBMS.Oracle) With {.WorkTime = clsSQLStatement.eWorkTime.BeforeTableStructure})

        End With


        ' MultiBase 5.0.1

        With _SQLStatements

            ' Group 303 is SQL Server only and converts measurement columns on several tables to
            ' FLOAT(53), that is 8-byte double precision. This group lists no Access, Oracle or
            ' PostgreSQL variants for these columns.
            .Add(New clsSQLStatement(303, "ALTER TABLE tblAufnahme ALTER COLUMN Hoehe_B1 FLOAT(53)", Enums.eDBMS.SQLServer) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(303, "ALTER TABLE tblAufnahme ALTER COLUMN Hoehe_B2 FLOAT(53)", Enums.eDBMS.SQLServer) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(303, "ALTER TABLE tblAufnahme ALTER COLUMN Hoehe_B3 FLOAT(53)", Enums.eDBMS.SQLServer) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(303, "ALTER TABLE tblAufnahme ALTER COLUMN Hoehe_K1 FLOAT(53)", Enums.eDBMS.SQLServer) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(303, "ALTER TABLE tblAufnahme ALTER COLUMN Hoehe_K2 FLOAT(53)", Enums.eDBMS.SQLServer) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(303, "ALTER TABLE tblAufnahme ALTER COLUMN Hoehe_M1 FLOAT(53)", Enums.eDBMS.SQLServer) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(303, "ALTER TABLE tblAufnahme ALTER COLUMN Hoehe_S1 FLOAT(53)", Enums.eDBMS.SQLServer) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(303, "ALTER TABLE tblAufnahme ALTER COLUMN Hoehe_S2 FLOAT(53)", Enums.eDBMS.SQLServer) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})

            ' The two WMS scale-hint columns get the same FLOAT(53) conversion.
            .Add(New clsSQLStatement(303, "ALTER TABLE tblConfigWMS ALTER COLUMN ScaleHintMax FLOAT(53)", Enums.eDBMS.SQLServer) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(303, "ALTER TABLE tblConfigWMS ALTER COLUMN ScaleHintMin FLOAT(53)", Enums.eDBMS.SQLServer) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})

            ' These five tblDaten columns are repeated for tblTrash further down, so both tables
            ' end with matching types on SQL Server.
            .Add(New clsSQLStatement(303, "ALTER TABLE tblDaten ALTER COLUMN Len5Finger FLOAT(53)", Enums.eDBMS.SQLServer) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(303, "ALTER TABLE tblDaten ALTER COLUMN LenDaumen FLOAT(53)", Enums.eDBMS.SQLServer) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(303, "ALTER TABLE tblDaten ALTER COLUMN LenUnterarm FLOAT(53)", Enums.eDBMS.SQLServer) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(303, "ALTER TABLE tblDaten ALTER COLUMN Masse FLOAT(53)", Enums.eDBMS.SQLServer) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(303, "ALTER TABLE tblDaten ALTER COLUMN Masse_kg_gesamt FLOAT(53)", Enums.eDBMS.SQLServer) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})

            ' Under 293 these Raster columns were set to Decimal(18,14). This FLOAT(53) change
            ' comes after that one in list order, and the 321 group changes them yet again, to
            ' DECIMAL(18,8).
            .Add(New clsSQLStatement(303, "ALTER TABLE tblDatenGeometrie ALTER COLUMN Raster_0_X FLOAT(53)", Enums.eDBMS.SQLServer) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(303, "ALTER TABLE tblDatenGeometrie ALTER COLUMN Raster_0_Y FLOAT(53)", Enums.eDBMS.SQLServer) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(303, "ALTER TABLE tblDatenGeometrie ALTER COLUMN Raster_1_X FLOAT(53)", Enums.eDBMS.SQLServer) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(303, "ALTER TABLE tblDatenGeometrie ALTER COLUMN Raster_1_Y FLOAT(53)", Enums.eDBMS.SQLServer) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(303, "ALTER TABLE tblDatenGeometrie ALTER COLUMN Raster_2_X FLOAT(53)", Enums.eDBMS.SQLServer) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(303, "ALTER TABLE tblDatenGeometrie ALTER COLUMN Raster_2_Y FLOAT(53)", Enums.eDBMS.SQLServer) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(303, "ALTER TABLE tblDatenGeometrie ALTER COLUMN Raster_3_X FLOAT(53)", Enums.eDBMS.SQLServer) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(303, "ALTER TABLE tblDatenGeometrie ALTER COLUMN Raster_3_Y FLOAT(53)", Enums.eDBMS.SQLServer) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(303, "ALTER TABLE tblDatenGeometrie ALTER COLUMN Raster_4_X FLOAT(53)", Enums.eDBMS.SQLServer) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(303, "ALTER TABLE tblDatenGeometrie ALTER COLUMN Raster_4_Y FLOAT(53)", Enums.eDBMS.SQLServer) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(303, "ALTER TABLE tblDatenGeometrie ALTER COLUMN Raster_5_X FLOAT(53)", Enums.eDBMS.SQLServer) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(303, "ALTER TABLE tblDatenGeometrie ALTER COLUMN Raster_5_Y FLOAT(53)", Enums.eDBMS.SQLServer) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})

            ' Four tblDatenZusatz measurement columns become double precision.
            .Add(New clsSQLStatement(303, "ALTER TABLE tblDatenZusatz ALTER COLUMN Flugstrecke FLOAT(53)", Enums.eDBMS.SQLServer) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(303, "ALTER TABLE tblDatenZusatz ALTER COLUMN LenFluegel FLOAT(53)", Enums.eDBMS.SQLServer) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(303, "ALTER TABLE tblDatenZusatz ALTER COLUMN LenTeilfeder FLOAT(53)", Enums.eDBMS.SQLServer) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(303, "ALTER TABLE tblDatenZusatz ALTER COLUMN wwFlugstrecke FLOAT(53)", Enums.eDBMS.SQLServer) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})

            ' Lines for tblFFHBewertung and tblFFHKBS. Like the rest of 303, they have no
            ' equivalents for other systems here.
            .Add(New clsSQLStatement(303, "ALTER TABLE tblFFHBewertung ALTER COLUMN Wert_Double FLOAT(53)", Enums.eDBMS.SQLServer) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(303, "ALTER TABLE tblFFHKBS ALTER COLUMN Grenze_A FLOAT(53)", Enums.eDBMS.SQLServer) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(303, "ALTER TABLE tblFFHKBS ALTER COLUMN Grenze_C FLOAT(53)", Enums.eDBMS.SQLServer) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})

            ' Mirror of the tblDaten conversions above, applied to the same five column names in
            ' tblTrash.
            .Add(New clsSQLStatement(303, "ALTER TABLE tblTrash ALTER COLUMN Len5Finger FLOAT(53)", Enums.eDBMS.SQLServer) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(303, "ALTER TABLE tblTrash ALTER COLUMN LenDaumen FLOAT(53)", Enums.eDBMS.SQLServer) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(303, "ALTER TABLE tblTrash ALTER COLUMN LenUnterarm FLOAT(53)", Enums.eDBMS.SQLServer) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(303, "ALTER TABLE tblTrash ALTER COLUMN Masse FLOAT(53)", Enums.eDBMS.SQLServer) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(303, "ALTER TABLE tblTrash ALTER COLUMN Masse_kg_gesamt FLOAT(53)", Enums.eDBMS.SQLServer) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})

            ' BAx and BAy become FLOAT(53) here, and 321 later converts them on SQL Server to
            ' DECIMAL(18,8).
            .Add(New clsSQLStatement(303, "ALTER TABLE tblUserMaps ALTER COLUMN BAx FLOAT(53)", Enums.eDBMS.SQLServer) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(303, "ALTER TABLE tblUserMaps ALTER COLUMN BAy FLOAT(53)", Enums.eDBMS.SQLServer) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})

            ' Four-argument overload, with the table name matching the table being emptied. All
            ' rows are removed and the table stays.
            .Add(New clsSQLStatement(304, "DELETE FROM tblToleranz", "tblToleranz", Enums.eDBMS.AllExceptExtern) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})

            ' VARCHAR2(4000 CHAR) sizes the Oracle column in characters rather than bytes. The SQL
            ' Server twin uses VARCHAR(4000), where the length counts bytes.
            .Add(New clsSQLStatement(318, "ALTER TABLE tblMonitoringDaten MODIFY Wert VARCHAR2(4000 CHAR)", Enums.eDBMS.Oracle) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(318, "ALTER TABLE tblMonitoringDaten ALTER COLUMN Wert VARCHAR(4000)", Enums.eDBMS.SQLServer) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})

            ' Tagged BeforeTableStructure, while the tblToleranz DELETE above is tagged
            ' AfterTableStructure. The two tables are emptied under different WorkTime values.
            .Add(New clsSQLStatement(319, "DELETE FROM tblSQL", "tblSQL", Enums.eDBMS.AllExceptExtern) With {.WorkTime = clsSQLStatement.eWorkTime.BeforeTableStructure})

            ' Going from Decimal(18,14) to DECIMAL(18,8) keeps only 8 fractional digits, so
            ' 7.12345678912345 is stored as about 7.12345679. The Raster columns arrive here as
            ' FLOAT(53) from 303. Any of their values whose magnitude reaches 10,000,000,000 or
            ' more cannot be held in DECIMAL(18,8) and makes the ALTER fail.
            .Add(New clsSQLStatement(321, "ALTER TABLE tblDatenGeometrie ALTER COLUMN X DECIMAL(18,8)", Enums.eDBMS.SQLServer) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(321, "ALTER TABLE tblDatenGeometrie ALTER COLUMN Y DECIMAL(18,8)", Enums.eDBMS.SQLServer) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(321, "ALTER TABLE tblDatenGeometrie ALTER COLUMN Raster_0_X DECIMAL(18,8)", Enums.eDBMS.SQLServer) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(321, "ALTER TABLE tblDatenGeometrie ALTER COLUMN Raster_0_Y DECIMAL(18,8)", Enums.eDBMS.SQLServer) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(321, "ALTER TABLE tblDatenGeometrie ALTER COLUMN Raster_1_X DECIMAL(18,8)", Enums.eDBMS.SQLServer) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(321, "ALTER TABLE tblDatenGeometrie ALTER COLUMN Raster_1_Y DECIMAL(18,8)", Enums.eDBMS.SQLServer) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(321, "ALTER TABLE tblDatenGeometrie ALTER COLUMN Raster_2_X DECIMAL(18,8)", Enums.eDBMS.SQLServer) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(321, "ALTER TABLE tblDatenGeometrie ALTER COLUMN Raster_2_Y DECIMAL(18,8)", Enums.eDBMS.SQLServer) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(321, "ALTER TABLE tblDatenGeometrie ALTER COLUMN Raster_3_X DECIMAL(18,8)", Enums.eDBMS.SQLServer) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(321, "ALTER TABLE tblDatenGeometrie ALTER COLUMN Raster_3_Y DECIMAL(18,8)", Enums.eDBMS.SQLServer) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(321, "ALTER TABLE tblDatenGeometrie ALTER COLUMN Raster_4_X DECIMAL(18,8)", Enums.eDBMS.SQLServer) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(321, "ALTER TABLE tblDatenGeometrie ALTER COLUMN Raster_4_Y DECIMAL(18,8)", Enums.eDBMS.SQLServer) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(321, "ALTER TABLE tblDatenGeometrie ALTER COLUMN Raster_5_X DECIMAL(18,8)", Enums.eDBMS.SQLServer) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(321, "ALTER TABLE tblDatenGeometrie ALTER COLUMN Raster_5_Y DECIMAL(18,8)", Enums.eDBMS.SQLServer) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})

            ' Returns BAx and BAy from the FLOAT(53) set under 303 to a fixed 18,8 scale, so
            ' values with more than 8 fractional digits are cut to 8.
            .Add(New clsSQLStatement(321, "ALTER TABLE tblUserMaps ALTER COLUMN BAx DECIMAL(18,8)", Enums.eDBMS.SQLServer) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(321, "ALTER TABLE tblUserMaps ALTER COLUMN BAy DECIMAL(18,8)", Enums.eDBMS.SQLServer) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})

            ' Oracle accepts DECIMAL as a synonym and maps it to NUMBER. So X and Y end with the
            ' same NUMBER(18,8) type as the Raster lines below, despite the different spelling.
            .Add(New clsSQLStatement(321, "ALTER TABLE tblDatenGeometrie MODIFY X DECIMAL(18,8)", Enums.eDBMS.Oracle) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(321, "ALTER TABLE tblDatenGeometrie MODIFY Y DECIMAL(18,8)", Enums.eDBMS.Oracle) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(321, "ALTER TABLE tblDatenGeometrie MODIFY Raster_0_X NUMBER(18,8)", Enums.eDBMS.Oracle) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(321, "ALTER TABLE tblDatenGeometrie MODIFY Raster_0_Y NUMBER(18,8)", Enums.eDBMS.Oracle) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(321, "ALTER TABLE tblDatenGeometrie MODIFY Raster_1_X NUMBER(18,8)", Enums.eDBMS.Oracle) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(321, "ALTER TABLE tblDatenGeometrie MODIFY Raster_1_Y NUMBER(18,8)", Enums.eDBMS.Oracle) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(321, "ALTER TABLE tblDatenGeometrie MODIFY Raster_2_X NUMBER(18,8)", Enums.eDBMS.Oracle) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(321, "ALTER TABLE tblDatenGeometrie MODIFY Raster_2_Y NUMBER(18,8)", Enums.eDBMS.Oracle) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(321, "ALTER TABLE tblDatenGeometrie MODIFY Raster_3_X NUMBER(18,8)", Enums.eDBMS.Oracle) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(321, "ALTER TABLE tblDatenGeometrie MODIFY Raster_3_Y NUMBER(18,8)", Enums.eDBMS.Oracle) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(321, "ALTER TABLE tblDatenGeometrie MODIFY Raster_4_X NUMBER(18,8)", Enums.eDBMS.Oracle) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(321, "ALTER TABLE tblDatenGeometrie MODIFY Raster_4_Y NUMBER(18,8)", Enums.eDBMS.Oracle) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(321, "ALTER TABLE tblDatenGeometrie MODIFY Raster_5_X NUMBER(18,8)", Enums.eDBMS.Oracle) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(321, "ALTER TABLE tblDatenGeometrie MODIFY Raster_5_Y NUMBER(18,8)", Enums.eDBMS.Oracle) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})

            ' No Oracle FLOAT step was listed for BAx and BAy under 303, so for Oracle this is the
            ' only type change they get in this list.
            .Add(New clsSQLStatement(321, "ALTER TABLE tblUserMaps MODIFY BAx NUMBER(18,8)", Enums.eDBMS.Oracle) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(321, "ALTER TABLE tblUserMaps MODIFY BAy NUMBER(18,8)", Enums.eDBMS.Oracle) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})

        End With

        ' MultiBase 5.0.2

        With _SQLStatements

            ' Both monitoring tables use the table-name overload and are emptied under
            ' BeforeTableStructure, like tblSQL above.
            .Add(New clsSQLStatement(322, "DELETE FROM tblMonitoringParameter", "tblMonitoringParameter", Enums.eDBMS.AllExceptExtern) With {.WorkTime = clsSQLStatement.eWorkTime.BeforeTableStructure}) ' Mittlerweile alle 3 Datenbanksysteme, daher auch älteste Tabelle komplett löschen
            .Add(New clsSQLStatement(322, "DELETE FROM tblMonitoringReferenz", "tblMonitoringReferenz", Enums.eDBMS.AllExceptExtern) With {.WorkTime = clsSQLStatement.eWorkTime.BeforeTableStructure}) ' Mittlerweile alle 3 Datenbanksysteme, daher älteste Tabelle komplett löschen

        End With

        ' MultiBase 5.0.3

        With _SQLStatements

            ' This UPDATE has no WHERE clause, so every row gets Flag_Visible = 1, overwriting 0
            ' as well as NULL. A row that held 0 before this runs holds 1 afterwards. Like the
            ' tblVersion and tblParameter entries, it is tagged AfterSpecialFunctions.
            .Add(New clsSQLStatement(323, "UPDATE tblBiotopReferenz SET Flag_Visible=1", Enums.eDBMS.AllExceptExtern) With {.WorkTime = clsSQLStatement.eWorkTime.AfterSpecialFunctions})

        End With

        ' MultiBase 5.0.4

        With _SQLStatements

            ' The same widening to 255 characters is written three ways: NVARCHAR with ALTER
            ' COLUMN for SQL Server, NVARCHAR2 with MODIFY for Oracle, and ALTER COLUMN ... TYPE
            ' CHARACTER VARYING for PostgreSQL.
            .Add(New clsSQLStatement(324, "ALTER TABLE tblArten ALTER COLUMN Art_User NVARCHAR(255)", Enums.eDBMS.SQLServer) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure}) 'Bug #324
            .Add(New clsSQLStatement(324, "ALTER TABLE tblArten MODIFY Art_User NVARCHAR2(255)", Enums.eDBMS.Oracle) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure}) 'Bug #324
            ' Carries the Postgresql enum name, as the 387 and 400 groups below do, not the
            ' PostgreSQL13 name used in the 293 and 300 groups.
            .Add(New clsSQLStatement(324, "ALTER TABLE tblArten ALTER COLUMN Art_User TYPE CHARACTER VARYING(255)", Enums.eDBMS.Postgresql) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure}) 'Bug #324

        End With

        ' MultiBase 5.1.0

        With _SQLStatements

            ' Widens the text column to 4000 in each of the three dialects. The same three lines
            ' follow for tblFFHLRTBewertung.
            .Add(New clsSQLStatement(387, "ALTER TABLE tblFFHBewertung ALTER COLUMN Gutachterlich_Begruendung VARCHAR(4000)", Enums.eDBMS.SQLServer) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(387, "ALTER TABLE tblFFHBewertung MODIFY Gutachterlich_Begruendung VARCHAR2(4000)", Enums.eDBMS.Oracle) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(387, "ALTER TABLE tblFFHBewertung ALTER COLUMN Gutachterlich_Begruendung TYPE CHARACTER VARYING(4000)", Enums.eDBMS.Postgresql) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})

            .Add(New clsSQLStatement(387, "ALTER TABLE tblFFHLRTBewertung ALTER COLUMN Gutachterlich_Begruendung VARCHAR(4000)", Enums.eDBMS.SQLServer) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(387, "ALTER TABLE tblFFHLRTBewertung MODIFY Gutachterlich_Begruendung VARCHAR2(4000)", Enums.eDBMS.Oracle) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(387, "ALTER TABLE tblFFHLRTBewertung ALTER COLUMN Gutachterlich_Begruendung TYPE CHARACTER VARYING(4000)", Enums.eDBMS.Postgresql) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})

        End With

        ' MultiBase 5.1.1

        With _SQLStatements

            ' Same NULL-to-0 rule as the flag updates at the top, so rows that already hold a
            ' value are unchanged and repeated runs change nothing.
            .Add(New clsSQLStatement(396, "UPDATE tblGeometrie SET Flag_Deleted=0 WHERE Flag_Deleted IS NULL", Enums.eDBMS.AllExceptExtern) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(396, "UPDATE tblRegionen SET Flag_Deleted=0 WHERE Flag_Deleted IS NULL", Enums.eDBMS.AllExceptExtern) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})

        End With


        ' MultiBase 5.1.2
        '----------------------------------------------------------------------------------------------------------

        With _SQLStatements

            ' SQL Server lets an UPDATE write through a CTE over a single table, so this renumbers
            ' ID_Bewertung in place as 1 to n by ascending current value. For example, IDs 5, 9
            ' and 12 become 1, 2 and 3, keeping their relative order. The object initializer runs
            ' after the constructor, so the SQLServer value it assigns is the last value written
            ' to DBMS; AllExceptExtern is only the constructor argument.
            .Add(New clsSQLStatement(400, "WITH CTE AS (SELECT ID_Bewertung, ROW_NUMBER() OVER (ORDER BY ID_Bewertung) AS NeueNummer FROM tblFFHLRTBewertung) UPDATE CTE SET ID_Bewertung = NeueNummer", Enums.eDBMS.AllExceptExtern) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure, .DBMS = Enums.eDBMS.SQLServer})
            .Add(New clsSQLStatement(400, "WITH CTE AS (SELECT ID_Bewertung, ROW_NUMBER() OVER (ORDER BY ID_Bewertung) AS NeueNummer FROM tblFFHBewertung) UPDATE CTE SET ID_Bewertung = NeueNummer", Enums.eDBMS.AllExceptExtern) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure, .DBMS = Enums.eDBMS.SQLServer})
            ' PostgreSQL form: it joins the table to the CTE on the ID value from before the
            ' update and copies NeueNummer across. Its DBMS is set to Postgresql by the
            ' initializer after the constructor has run.
            .Add(New clsSQLStatement(400, "WITH CTE AS (SELECT ID_Bewertung, ROW_NUMBER() OVER (ORDER BY ID_Bewertung) AS NeueNummer FROM tblFFHLRTBewertung) UPDATE tblFFHLRTBewertung t SET ID_Bewertung = cte.NeueNummer FROM CTE WHERE t.ID_Bewertung = CTE.ID_Bewertung", Enums.eDBMS.AllExceptExtern) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure, .DBMS = Enums.eDBMS.Postgresql})
            .Add(New clsSQLStatement(400, "WITH CTE AS (SELECT ID_Bewertung, ROW_NUMBER() OVER (ORDER BY ID_Bewertung) AS NeueNummer FROM tblFFHBewertung) UPDATE tblFFHBewertung t SET ID_Bewertung = cte.NeueNummer FROM CTE WHERE t.ID_Bewertung = CTE.ID_Bewertung", Enums.eDBMS.AllExceptExtern) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure, .DBMS = Enums.eDBMS.Postgresql})
            ' Oracle form using MERGE, which matches rows by ROWID instead of by ID. Each physical
            ' row gets its own ROW_NUMBER, even when ID_Bewertung values repeat.
            .Add(New clsSQLStatement(400, "MERGE INTO tblFFHLRTBewertung t USING (SELECT ROWID as rid, ROW_NUMBER() OVER (ORDER BY ID_Bewertung) AS NeueNummer FROM tblFFHLRTBewertung) cte ON (t.ROWID = cte.rid) WHEN MATCHED THEN UPDATE SET t.ID_Bewertung = cte.NeueNummer", Enums.eDBMS.AllExceptExtern) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure, .DBMS = Enums.eDBMS.Oracle})
            .Add(New clsSQLStatement(400, "MERGE INTO tblFFHBewertung t USING (SELECT ROWID as rid, ROW_NUMBER() OVER (ORDER BY ID_Bewertung) AS NeueNummer FROM tblFFHBewertung) cte ON (t.ROWID = cte.rid) WHEN MATCHED THEN UPDATE SET t.ID_Bewertung = cte.NeueNummer", Enums.eDBMS.AllExceptExtern) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure, .DBMS = Enums.eDBMS.Oracle})

        End With

        ' MultiBase 5.2.0
        '----------------------------------------------------------------------------------------------------------

        With _SQLStatements

            ' Empties tblArtenMemos under BeforeTableStructure, using the overload that records
            ' the table name.
            .Add(New clsSQLStatement(404, "DELETE FROM tblArtenMemos", "tblArtenMemos", Enums.eDBMS.AllExceptExtern) With {.WorkTime = clsSQLStatement.eWorkTime.BeforeTableStructure})

        End With

        ' MultiBase 5.2.2
        '----------------------------------------------------------------------------------------------------------

        With _SQLStatements

            ' Same NULL-to-0 rule for Flag_Deleted, here with the table-name overload, once for
            ' each of the two tables.
            .Add(New clsSQLStatement(436, "UPDATE tblRinge SET Flag_Deleted=0 WHERE Flag_Deleted IS NULL", "tblRinge", Enums.eDBMS.AllExceptExtern) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})
            .Add(New clsSQLStatement(436, "UPDATE tblRingserien SET Flag_Deleted=0 WHERE Flag_Deleted IS NULL", "tblRingserien", Enums.eDBMS.AllExceptExtern) With {.WorkTime = clsSQLStatement.eWorkTime.AfterTableStructure})

        End With


    End Sub

    ''' <summary>
    ''' This is the default property, so callers can write instance(i) as well as
    ''' instance.SQLStatement(i). A bad index never throws: it returns Nothing, so callers must test
    ''' the result for Nothing.
    ''' </summary>
    Default Public ReadOnly Property SQLStatement(ByVal Index As Integer) As clsSQLStatement
        Get
            ' With 300 entries, Count - 1 is 299: index 299 returns the last entry, while 300 and
            ' -1 both give Nothing. On an empty list Count - 1 is -1, so every index gives
            ' Nothing.
            If Index > Count - 1 Or Index < 0 Then
                Return Nothing
            End If
            ' Lookup is purely positional, so which statement comes back depends on the Add order
            ' in the constructor and on any later edits made through the public field.
            Return _SQLStatements(Index)
        End Get
    End Property

    ''' <summary>
    ''' Read live from the list on every call, so it follows entries added or removed through the
    ''' public field. The indexer uses it as its upper bound.
    ''' </summary>
    Public ReadOnly Property Count As Integer
        Get
            Return _SQLStatements.Count
        End Get
    End Property

End Class
