' Builds, on construction, a fixed catalogue of trigger definitions for SQL Server, Oracle and
' PostgreSQL, each wrapped in a clsTrigger carrying a table version, a trigger name, the target
' table, the SQL body and the DBMS. The first group drops dependent geometry and region rows when
' coordinate columns of tblDaten, tblTrash or tblGeometrie change. The second group is generated
' in a loop from a list of table descriptors and aborts writes or deletes while tblLockStatus
' holds a lock type above zero for the row's key. Callers read the result through the indexer and
' Count. clsView is a separate holder for view definitions with the same version/name/SQL/DBMS
' shape.
Imports NORNERIO.Standard.BaseClasses.Enums
Imports System.Text

''' <summary>
''' Klasse für Vorlage von Triggern, die anschließend auf den DBMS-Standard erzeugt werden
''' </summary>
Public Class clsTriggers

	''' <summary>
	''' Per-table descriptor used only by the constructor's lock-trigger loop.
	''' TableNameIdentifierOracle is used only in Oracle trigger names and is at most 15 characters
	''' here, so e.g. MBCS_tblGeometrieDet_LOCK_UP stays at 28 characters, within Oracle's
	''' traditional 30-character identifier limit.
	''' </summary>
	Private Structure udtTriggerData

		''' <summary>
		''' Name der Tabelle
		''' </summary>
		Public TableName As String

		''' <summary>
		''' Name zur Verwendung des Namens im Namen von Triggern
		''' </summary>
		Public TableNameIdentifierOracle As String

		''' <summary>
		''' Bezeichnung der Spalte des Fremdschlüssels (Wert der Spalte ist identisch)
		''' </summary>
		Public FieldName As String

		''' <summary>
		''' Tabellenversion, ab der LockStatus implementiert wird (SQL-Server)
		''' </summary>
		Public TableVersion_SQLServer As Integer

		''' <summary>
		''' Tabellenversion, ab der LockStatus implementiert wird (PostgreSQL)
		''' </summary>
		Public TableVersion_PostgreSQL As Integer

		''' <summary>
		''' Tabellenversion, ab der LockStatus implementiert wird (Oracle)
		''' </summary>
		Public TableVersion_Oracle As Integer

	End Structure

	''' <summary>
	''' Filled once by the constructor: 9 coordinate triggers first, then 6 lock triggers per
	''' descriptor (19 descriptors), giving 123 entries in that order.
	''' </summary>
	Public _Triggers As New List(Of clsTrigger)

	''' <summary>
	''' Returns Nothing instead of throwing for an index outside 0..Count-1. With 123 entries, index
	''' 123 or -1 yields Nothing.
	''' </summary>
	Default Public ReadOnly Property Trigger(ByVal Index As Integer) As clsTrigger
		Get
			If Index > Me.Count - 1 Or Index < 0 Then
				Return Nothing
			Else
				Return Me._Triggers.Item(Index)
			End If
		End Get
	End Property

	Public ReadOnly Property Count() As Integer
		Get
			Return Me._Triggers.Count
		End Get
	End Property

	'___________________________________________________________________________________________________________________________

	Public Sub New()
		' One builder is reused for every trigger. Each body is cleared before it is built, and
		' ToString hands a finished string to clsTrigger, so later appends do not affect entries
		' already added.
		Dim strSQL As New StringBuilder
		Dim liTriggerData As New List(Of udtTriggerData)

		Me._Triggers.Clear()

		'Trigger zum Erzeugen der Koordinaten (Update) Daten
		strSQL.Clear()
		' The SQL Server body starts after the trigger header; the name and table are passed
		' separately to clsTrigger.
		strSQL.Append("FOR UPDATE AS ")
		strSQL.Append("BEGIN ")
		' UPDATE(column) is true when the column appears in the SET list, even if the value is
		' unchanged, so assigning the same coordinates still clears the dependent rows.
		strSQL.Append("IF (UPDATE(xWGS84) OR UPDATE(yWGS84) OR UPDATE(ID_Herausgabegenauigkeit) OR UPDATE(ID_Toleranz)) ")
		strSQL.Append("BEGIN ")
		strSQL.Append("BEGIN ")
		' INSERTED may hold many rows, so both deletes use IN and cover every updated record in
		' one statement.
		strSQL.Append("DELETE FROM tblDatenGeometrie WHERE GUID_Daten IN (SELECT GUID_Daten FROM INSERTED) ")
		strSQL.Append("DELETE FROM tblDatenRegionen WHERE GUID_Daten IN (SELECT GUID_Daten FROM INSERTED) ")
		strSQL.Append("END ")
		strSQL.Append("END ")
		strSQL.Append("END")
		' IsDeleteTriggerOnCheck is set only on the SQL Server entries in this class.
		Me._Triggers.Add(New clsTrigger(242, "MBCS_tblDaten_Update_Coords", "tblDaten", strSQL.ToString, eDBMS.SQLServer_2000) With {.IsDeleteTriggerOnCheck = True})

		strSQL.Clear()
		' Oracle variant: a row-level AFTER UPDATE trigger that compares old and new values itself
		' rather than relying on a column-list test.
		strSQL.Append("AFTER UPDATE ON TBLDATEN ")
		strSQL.Append("REFERENCING NEW AS NEW OLD AS OLD ")
		strSQL.Append("FOR EACH ROW ")
		strSQL.Append("BEGIN ")
		' The IS NULL comparisons are needed because <> involving NULL is unknown. Example: XWGS84
		' old NULL, new 5 gives unknown for the first test, but (FALSE) <> (TRUE) is true, so the
		' deletes run.
		strSQL.Append("IF(:NEW.ID_TOLERANZ <> :OLD.ID_TOLERANZ OR (:NEW.ID_TOLERANZ IS NULL) <> (:OLD.ID_TOLERANZ IS NULL) OR :NEW.XWGS84 <> :OLD.XWGS84 OR (:NEW.XWGS84 IS NULL) <> (:OLD.XWGS84 IS NULL) OR :NEW.YWGS84 <> :OLD.YWGS84 OR (:NEW.YWGS84 IS NULL) <> (:OLD.YWGS84 IS NULL) OR :NEW.ID_HERAUSGABEGENAUIGKEIT <> :OLD.ID_HERAUSGABEGENAUIGKEIT OR (:NEW.ID_HERAUSGABEGENAUIGKEIT IS NULL) <> (:OLD.ID_HERAUSGABEGENAUIGKEIT IS NULL)) ")
		strSQL.Append("THEN ")
		' Keys on :OLD.GUID_DATEN, so if the key itself changes, the rows of the previous key are
		' removed.
		strSQL.Append("DELETE FROM TBLDATENGEOMETRIE WHERE TBLDATENGEOMETRIE.GUID_DATEN=:OLD.GUID_DATEN; ")
		strSQL.Append("DELETE FROM TBLDATENREGIONEN WHERE TBLDATENREGIONEN.GUID_DATEN=:OLD.GUID_DATEN; ")
		strSQL.Append("END IF;")
		strSQL.Append("END; ")
		Me._Triggers.Add(New clsTrigger(368, "MBCS_tblDaten_Update_Coords", "tblDaten", strSQL.ToString, eDBMS.Oracle))

		strSQL.Clear()
		' The PostgreSQL trigger only calls the function MBCS_Update_Coords_Daten, which has to
		' exist before this trigger is created. The same function is used for tblTrash below.
		strSQL.Append("BEFORE UPDATE ON tblDaten ")
		strSQL.Append("FOR EACH ROW ")
		strSQL.Append("EXECUTE PROCEDURE MBCS_Update_Coords_Daten(); ")
		Me._Triggers.Add(New clsTrigger(318, "MBCS_tblDaten_Update_Coords", "tblDaten", strSQL.ToString, eDBMS.PostgreSQL))

		strSQL.Clear()
		' tblTrash gets the same bodies as tblDaten and clears tblDatenGeometrie and
		' tblDatenRegionen rows by GUID_Daten.
		strSQL.Append("FOR UPDATE AS ")
		strSQL.Append("BEGIN ")
		strSQL.Append("IF (UPDATE(xWGS84) OR UPDATE(yWGS84) OR UPDATE(ID_Herausgabegenauigkeit) OR UPDATE(ID_Toleranz)) ")
		strSQL.Append("BEGIN ")
		strSQL.Append("BEGIN ")
		strSQL.Append("DELETE FROM tblDatenGeometrie WHERE GUID_Daten IN (SELECT GUID_Daten FROM INSERTED) ")
		strSQL.Append("DELETE FROM tblDatenRegionen WHERE GUID_Daten IN (SELECT GUID_Daten FROM INSERTED) ")
		strSQL.Append("END ")
		strSQL.Append("END ")
		strSQL.Append("END")
		Me._Triggers.Add(New clsTrigger(242, "MBCS_tblTrash_Update_Coords", "tblTrash", strSQL.ToString, eDBMS.SQLServer_2000) With {.IsDeleteTriggerOnCheck = True})

		strSQL.Clear()
		strSQL.Append("AFTER UPDATE ON TBLTRASH ")
		strSQL.Append("REFERENCING NEW AS NEW OLD AS OLD ")
		strSQL.Append("FOR EACH ROW ")
		strSQL.Append("BEGIN ")
		strSQL.Append("IF(:NEW.ID_TOLERANZ <> :OLD.ID_TOLERANZ OR (:NEW.ID_TOLERANZ IS NULL) <> (:OLD.ID_TOLERANZ IS NULL) OR :NEW.XWGS84 <> :OLD.XWGS84 OR (:NEW.XWGS84 IS NULL) <> (:OLD.XWGS84 IS NULL) OR :NEW.YWGS84 <> :OLD.YWGS84 OR (:NEW.YWGS84 IS NULL) <> (:OLD.YWGS84 IS NULL) OR :NEW.ID_HERAUSGABEGENAUIGKEIT <> :OLD.ID_HERAUSGABEGENAUIGKEIT OR (:NEW.ID_HERAUSGABEGENAUIGKEIT IS NULL) <> (:OLD.ID_HERAUSGABEGENAUIGKEIT IS NULL)) ")
		strSQL.Append("THEN ")
		strSQL.Append("DELETE FROM TBLDATENGEOMETRIE WHERE TBLDATENGEOMETRIE.GUID_DATEN=:OLD.GUID_DATEN; ")
		strSQL.Append("DELETE FROM TBLDATENREGIONEN WHERE TBLDATENREGIONEN.GUID_DATEN=:OLD.GUID_DATEN; ")
		strSQL.Append("END IF;")
		strSQL.Append("END; ")
		Me._Triggers.Add(New clsTrigger(368, "MBCS_tblTrash_Update_Coords", "tblTrash", strSQL.ToString, eDBMS.Oracle))

		strSQL.Clear()
		strSQL.Append("BEFORE UPDATE ON tblTrash ")
		strSQL.Append("FOR EACH ROW ")
		strSQL.Append("EXECUTE PROCEDURE MBCS_Update_Coords_Daten(); ")
		Me._Triggers.Add(New clsTrigger(318, "MBCS_tblTrash_Update_Coords", "tblTrash", strSQL.ToString, eDBMS.PostgreSQL))

		'Trigger zum Erzeugen der Koordinaten (Update) Geometrie
		strSQL.Clear()
		strSQL.Append("FOR UPDATE AS ")
		strSQL.Append("BEGIN ")
		' On SQL Server the geometry trigger fires only when WKB is in the SET list and clears
		' tblGeometrieGeometrie rows by GUID_Ort.
		strSQL.Append("IF (UPDATE(WKB)) ")
		strSQL.Append("BEGIN ")
		strSQL.Append("BEGIN ")
		strSQL.Append("DELETE FROM tblGeometrieGeometrie WHERE GUID_Ort IN (SELECT GUID_Ort FROM INSERTED) ")
		strSQL.Append("END ")
		strSQL.Append("END ")
		strSQL.Append("END")
		Me._Triggers.Add(New clsTrigger(242, "MBCS_tblGeometrie_Update_Coords", "tblGeometrie", strSQL.ToString, eDBMS.SQLServer_2000) With {.IsDeleteTriggerOnCheck = True})

		strSQL.Clear()
		strSQL.Append("AFTER UPDATE ON TBLGEOMETRIE ")
		strSQL.Append("REFERENCING NEW AS NEW OLD AS OLD ")
		strSQL.Append("FOR EACH ROW ")
		strSQL.Append("BEGIN ")
		' The Oracle geometry trigger tests ID_TOLERANZ, XWGS84 and YWGS84, with the same
		' NULL-aware comparison pattern as above.
		strSQL.Append("IF(:NEW.ID_TOLERANZ <> :OLD.ID_TOLERANZ OR (:NEW.ID_TOLERANZ IS NULL) <> (:OLD.ID_TOLERANZ IS NULL) OR :NEW.XWGS84 <> :OLD.XWGS84 OR (:NEW.XWGS84 IS NULL) <> (:OLD.XWGS84 IS NULL) OR :NEW.YWGS84 <> :OLD.YWGS84 OR (:NEW.YWGS84 IS NULL) <> (:OLD.YWGS84 IS NULL)) ")
		strSQL.Append("THEN ")
		strSQL.Append("DELETE FROM TBLGEOMETRIEGEOMETRIE WHERE TBLGEOMETRIEGEOMETRIE.GUID_ORT=:OLD.GUID_ORT; ")
		strSQL.Append("END IF;")
		strSQL.Append("END; ")
		' The name uses _Up_Coords. MBCS_tblGeometrie_Update_Coords would be 31 characters, while
		' this one is 27, within Oracle's traditional 30-character limit.
		Me._Triggers.Add(New clsTrigger(368, "MBCS_tblGeometrie_Up_Coords", "tblGeometrie", strSQL.ToString, eDBMS.Oracle))

		strSQL.Clear()
		strSQL.Append("BEFORE UPDATE ON tblGeometrie ")
		strSQL.Append("FOR EACH ROW ")
		strSQL.Append("EXECUTE PROCEDURE MBCS_Update_Coords_Geometrie(); ")
		Me._Triggers.Add(New clsTrigger(318, "MBCS_tblGeometrie_Update_Coords", "tblGeometrie", strSQL.ToString, eDBMS.PostgreSQL))

		'Trigger zur Änderungssperre bei existierender Sperre
		liTriggerData.Add(New udtTriggerData With {.TableName = "tblDaten", .FieldName = "GUID_Daten", .TableVersion_SQLServer = 300, .TableVersion_PostgreSQL = 318, .TableVersion_Oracle = 368, .TableNameIdentifierOracle = "tblDaten"})
		' FieldName is the key column compared with tblLockStatus.GUID_Item. It also forms the
		' PostgreSQL function names, so one MBCS_LockStatus_New_/Old_ function pair is needed per
		' distinct FieldName (GUID_Daten, GUID_Ort, GUID_Herkunft, GUID_Beobachter).
		liTriggerData.Add(New udtTriggerData With {.TableName = "tblGeometrie", .FieldName = "GUID_Ort", .TableVersion_SQLServer = 300, .TableVersion_PostgreSQL = 318, .TableVersion_Oracle = 368, .TableNameIdentifierOracle = "tblGeometrie"})

		liTriggerData.Add(New udtTriggerData With {.TableName = "tblDetails", .FieldName = "GUID_Daten", .TableVersion_SQLServer = 300, .TableVersion_PostgreSQL = 318, .TableVersion_Oracle = 368, .TableNameIdentifierOracle = "tblDetails"})
		liTriggerData.Add(New udtTriggerData With {.TableName = "tblDatenZusatz", .FieldName = "GUID_Daten", .TableVersion_SQLServer = 300, .TableVersion_PostgreSQL = 318, .TableVersion_Oracle = 368, .TableNameIdentifierOracle = "tblDatenZusatz"})
		liTriggerData.Add(New udtTriggerData With {.TableName = "tblGeometrieDetails", .FieldName = "GUID_Ort", .TableVersion_SQLServer = 300, .TableVersion_PostgreSQL = 318, .TableVersion_Oracle = 368, .TableNameIdentifierOracle = "tblGeometrieDet"})
		liTriggerData.Add(New udtTriggerData With {.TableName = "tblGeometrieOrtstypen", .FieldName = "GUID_Ort", .TableVersion_SQLServer = 300, .TableVersion_PostgreSQL = 318, .TableVersion_Oracle = 368, .TableNameIdentifierOracle = "tblGeometrieOrt"})
		liTriggerData.Add(New udtTriggerData With {.TableName = "tblGeometrieShapeData", .FieldName = "GUID_Ort", .TableVersion_SQLServer = 300, .TableVersion_PostgreSQL = 318, .TableVersion_Oracle = 368, .TableNameIdentifierOracle = "tblGeometrieSha"})
		liTriggerData.Add(New udtTriggerData With {.TableName = "tblGeometrieTimeLine", .FieldName = "GUID_Ort", .TableVersion_SQLServer = 300, .TableVersion_PostgreSQL = 318, .TableVersion_Oracle = 368, .TableNameIdentifierOracle = "tblGeometrieTim"})

		liTriggerData.Add(New udtTriggerData With {.TableName = "tblTrash", .FieldName = "GUID_Daten", .TableVersion_SQLServer = 300, .TableVersion_PostgreSQL = 318, .TableVersion_Oracle = 368, .TableNameIdentifierOracle = "tblTrash"})

		liTriggerData.Add(New udtTriggerData With {.TableName = "tblHerkunft", .FieldName = "GUID_Herkunft", .TableVersion_SQLServer = 300, .TableVersion_PostgreSQL = 318, .TableVersion_Oracle = 368, .TableNameIdentifierOracle = "tblHerkunft"})
		liTriggerData.Add(New udtTriggerData With {.TableName = "tblBeobachter", .FieldName = "GUID_Beobachter", .TableVersion_SQLServer = 300, .TableVersion_PostgreSQL = 318, .TableVersion_Oracle = 368, .TableNameIdentifierOracle = "tblBeobachter"})
		liTriggerData.Add(New udtTriggerData With {.TableName = "tblBeobachterLizenzen", .FieldName = "GUID_Beobachter", .TableVersion_SQLServer = 300, .TableVersion_PostgreSQL = 318, .TableVersion_Oracle = 368, .TableNameIdentifierOracle = "tblBeobachterLi"})
		liTriggerData.Add(New udtTriggerData With {.TableName = "tblBeobachterMapping", .FieldName = "GUID_Beobachter", .TableVersion_SQLServer = 300, .TableVersion_PostgreSQL = 318, .TableVersion_Oracle = 368, .TableNameIdentifierOracle = "tblBeobachterMa"})
		liTriggerData.Add(New udtTriggerData With {.TableName = "tblRingausgabe", .FieldName = "GUID_Beobachter", .TableVersion_SQLServer = 300, .TableVersion_PostgreSQL = 318, .TableVersion_Oracle = 368, .TableNameIdentifierOracle = "tblRingausgabe"})
		liTriggerData.Add(New udtTriggerData With {.TableName = "tblRinge", .FieldName = "GUID_Beobachter", .TableVersion_SQLServer = 300, .TableVersion_PostgreSQL = 318, .TableVersion_Oracle = 368, .TableNameIdentifierOracle = "tblRinge"})

		' Versions may differ per DBMS. This table enters at 365 on SQL Server and PostgreSQL but
		' at 368 on Oracle, like every Oracle lock trigger in this list.
		liTriggerData.Add(New udtTriggerData With {.TableName = "tblGeometrieRegionMapping", .FieldName = "GUID_Ort", .TableVersion_SQLServer = 365, .TableVersion_PostgreSQL = 365, .TableVersion_Oracle = 368, .TableNameIdentifierOracle = "tblGeometrieReg"})

		liTriggerData.Add(New udtTriggerData With {.TableName = "tblDatenAnzahl", .FieldName = "GUID_Daten", .TableVersion_SQLServer = 368, .TableVersion_PostgreSQL = 368, .TableVersion_Oracle = 368, .TableNameIdentifierOracle = "tblDatenAnzahl"})

		liTriggerData.Add(New udtTriggerData With {.TableName = "tblGeometrieJournal", .FieldName = "GUID_Ort", .TableVersion_SQLServer = 368, .TableVersion_PostgreSQL = 368, .TableVersion_Oracle = 368, .TableNameIdentifierOracle = "tblGeometrieJou"})

		' tblDatenWetter is the only descriptor introduced at version 431 on all three DBMS.
		liTriggerData.Add(New udtTriggerData With {.TableName = "tblDatenWetter", .FieldName = "GUID_Daten", .TableVersion_SQLServer = 431, .TableVersion_PostgreSQL = 431, .TableVersion_Oracle = 431, .TableNameIdentifierOracle = "tblDatenWetter"})

		' Each descriptor yields six triggers in a fixed order: SQL Server update/insert and
		' delete, Oracle update/insert and delete, then PostgreSQL update/insert and delete.
		For Each oTriggerData As udtTriggerData In liTriggerData

			strSQL.Clear()
			strSQL.Append("FOR UPDATE, INSERT AS ")
			strSQL.Append("DECLARE @ID_LockType int ")
			strSQL.Append("BEGIN ")
			' MAX spans all affected rows, so one locked row blocks the whole statement. If no
			' lock row matches, MAX is NULL, NULL>0 is not true, and the change goes through.
			strSQL.Append("SELECT @ID_LockType=MAX(ID_LockType) FROM tblLockStatus t WHERE t.GUID_Item IN (SELECT " & oTriggerData.FieldName & " FROM INSERTED) ")
			strSQL.Append("IF (@ID_LockType>0) ")
			strSQL.Append("BEGIN ")
			' The rollback undoes the entire surrounding transaction, including work done before
			' the statement, and RETURN leaves the trigger.
			strSQL.Append("ROLLBACK TRANSACTION RETURN ")
			strSQL.Append("END ")
			strSQL.Append("END")
			Me._Triggers.Add(New clsTrigger(oTriggerData.TableVersion_SQLServer, "MBCS_" & oTriggerData.TableName & "_LockStatus_Update", oTriggerData.TableName, strSQL.ToString, eDBMS.SQLServer_2000) With {.IsDeleteTriggerOnCheck = True})

			strSQL.Clear()
			' The delete variant reads the key from DELETED instead of INSERTED. Otherwise the
			' logic matches the update trigger.
			strSQL.Append("AFTER DELETE AS ")
			strSQL.Append("DECLARE @ID_LockType int ")
			strSQL.Append("BEGIN ")
			strSQL.Append("SELECT @ID_LockType=MAX(ID_LockType) FROM tblLockStatus t WHERE t.GUID_Item IN (SELECT " & oTriggerData.FieldName & " FROM DELETED) ")
			strSQL.Append("IF (@ID_LockType>0) ")
			strSQL.Append("BEGIN ")
			strSQL.Append("ROLLBACK TRANSACTION RETURN ")
			strSQL.Append("END ")
			strSQL.Append("END")
			Me._Triggers.Add(New clsTrigger(oTriggerData.TableVersion_SQLServer, "MBCS_" & oTriggerData.TableName & "_LockStatus_Delete", oTriggerData.TableName, strSQL.ToString, eDBMS.SQLServer_2000) With {.IsDeleteTriggerOnCheck = True})

			strSQL.Clear()
			' Oracle lock triggers are row-level and receive the upper-cased table name.
			strSQL.Append("AFTER UPDATE OR INSERT ON " & oTriggerData.TableName.ToUpper & " ")
			strSQL.Append("REFERENCING NEW AS NEW ")
			strSQL.Append("FOR EACH ROW ")
			strSQL.Append("DECLARE ID_LOCKTYPE NUMBER(10,0); ")
			strSQL.Append("BEGIN ")
			' The key value is concatenated into a quoted literal; the doubled quotes yield single
			' quotes inside the dynamic statement. UPPER on both sides makes the key comparison
			' case-insensitive, and NVL maps no lock row to 0.
			strSQL.Append("EXECUTE IMMEDIATE 'SELECT NVL(MAX(ID_LOCKTYPE),0) AS ID_LOCKTYPE FROM TBLLOCKSTATUS WHERE UPPER(TBLLOCKSTATUS.GUID_ITEM) = UPPER(''' || :NEW." & oTriggerData.FieldName.ToUpper & " || ''')' INTO ID_LOCKTYPE; ")
			strSQL.Append("IF(ID_LOCKTYPE > 0) THEN ")
			' -20101 lies in Oracle's user-defined error range -20000..-20999. The raised error
			' aborts the triggering statement.
			strSQL.Append("RAISE_APPLICATION_ERROR(-20101,'Datensatz im Änderungsschutz'); ")
			strSQL.Append("END IF; ")
			strSQL.Append("END;")
			' Oracle names use the short identifier with _LOCK_UP or _LOCK_DE, while the table
			' name stays the full one.
			Me._Triggers.Add(New clsTrigger(oTriggerData.TableVersion_Oracle, "MBCS_" & oTriggerData.TableNameIdentifierOracle & "_LOCK_UP", oTriggerData.TableName, strSQL.ToString, eDBMS.Oracle))

			strSQL.Clear()
			strSQL.Append("AFTER DELETE ON " & oTriggerData.TableName.ToUpper & " ")
			strSQL.Append("REFERENCING OLD AS OLD ")
			strSQL.Append("FOR EACH ROW ")
			strSQL.Append("DECLARE ID_LOCKTYPE NUMBER(10,0); ")
			strSQL.Append("BEGIN ")
			strSQL.Append("EXECUTE IMMEDIATE 'SELECT NVL(MAX(ID_LOCKTYPE),0) AS ID_LOCKTYPE FROM TBLLOCKSTATUS WHERE UPPER(TBLLOCKSTATUS.GUID_ITEM) = UPPER(''' || :OLD." & oTriggerData.FieldName.ToUpper & " || ''')' INTO ID_LOCKTYPE; ")
			strSQL.Append("IF(ID_LOCKTYPE > 0) THEN ")
			strSQL.Append("RAISE_APPLICATION_ERROR(-20101,'Datensatz im Änderungsschutz'); ")
			strSQL.Append("END IF; ")
			strSQL.Append("END;")
			Me._Triggers.Add(New clsTrigger(oTriggerData.TableVersion_Oracle, "MBCS_" & oTriggerData.TableNameIdentifierOracle & "_LOCK_DE", oTriggerData.TableName, strSQL.ToString, eDBMS.Oracle))

			strSQL.Clear()
			' PostgreSQL lock checks run BEFORE the row change and delegate to functions named
			' from FieldName, e.g. MBCS_LockStatus_New_GUID_Ort for tblGeometrie.
			strSQL.Append("BEFORE INSERT OR UPDATE ON " & oTriggerData.TableName.ToUpper & " ")
			strSQL.Append("FOR EACH ROW ")
			strSQL.Append("EXECUTE PROCEDURE MBCS_LockStatus_New_" & oTriggerData.FieldName & "()")
			' The name matches the SQL Server entry for the same table; only the DBMS value tells
			' the two apart.
			Me._Triggers.Add(New clsTrigger(oTriggerData.TableVersion_PostgreSQL, "MBCS_" & oTriggerData.TableName & "_LockStatus_Update", oTriggerData.TableName, strSQL.ToString, eDBMS.PostgreSQL))

			strSQL.Clear()
			strSQL.Append("BEFORE DELETE ON " & oTriggerData.TableName.ToUpper & " ")
			strSQL.Append("FOR EACH ROW ")
			' Delete triggers call the Old_ function, which is built from the same FieldName as
			' the New_ function.
			strSQL.Append("EXECUTE PROCEDURE MBCS_LockStatus_Old_" & oTriggerData.FieldName & "()")
			Me._Triggers.Add(New clsTrigger(oTriggerData.TableVersion_PostgreSQL, "MBCS_" & oTriggerData.TableName & "_LockStatus_Delete", oTriggerData.TableName, strSQL.ToString, eDBMS.PostgreSQL))

		Next

	End Sub

End Class

''' <summary>
''' Holds one view definition: the table version from which it applies, the view name, its SQL, the
''' target DBMS, and whether an existing view must be dropped before it is created.
''' </summary>
Public Class clsView

	''' <summary>
	''' Set only through the constructor and exposed read-only, unlike the other fields.
	''' </summary>
	Private _TableVersion As Integer = 0

	''' <summary>
	''' Name des Views
	''' </summary>
	Private _Name As String = ""

	''' <summary>
	''' SQL-Statement das den View (und anschließend ggf. Items, Indexe oder Constraints enthält)
	''' </summary>
	Private _SQLStatement As String = ""

	''' <summary>
	''' Anzeige des DBMS, für das die Funktion bestimmt ist
	''' </summary>
	Private _DBMS As eDBMS = eDBMS.GeneralUse

	''' <summary>
	''' Anzeige, dass vor dem Anlegen des Views der View auf Vorhandensein geprüft werden muss
	''' und ggf. VORHER gelöscht werden muss
	''' </summary>
	Private _IsDeleteViewOnCheck As Boolean = False

	'___________________________________________________________________________________________________________________________

	Public Property Name() As String
		Get
			Return Me._Name
		End Get
		Set(ByVal value As String)
			Me._Name = value
		End Set
	End Property

	Public Property SQLStatement() As String
		Get
			Return Me._SQLStatement
		End Get

		Set(ByVal value As String)
			Me._SQLStatement = value
		End Set
	End Property

	Public Property DBMS() As eDBMS
		Get
			Return Me._DBMS
		End Get
		Set(ByVal value As eDBMS)
			Me._DBMS = value
		End Set
	End Property

	Public Property IsDeleteViewOnCheck() As Boolean
		Get
			Return Me._IsDeleteViewOnCheck
		End Get
		Set(ByVal value As Boolean)
			Me._IsDeleteViewOnCheck = value
		End Set
	End Property

	Public ReadOnly Property TableVersion As Integer
		Get
			Return Me._TableVersion
		End Get
	End Property

	''' <summary>
	''' DBMS defaults to GeneralUse when omitted. The other values pass through the public property
	''' setters, so they can still be changed after construction.
	''' </summary>
	Public Sub New(ByVal TableVersion As Integer, ByVal Name As String, ByVal SQLStatement As String, Optional ByVal DBMS As eDBMS = eDBMS.GeneralUse)
		Me._TableVersion = TableVersion
		Me.Name = Name
		Me.SQLStatement = SQLStatement
		Me.DBMS = DBMS
	End Sub

End Class
