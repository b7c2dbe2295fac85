Imports NORNERIO.Standard
Imports NORNERIO.Standard.BaseClasses.Enums
Imports NORNERIO.MBCE_Konverter.Basis.TableDefinitions

#Region "Objects"
''' <summary>
''' Holds every database object to drop during a schema upgrade. Each entry gives the schema
''' version, the object type, the object name, the owning table where there is one, and
''' optionally the database system and whether the drop runs before or after the table structure
''' update.
''' </summary>
Public Class clsDeletedObjects
    ''' <summary>
    ''' This list is a public field. Code outside the class can add, remove or reorder entries
    ''' directly, and Count and the indexer reflect those changes.
    ''' </summary>
    Public _DeletedObjects As New List(Of clsDeletedObject)

    ''' <summary>
    ''' The full list is rebuilt on every construction, including a new clsTables instance for
    ''' the reference table loop. Entries keep the order in which they are added here.
    ''' </summary>
    Public Sub New()
        ' The field initializer has already created the list before this body runs, so
        ' construction starts from zero entries and every line below only appends. After New,
        ' Count equals the Add calls made here plus whatever the reference table loop adds.
        _DeletedObjects.Clear()

        'hier die zu löschenden objekte angeben
        _DeletedObjects.Add(New clsDeletedObject(206, clsDeletedObject.eType.Constraint, "tblTrashDetails_FK00", "tblTrashDetails", eDBMS.MsAccess))
        ' Each entry carries exactly one database system. The same constraint therefore needs
        ' one entry for MsAccess and a second one for Firebird3.
        _DeletedObjects.Add(New clsDeletedObject(206, clsDeletedObject.eType.Constraint, "tblTrashDetails_FK00", "tblTrashDetails", eDBMS.Firebird3))
        ' This follows the tblTrashDetails pair's naming: the constraint name is the owning table
        ' name with _FK00 appended, and the table name is passed again as the fourth argument.
        ' Like the rest of this 206 constraint group, it sets no WorkTime.
        _DeletedObjects.Add(New clsDeletedObject(206, clsDeletedObject.eType.Constraint, "tblTrashZusatz_FK00", "tblTrashZusatz", eDBMS.MsAccess))
        ' Firebird3 twin of the MsAccess entry above. Removing either one leaves this constraint
        ' without an entry for that one system only.
        _DeletedObjects.Add(New clsDeletedObject(206, clsDeletedObject.eType.Constraint, "tblTrashZusatz_FK00", "tblTrashZusatz", eDBMS.Firebird3))
        ' tblDetails gets the same MsAccess and Firebird3 pair at 206. That makes eight 206
        ' constraint entries across four tables.
        _DeletedObjects.Add(New clsDeletedObject(206, clsDeletedObject.eType.Constraint, "tblDetails_FK00", "tblDetails", eDBMS.MsAccess))
        ' Second half of the tblDetails pair. It differs from the line above only in the last
        ' argument.
        _DeletedObjects.Add(New clsDeletedObject(206, clsDeletedObject.eType.Constraint, "tblDetails_FK00", "tblDetails", eDBMS.Firebird3))
        ' tblDatenZusatz closes the 206 constraint block. Its entry and its twin below are
        ' identical except for the database system.
        _DeletedObjects.Add(New clsDeletedObject(206, clsDeletedObject.eType.Constraint, "tblDatenZusatz_FK00", "tblDatenZusatz", eDBMS.MsAccess))
        ' Firebird3 twin for tblDatenZusatz. The 206 Table entries for tblTrashDetails and
        ' tblTrashZusatz come much later in the list, after all the index entries.
        _DeletedObjects.Add(New clsDeletedObject(206, clsDeletedObject.eType.Constraint, "tblDatenZusatz_FK00", "tblDatenZusatz", eDBMS.Firebird3))

        ' Unlike the 206 constraints, this 210 constraint has a single entry, for MsAccess, and it
        ' sets WorkTime explicitly. 210 is also the version the reference table loop further down
        ' gives to tblUserRefList and the other reference tables.
        _DeletedObjects.Add(New clsDeletedObject(210, clsDeletedObject.eType.Constraint, "tblUserRefList_FK00", "tblUserRefList", eDBMS.MsAccess) With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})

        ' The trigger entries pass no database system. All of them are dropped at 242, before
        ' the table structure update.
        _DeletedObjects.Add(New clsDeletedObject(242, clsDeletedObject.eType.Trigger, "MBTrigger_DELETE", "tblDaten") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        ' Trigger entries use the four-argument constructor: version, type, trigger name and
        ' owning table. Seven of the 242 triggers name tblDaten as their table.
        _DeletedObjects.Add(New clsDeletedObject(242, clsDeletedObject.eType.Trigger, "MBTrigger_UPDATE", "tblDaten") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        ' This name differs from MBTrigger_DELETE above in more than case: it carries a _tblDaten
        ' suffix. It is therefore a separate entry rather than a duplicate.
        _DeletedObjects.Add(New clsDeletedObject(242, clsDeletedObject.eType.Trigger, "MBTrigger_Delete_tblDaten", "tblDaten") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        _DeletedObjects.Add(New clsDeletedObject(242, clsDeletedObject.eType.Trigger, "MBTrigger_Update_tblDaten", "tblDaten") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        ' MBTrigger_V32, V35_1 and V36_1 are on tblDaten. Other V35 and V36 numbers appear further
        ' down, on tblGeometrie, tblVersion, tblTrash and tblDetails.
        _DeletedObjects.Add(New clsDeletedObject(242, clsDeletedObject.eType.Trigger, "MBTrigger_V32", "tblDaten") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        _DeletedObjects.Add(New clsDeletedObject(242, clsDeletedObject.eType.Trigger, "MBTrigger_V35_1", "tblDaten") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        _DeletedObjects.Add(New clsDeletedObject(242, clsDeletedObject.eType.Trigger, "MBTrigger_V36_1", "tblDaten") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})

        ' tblGeometrie follows the same Delete_ and Update_ naming, with the table name as the
        ' suffix, plus one V-numbered trigger.
        _DeletedObjects.Add(New clsDeletedObject(242, clsDeletedObject.eType.Trigger, "MBTrigger_Delete_tblGeometrie", "tblGeometrie") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        _DeletedObjects.Add(New clsDeletedObject(242, clsDeletedObject.eType.Trigger, "MBTrigger_Update_tblGeometrie", "tblGeometrie") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        ' V35_3 is the only V-numbered trigger that names tblGeometrie as its table.
        _DeletedObjects.Add(New clsDeletedObject(242, clsDeletedObject.eType.Trigger, "MBTrigger_V35_3", "tblGeometrie") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        ' This trigger is attached to tblVersion, not to tblGeometrie like the entries just
        ' above it.
        _DeletedObjects.Add(New clsDeletedObject(242, clsDeletedObject.eType.Trigger, "MBTrigger_V35_2", "tblVersion") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})

        ' From here down to tblGeometrieTimeLine, each table gets exactly one Delete_ and one
        ' Update_ trigger. That is twelve entries over six tables, all at 242 and all before the
        ' table structure update.
        _DeletedObjects.Add(New clsDeletedObject(242, clsDeletedObject.eType.Trigger, "MBTrigger_Delete_tblDetails", "tblDetails") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        _DeletedObjects.Add(New clsDeletedObject(242, clsDeletedObject.eType.Trigger, "MBTrigger_Update_tblDetails", "tblDetails") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        ' tblDatenZusatz pair. This table also has a 206 constraint entry and field drops at 237,
        ' 244 and 255, each as a separate line.
        _DeletedObjects.Add(New clsDeletedObject(242, clsDeletedObject.eType.Trigger, "MBTrigger_Delete_tblDatenZusatz", "tblDatenZusatz") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        _DeletedObjects.Add(New clsDeletedObject(242, clsDeletedObject.eType.Trigger, "MBTrigger_Update_tblDatenZusatz", "tblDatenZusatz") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        ' tblGeometrieDetails pair. The suffix after Delete_ or Update_ repeats the table
        ' argument, which is the pattern every pair in this run keeps.
        _DeletedObjects.Add(New clsDeletedObject(242, clsDeletedObject.eType.Trigger, "MBTrigger_Delete_tblGeometrieDetails", "tblGeometrieDetails") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        _DeletedObjects.Add(New clsDeletedObject(242, clsDeletedObject.eType.Trigger, "MBTrigger_Update_tblGeometrieDetails", "tblGeometrieDetails") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        ' tblGeometrieOrtstypen pair, same two-entry pattern as its neighbours.
        _DeletedObjects.Add(New clsDeletedObject(242, clsDeletedObject.eType.Trigger, "MBTrigger_Delete_tblGeometrieOrtstypen", "tblGeometrieOrtstypen") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        _DeletedObjects.Add(New clsDeletedObject(242, clsDeletedObject.eType.Trigger, "MBTrigger_Update_tblGeometrieOrtstypen", "tblGeometrieOrtstypen") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        ' tblGeometrieShapeData pair. Each trigger name and table argument must match exactly, so
        ' a typo in the suffix produces an entry for an object that is not this table's trigger.
        _DeletedObjects.Add(New clsDeletedObject(242, clsDeletedObject.eType.Trigger, "MBTrigger_Delete_tblGeometrieShapeData", "tblGeometrieShapeData") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        _DeletedObjects.Add(New clsDeletedObject(242, clsDeletedObject.eType.Trigger, "MBTrigger_Update_tblGeometrieShapeData", "tblGeometrieShapeData") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        ' tblGeometrieTimeLine pair, the last table in the six-table run of Delete_ and Update_
        ' triggers.
        _DeletedObjects.Add(New clsDeletedObject(242, clsDeletedObject.eType.Trigger, "MBTrigger_Delete_tblGeometrieTimeLine", "tblGeometrieTimeLine") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        _DeletedObjects.Add(New clsDeletedObject(242, clsDeletedObject.eType.Trigger, "MBTrigger_Update_tblGeometrieTimeLine", "tblGeometrieTimeLine") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})

        ' tblTrash mirrors tblDaten with its own Delete_ and Update_ triggers. It has only one
        ' V-numbered trigger, V35_4, against three on tblDaten.
        _DeletedObjects.Add(New clsDeletedObject(242, clsDeletedObject.eType.Trigger, "MBTrigger_Delete_tblTrash", "tblTrash") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        _DeletedObjects.Add(New clsDeletedObject(242, clsDeletedObject.eType.Trigger, "MBTrigger_Update_tblTrash", "tblTrash") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        ' V35_4 completes the V35 series across tables: _1 on tblDaten, _2 on tblVersion, _3 on
        ' tblGeometrie and _4 here.
        _DeletedObjects.Add(New clsDeletedObject(242, clsDeletedObject.eType.Trigger, "MBTrigger_V35_4", "tblTrash") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        ' These two name tblDetails as their table, even though they sit among the tblTrash
        ' triggers.
        _DeletedObjects.Add(New clsDeletedObject(242, clsDeletedObject.eType.Trigger, "MBTrigger_V36_3", "tblDetails") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        ' With V36_3 above, tblDetails ends up with four 242 trigger entries in total: these two
        ' plus the Delete_ and Update_ pair further up.
        _DeletedObjects.Add(New clsDeletedObject(242, clsDeletedObject.eType.Trigger, "MBTrigger_V36_4", "tblDetails") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})

        ' tblDaten and tblTrash receive matching drops here, as they also do at 224, 288, 293
        ' and 301.
        _DeletedObjects.Add(New clsDeletedObject(206, clsDeletedObject.eType.Field, "UpdateRef", "tblDaten") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        ' Field entries pass the column name as the third argument and the owning table as the
        ' fourth, the same order the trigger and index entries use.
        _DeletedObjects.Add(New clsDeletedObject(206, clsDeletedObject.eType.Field, "UpdateRef", "tblTrash") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        _DeletedObjects.Add(New clsDeletedObject(206, clsDeletedObject.eType.Field, "sFeature", "tblDaten") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        ' sFeature is dropped from tblDaten and tblTrash here at 206. It is dropped again from
        ' tblDatenGeometrie and tblGeometrieGeometrie at 284, one entry per table.
        _DeletedObjects.Add(New clsDeletedObject(206, clsDeletedObject.eType.Field, "sFeature", "tblTrash") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        _DeletedObjects.Add(New clsDeletedObject(206, clsDeletedObject.eType.Field, "xRef", "tblDaten") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        ' xRef and yRef follow the same pairing, one line per table.
        _DeletedObjects.Add(New clsDeletedObject(206, clsDeletedObject.eType.Field, "xRef", "tblTrash") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        _DeletedObjects.Add(New clsDeletedObject(206, clsDeletedObject.eType.Field, "yRef", "tblDaten") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        ' This closes the eight 206 field entries: four columns times two tables, all
        ' BeforeTableStructure.
        _DeletedObjects.Add(New clsDeletedObject(206, clsDeletedObject.eType.Field, "yRef", "tblTrash") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})

        ' From here on, field drops stop pairing tblDaten with tblTrash. Each entry names one
        ' table, and versions rise from 212 to 258 through this block.
        _DeletedObjects.Add(New clsDeletedObject(212, clsDeletedObject.eType.Field, "ArtenbildURL", "tblArten") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        ' ArtenbildURL and PhaenogrammURL are the two 212 entries, both on tblArten.
        _DeletedObjects.Add(New clsDeletedObject(212, clsDeletedObject.eType.Field, "PhaenogrammURL", "tblArten") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        ' Anzahl_Int is the only entry in the list with version 218.
        _DeletedObjects.Add(New clsDeletedObject(218, clsDeletedObject.eType.Field, "Anzahl_Int", "tblDaten") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        ' RegionDet is the only 237 entry. tblDatenZusatz also receives Field drops at 244 and 255
        ' below.
        _DeletedObjects.Add(New clsDeletedObject(237, clsDeletedObject.eType.Field, "RegionDet", "tblDatenZusatz") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})

        ' Flag_BatBaseDataValid is the only 244 entry. Like the rest of this block, it passes no
        ' database system.
        _DeletedObjects.Add(New clsDeletedObject(244, clsDeletedObject.eType.Field, "Flag_BatBaseDataValid", "tblDatenZusatz") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        _DeletedObjects.Add(New clsDeletedObject(246, clsDeletedObject.eType.Field, "Datum", "tblNestVerweise") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        ' LenTeilfelder is a second tblDatenZusatz column, dropped at 255. It is a separate line
        ' because each entry carries one version.
        _DeletedObjects.Add(New clsDeletedObject(255, clsDeletedObject.eType.Field, "LenTeilfelder", "tblDatenZusatz") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        ' 258 is the only version in this block with two entries: one column from tblArten and one
        ' from tblRegionen.
        _DeletedObjects.Add(New clsDeletedObject(258, clsDeletedObject.eType.Field, "Art_BirdBase", "tblArten") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        _DeletedObjects.Add(New clsDeletedObject(258, clsDeletedObject.eType.Field, "GUID_Zentrale", "tblRegionen") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})

        '= tblDatenGeometrie
        _DeletedObjects.Add(New clsDeletedObject(284, clsDeletedObject.eType.Field, "sFeature", "tblDatenGeometrie") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        '= tblGeometrieGeometrie
        _DeletedObjects.Add(New clsDeletedObject(284, clsDeletedObject.eType.Field, "sFeature", "tblGeometrieGeometrie") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        ' This entry applies to Firebird4 only; its system is set through the DBMS property
        ' instead of a constructor argument. List order is insertion order, not version order:
        ' this 282 entry follows the 284 entries above it.
        _DeletedObjects.Add(New clsDeletedObject(282, clsDeletedObject.eType.Field, "Wert", "tblParameter") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure, .DBMS = eDBMS.Firebird4})
        '= tblDatenGeometrie
        _DeletedObjects.Add(New clsDeletedObject(301, clsDeletedObject.eType.Field, "GEOM", "tblDatenGeometrie") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        '= tblGeometrieGeometrie
        _DeletedObjects.Add(New clsDeletedObject(301, clsDeletedObject.eType.Field, "GEOM", "tblGeometrieGeometrie") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        ' GEOM is dropped at 301 from five tables: tblDatenGeometrie, tblGeometrieGeometrie,
        ' tblDaten, tblTrash and tblGeometrie.
        _DeletedObjects.Add(New clsDeletedObject(301, clsDeletedObject.eType.Field, "GEOM", "tblDaten") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        _DeletedObjects.Add(New clsDeletedObject(301, clsDeletedObject.eType.Field, "GEOM", "tblTrash") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        _DeletedObjects.Add(New clsDeletedObject(301, clsDeletedObject.eType.Field, "GEOM", "tblGeometrie") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        ' GEOM_WGS84 has entries for three tables: tblGeometrie, tblDaten and tblTrash.
        ' tblDatenGeometrie and tblGeometrieGeometrie have no GEOM_WGS84 entry.
        _DeletedObjects.Add(New clsDeletedObject(301, clsDeletedObject.eType.Field, "GEOM_WGS84", "tblGeometrie") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        _DeletedObjects.Add(New clsDeletedObject(301, clsDeletedObject.eType.Field, "GEOM_WGS84", "tblDaten") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        _DeletedObjects.Add(New clsDeletedObject(301, clsDeletedObject.eType.Field, "GEOM_WGS84", "tblTrash") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        ' EPSG is dropped from tblGeometrie only. This is the last of the nine 301 Field entries
        ' in this block.
        _DeletedObjects.Add(New clsDeletedObject(301, clsDeletedObject.eType.Field, "EPSG", "tblGeometrie") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})

        ' GUID_Basis is the only 309 entry. The 316 entries that follow both name tblArten.
        _DeletedObjects.Add(New clsDeletedObject(309, clsDeletedObject.eType.Field, "GUID_Basis", "tblDaten") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        ' tblArten columns are dropped across several versions (212, 258, 316 and 331), and an
        ' index on it is dropped at 324. Each drop is its own entry.
        _DeletedObjects.Add(New clsDeletedObject(316, clsDeletedObject.eType.Field, "SchluesselNr", "tblArten") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        _DeletedObjects.Add(New clsDeletedObject(316, clsDeletedObject.eType.Field, "EU_Nomen", "tblArten") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})

        'indexe löschen
        _DeletedObjects.Add(New clsDeletedObject(224, clsDeletedObject.eType.Index, "Region", "tblDaten", eDBMS.MSSQL) With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        ' The 224 index block sets eDBMS.MSSQL as the fifth constructor argument on every entry.
        ' It holds 22 entries over tblDaten, tblTrash and tblGeometrie, all BeforeTableStructure.
        _DeletedObjects.Add(New clsDeletedObject(224, clsDeletedObject.eType.Index, "Quelle", "tblDaten", eDBMS.MSSQL) With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        _DeletedObjects.Add(New clsDeletedObject(224, clsDeletedObject.eType.Index, "Anzahl", "tblDaten", eDBMS.MSSQL) With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        ' tblTrash repeats the three tblDaten index names, Region, Quelle and Anzahl, with the
        ' same version and system.
        _DeletedObjects.Add(New clsDeletedObject(224, clsDeletedObject.eType.Index, "Region", "tblTrash", eDBMS.MSSQL) With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        _DeletedObjects.Add(New clsDeletedObject(224, clsDeletedObject.eType.Index, "Quelle", "tblTrash", eDBMS.MSSQL) With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        _DeletedObjects.Add(New clsDeletedObject(224, clsDeletedObject.eType.Index, "Anzahl", "tblTrash", eDBMS.MSSQL) With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        ' tblGeometrie accounts for sixteen of the 22 entries at 224, from Biotop through
        ' GUID_Parent.
        _DeletedObjects.Add(New clsDeletedObject(224, clsDeletedObject.eType.Index, "Biotop", "tblGeometrie", eDBMS.MSSQL) With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        _DeletedObjects.Add(New clsDeletedObject(224, clsDeletedObject.eType.Index, "Region", "tblGeometrie", eDBMS.MSSQL) With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        _DeletedObjects.Add(New clsDeletedObject(224, clsDeletedObject.eType.Index, "Gewaesser", "tblGeometrie", eDBMS.MSSQL) With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        _DeletedObjects.Add(New clsDeletedObject(224, clsDeletedObject.eType.Index, "RefID", "tblGeometrie", eDBMS.MSSQL) With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        ' Flag_FFHZeitraum_3 through _7 are five separate entries with consecutive suffixes.
        ' Another suffix would need its own line.
        _DeletedObjects.Add(New clsDeletedObject(224, clsDeletedObject.eType.Index, "Flag_FFHZeitraum_3", "tblGeometrie", eDBMS.MSSQL) With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        _DeletedObjects.Add(New clsDeletedObject(224, clsDeletedObject.eType.Index, "Flag_FFHZeitraum_4", "tblGeometrie", eDBMS.MSSQL) With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        _DeletedObjects.Add(New clsDeletedObject(224, clsDeletedObject.eType.Index, "Flag_FFHZeitraum_5", "tblGeometrie", eDBMS.MSSQL) With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})   'zusätzlich zu Flag_FFHZeitraum.
        _DeletedObjects.Add(New clsDeletedObject(224, clsDeletedObject.eType.Index, "Flag_FFHZeitraum_6", "tblGeometrie", eDBMS.MSSQL) With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})   'zusätzlich zu Flag_FFHZeitraum.
        _DeletedObjects.Add(New clsDeletedObject(224, clsDeletedObject.eType.Index, "Flag_FFHZeitraum_7", "tblGeometrie", eDBMS.MSSQL) With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})   'zusätzlich zu Flag_FFHZeitraum.
        ' ID_Ort_FFH_BfN and ID_Art_FFH_BfN differ only in the middle segment, so each needs its
        ' own entry.
        _DeletedObjects.Add(New clsDeletedObject(224, clsDeletedObject.eType.Index, "ID_Ort_FFH_BfN", "tblGeometrie", eDBMS.MSSQL) With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        _DeletedObjects.Add(New clsDeletedObject(224, clsDeletedObject.eType.Index, "ID_Art_FFH_BfN", "tblGeometrie", eDBMS.MSSQL) With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        ' MTB and MTBQ on tblGeometrie are dropped here at 224. The same two names on tblDaten and
        ' tblTrash come later, at 288.
        _DeletedObjects.Add(New clsDeletedObject(224, clsDeletedObject.eType.Index, "MTB", "tblGeometrie", eDBMS.MSSQL) With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        _DeletedObjects.Add(New clsDeletedObject(224, clsDeletedObject.eType.Index, "MTBQ", "tblGeometrie", eDBMS.MSSQL) With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        ' The three GUID_ index names close the tblGeometrie group.
        _DeletedObjects.Add(New clsDeletedObject(224, clsDeletedObject.eType.Index, "GUID_Betreuer", "tblGeometrie", eDBMS.MSSQL) With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        _DeletedObjects.Add(New clsDeletedObject(224, clsDeletedObject.eType.Index, "GUID_User", "tblGeometrie", eDBMS.MSSQL) With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        ' GUID_Parent is the last of the 22 MSSQL-only entries at 224.
        _DeletedObjects.Add(New clsDeletedObject(224, clsDeletedObject.eType.Index, "GUID_Parent", "tblGeometrie", eDBMS.MSSQL) With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})

        '= tblDatenGeometrie
        _DeletedObjects.Add(New clsDeletedObject(275, clsDeletedObject.eType.Index, "GEOM", "tblDatenGeometrie") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure}) '(520,04 sec)
        '= Suchfelder
        _DeletedObjects.Add(New clsDeletedObject(288, clsDeletedObject.eType.Index, "MTB", "tblDaten", eDBMS.MSSQL) With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        ' The 288 block is MSSQL-only like 224. It lists seven index names for tblDaten, then the
        ' same seven in the same order for tblTrash, fourteen entries in all.
        _DeletedObjects.Add(New clsDeletedObject(288, clsDeletedObject.eType.Index, "MTBQ", "tblDaten", eDBMS.MSSQL) With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure}) '2 sec
        _DeletedObjects.Add(New clsDeletedObject(288, clsDeletedObject.eType.Index, "Raster", "tblDaten", eDBMS.MSSQL) With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        ' Ortsbezeichnung is one of the seven names shared by both halves of the 288 block.
        _DeletedObjects.Add(New clsDeletedObject(288, clsDeletedObject.eType.Index, "Ortsbezeichnung", "tblDaten", eDBMS.MSSQL) With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        _DeletedObjects.Add(New clsDeletedObject(288, clsDeletedObject.eType.Index, "Hoehe", "tblDaten", eDBMS.MSSQL) With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure}) '2 sec
        ' ID_AddIn on tblDaten has a matching tblTrash entry further down, at the same position in
        ' its half.
        _DeletedObjects.Add(New clsDeletedObject(288, clsDeletedObject.eType.Index, "ID_AddIn", "tblDaten", eDBMS.MSSQL) With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure}) '40 sec!!
        _DeletedObjects.Add(New clsDeletedObject(288, clsDeletedObject.eType.Index, "Flag_Filter", "tblDaten", eDBMS.MSSQL) With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure}) '1 sec
        ' tblTrash begins here with the same seven names, MTB through Flag_Filter. Keeping the two
        ' halves aligned keeps the 288 drops for tblDaten and tblTrash identical.
        _DeletedObjects.Add(New clsDeletedObject(288, clsDeletedObject.eType.Index, "MTB", "tblTrash", eDBMS.MSSQL) With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        _DeletedObjects.Add(New clsDeletedObject(288, clsDeletedObject.eType.Index, "MTBQ", "tblTrash", eDBMS.MSSQL) With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure}) '2 sec
        _DeletedObjects.Add(New clsDeletedObject(288, clsDeletedObject.eType.Index, "Raster", "tblTrash", eDBMS.MSSQL) With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        _DeletedObjects.Add(New clsDeletedObject(288, clsDeletedObject.eType.Index, "Ortsbezeichnung", "tblTrash", eDBMS.MSSQL) With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        ' Hoehe on tblTrash, the fifth name of this half, matching the fifth tblDaten entry above.
        _DeletedObjects.Add(New clsDeletedObject(288, clsDeletedObject.eType.Index, "Hoehe", "tblTrash", eDBMS.MSSQL) With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure}) '2 sec
        _DeletedObjects.Add(New clsDeletedObject(288, clsDeletedObject.eType.Index, "ID_AddIn", "tblTrash", eDBMS.MSSQL) With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure}) '40 sec!!
        ' Flag_Filter ends the 288 block and with it the MSSQL-only index entries.
        _DeletedObjects.Add(New clsDeletedObject(288, clsDeletedObject.eType.Index, "Flag_Filter", "tblTrash", eDBMS.MSSQL) With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure}) '1 sec

        'verschoben 2020-07-13: Die Sachen nach der Tabellenstruktur sollen hier nach vorne
        'sind wohl Probleme mit Feldern
        _DeletedObjects.Add(New clsDeletedObject(293, clsDeletedObject.eType.Index, "xMinBBox", "tblArtenRegion") With {.WorkTime = clsDeletedObject.eWorkTime.AfterTableStructure})
        ' These 293 entries are the only ones in the whole list that use AfterTableStructure.
        ' Every other entry either sets BeforeTableStructure or leaves WorkTime unset.
        _DeletedObjects.Add(New clsDeletedObject(293, clsDeletedObject.eType.Index, "xMaxBBox", "tblArtenRegion") With {.WorkTime = clsDeletedObject.eWorkTime.AfterTableStructure})
        _DeletedObjects.Add(New clsDeletedObject(293, clsDeletedObject.eType.Index, "yMinBBox", "tblArtenRegion") With {.WorkTime = clsDeletedObject.eWorkTime.AfterTableStructure})
        ' tblArtenRegion gets four 293 index entries, xMinBBox through yMaxBBox. tblGeometrie
        ' receives the same four names further down.
        _DeletedObjects.Add(New clsDeletedObject(293, clsDeletedObject.eType.Index, "yMaxBBox", "tblArtenRegion") With {.WorkTime = clsDeletedObject.eWorkTime.AfterTableStructure})

        ' xWGS84 and yWGS84 index entries are paired for tblDaten and tblTrash, and tblGeometrie
        ' gets the same two names below. None of the 293 entries passes a database system.
        _DeletedObjects.Add(New clsDeletedObject(293, clsDeletedObject.eType.Index, "xWGS84", "tblDaten") With {.WorkTime = clsDeletedObject.eWorkTime.AfterTableStructure})
        _DeletedObjects.Add(New clsDeletedObject(293, clsDeletedObject.eType.Index, "yWGS84", "tblDaten") With {.WorkTime = clsDeletedObject.eWorkTime.AfterTableStructure})
        _DeletedObjects.Add(New clsDeletedObject(293, clsDeletedObject.eType.Index, "xWGS84", "tblTrash") With {.WorkTime = clsDeletedObject.eWorkTime.AfterTableStructure})
        _DeletedObjects.Add(New clsDeletedObject(293, clsDeletedObject.eType.Index, "yWGS84", "tblTrash") With {.WorkTime = clsDeletedObject.eWorkTime.AfterTableStructure})

        ' tblDatenGeometrie takes fourteen 293 index entries. That is X and Y, then Raster_0 to
        ' Raster_5 with an _X and a _Y entry each: 2 + 6 × 2 = 14.
        _DeletedObjects.Add(New clsDeletedObject(293, clsDeletedObject.eType.Index, "X", "tblDatenGeometrie") With {.WorkTime = clsDeletedObject.eWorkTime.AfterTableStructure})
        _DeletedObjects.Add(New clsDeletedObject(293, clsDeletedObject.eType.Index, "Y", "tblDatenGeometrie") With {.WorkTime = clsDeletedObject.eWorkTime.AfterTableStructure})
        _DeletedObjects.Add(New clsDeletedObject(293, clsDeletedObject.eType.Index, "Raster_0_X", "tblDatenGeometrie") With {.WorkTime = clsDeletedObject.eWorkTime.AfterTableStructure})
        _DeletedObjects.Add(New clsDeletedObject(293, clsDeletedObject.eType.Index, "Raster_0_Y", "tblDatenGeometrie") With {.WorkTime = clsDeletedObject.eWorkTime.AfterTableStructure})
        _DeletedObjects.Add(New clsDeletedObject(293, clsDeletedObject.eType.Index, "Raster_1_X", "tblDatenGeometrie") With {.WorkTime = clsDeletedObject.eWorkTime.AfterTableStructure})
        _DeletedObjects.Add(New clsDeletedObject(293, clsDeletedObject.eType.Index, "Raster_1_Y", "tblDatenGeometrie") With {.WorkTime = clsDeletedObject.eWorkTime.AfterTableStructure})
        ' Each raster level contributes exactly two lines, _X then _Y, and levels run 0 to 5 in
        ' order.
        _DeletedObjects.Add(New clsDeletedObject(293, clsDeletedObject.eType.Index, "Raster_2_X", "tblDatenGeometrie") With {.WorkTime = clsDeletedObject.eWorkTime.AfterTableStructure})
        _DeletedObjects.Add(New clsDeletedObject(293, clsDeletedObject.eType.Index, "Raster_2_Y", "tblDatenGeometrie") With {.WorkTime = clsDeletedObject.eWorkTime.AfterTableStructure})
        _DeletedObjects.Add(New clsDeletedObject(293, clsDeletedObject.eType.Index, "Raster_3_X", "tblDatenGeometrie") With {.WorkTime = clsDeletedObject.eWorkTime.AfterTableStructure})
        _DeletedObjects.Add(New clsDeletedObject(293, clsDeletedObject.eType.Index, "Raster_3_Y", "tblDatenGeometrie") With {.WorkTime = clsDeletedObject.eWorkTime.AfterTableStructure})
        _DeletedObjects.Add(New clsDeletedObject(293, clsDeletedObject.eType.Index, "Raster_4_X", "tblDatenGeometrie") With {.WorkTime = clsDeletedObject.eWorkTime.AfterTableStructure})
        _DeletedObjects.Add(New clsDeletedObject(293, clsDeletedObject.eType.Index, "Raster_4_Y", "tblDatenGeometrie") With {.WorkTime = clsDeletedObject.eWorkTime.AfterTableStructure})
        _DeletedObjects.Add(New clsDeletedObject(293, clsDeletedObject.eType.Index, "Raster_5_X", "tblDatenGeometrie") With {.WorkTime = clsDeletedObject.eWorkTime.AfterTableStructure})
        ' Raster_5_Y ends the tblDatenGeometrie group. That table also has its own Table entry at
        ' 275, which appears later in the list.
        _DeletedObjects.Add(New clsDeletedObject(293, clsDeletedObject.eType.Index, "Raster_5_Y", "tblDatenGeometrie") With {.WorkTime = clsDeletedObject.eWorkTime.AfterTableStructure})

        ' tblGeometrie gets six entries at 293: the xWGS84 and yWGS84 pair plus the four BBox
        ' names used for tblArtenRegion above.
        _DeletedObjects.Add(New clsDeletedObject(293, clsDeletedObject.eType.Index, "xWGS84", "tblGeometrie") With {.WorkTime = clsDeletedObject.eWorkTime.AfterTableStructure})
        _DeletedObjects.Add(New clsDeletedObject(293, clsDeletedObject.eType.Index, "yWGS84", "tblGeometrie") With {.WorkTime = clsDeletedObject.eWorkTime.AfterTableStructure})
        _DeletedObjects.Add(New clsDeletedObject(293, clsDeletedObject.eType.Index, "xMinBBox", "tblGeometrie") With {.WorkTime = clsDeletedObject.eWorkTime.AfterTableStructure})
        _DeletedObjects.Add(New clsDeletedObject(293, clsDeletedObject.eType.Index, "xMaxBBox", "tblGeometrie") With {.WorkTime = clsDeletedObject.eWorkTime.AfterTableStructure})
        _DeletedObjects.Add(New clsDeletedObject(293, clsDeletedObject.eType.Index, "yMinBBox", "tblGeometrie") With {.WorkTime = clsDeletedObject.eWorkTime.AfterTableStructure})
        _DeletedObjects.Add(New clsDeletedObject(293, clsDeletedObject.eType.Index, "yMaxBBox", "tblGeometrie") With {.WorkTime = clsDeletedObject.eWorkTime.AfterTableStructure})

        ' tblUserMaps closes the AfterTableStructure block with six entries: X, Y and the numbered
        ' nX1, nY1, nX2 and nY2.
        _DeletedObjects.Add(New clsDeletedObject(293, clsDeletedObject.eType.Index, "X", "tblUserMaps") With {.WorkTime = clsDeletedObject.eWorkTime.AfterTableStructure})
        _DeletedObjects.Add(New clsDeletedObject(293, clsDeletedObject.eType.Index, "Y", "tblUserMaps") With {.WorkTime = clsDeletedObject.eWorkTime.AfterTableStructure})
        _DeletedObjects.Add(New clsDeletedObject(293, clsDeletedObject.eType.Index, "nX1", "tblUserMaps") With {.WorkTime = clsDeletedObject.eWorkTime.AfterTableStructure})
        _DeletedObjects.Add(New clsDeletedObject(293, clsDeletedObject.eType.Index, "nY1", "tblUserMaps") With {.WorkTime = clsDeletedObject.eWorkTime.AfterTableStructure})
        _DeletedObjects.Add(New clsDeletedObject(293, clsDeletedObject.eType.Index, "nX2", "tblUserMaps") With {.WorkTime = clsDeletedObject.eWorkTime.AfterTableStructure})
        ' Entries after this line go back to BeforeTableStructure, so this is the last
        ' AfterTableStructure entry added.
        _DeletedObjects.Add(New clsDeletedObject(293, clsDeletedObject.eType.Index, "nY2", "tblUserMaps") With {.WorkTime = clsDeletedObject.eWorkTime.AfterTableStructure})

        '= tblDatenGeometrie
        _DeletedObjects.Add(New clsDeletedObject(301, clsDeletedObject.eType.Index, "GEOM", "tblDatenGeometrie") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        '= tblGeometrieGeometrie
        _DeletedObjects.Add(New clsDeletedObject(301, clsDeletedObject.eType.Index, "GEOM", "tblGeometrieGeometrie") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})

        ' Art_User on tblArten is the only 324 entry. It is an Index entry, while the other
        ' tblArten entries above are Field drops.
        _DeletedObjects.Add(New clsDeletedObject(324, clsDeletedObject.eType.Index, "Art_User", "tblArten") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})

        ' tblTrashDetails and tblTrashZusatz are dropped at 206, the same version as their
        ' FK00 constraints at the top of the list. These two table entries set neither
        ' WorkTime nor a database system.
        _DeletedObjects.Add(New clsDeletedObject(206, clsDeletedObject.eType.Table, "tblTrashDetails"))
        ' Like the constraint entries at the top, this entry passes neither a database system nor
        ' WorkTime, so both keep whatever clsDeletedObject sets when they are omitted. Table
        ' entries use the three-argument constructor, with no owning table.
        _DeletedObjects.Add(New clsDeletedObject(206, clsDeletedObject.eType.Table, "tblTrashZusatz"))
        ' tblDatenGeometrie as a table carries version 275, the same as the GEOM index entry on it
        ' above.
        _DeletedObjects.Add(New clsDeletedObject(275, clsDeletedObject.eType.Table, "tblDatenGeometrie") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        ' tblGeometrieJournal has this Table entry at 368 and two Field entries at 400 further
        ' down.
        _DeletedObjects.Add(New clsDeletedObject(368, clsDeletedObject.eType.Table, "tblGeometrieJournal") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})

        'und die referenzTabellen
        Dim Tables As New clsTables
        ' Only tables that report IsReferenzDBTable get an entry here. All of them are dropped
        ' at version 210, before the table structure update. If clsTables has no tables, the
        ' loop adds nothing.
        For i = 0 To Tables.Count - 1 'vorher 2=geometrieTab raus, weil die ref beim import bleibt, um zu sehen, ob eine geometrie importiert ist
            ' Reference tables get version 210 wherever they sit in clsTables. In the list, they
            ' follow clsTables order and land between the 368 table entry above and the SQLite
            ' views below.
            If Tables(i).IsReferenzDBTable Then
                ' Only two eTables members get special handling here; every other reference table
                ' takes Case Else.
                Select Case Tables(i).Table
                    ' tblUserRefList adds nothing on its own turn, so its position inside
                    ' clsTables has no effect. It is added only from the tblUserFields branch
                    ' below.
                    Case clsTables.eTables.tblUserRefList
                        ' nothing to do
                    Case clsTables.eTables.tblUserFields
                        ' tblUserRefList is added directly ahead of tblUserFields, so in list
                        ' order the pair always appears as tblUserRefList first, then
                        ' tblUserFields. If tblUserFields is not a reference table, this loop
                        ' gives tblUserRefList no 210 entry at all.
                        _DeletedObjects.Add(New clsDeletedObject(210, clsDeletedObject.eType.Table, "tblUserRefList") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
                        ' The name comes from TableName, not a literal, so tblUserFields is added
                        ' under whatever name clsTables reports. The tblUserRefList line above is
                        ' a literal and does not depend on clsTables.
                        _DeletedObjects.Add(New clsDeletedObject(210, clsDeletedObject.eType.Table, Tables(i).TableName) With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
                    Case Else
                        ' Case Else adds the same entry as the second Add of the tblUserFields
                        ' branch. So every reference table except tblUserRefList gets exactly one
                        ' 210 Table entry with BeforeTableStructure.
                        _DeletedObjects.Add(New clsDeletedObject(210, clsDeletedObject.eType.Table, Tables(i).TableName) With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
                End Select
            End If
        Next

        ' These two views carry version 0, lower than any other version in the list, and are
        ' set for SQLite only.
        _DeletedObjects.Add(New clsDeletedObject(0, clsDeletedObject.eType.View, "viewArten") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure, .DBMS = eDBMS.SQLite})
        ' Version 0 sits below every schema version used elsewhere in the list. DBMS is set
        ' through the property here rather than a constructor argument, the same style as the
        ' Firebird4 entries.
        _DeletedObjects.Add(New clsDeletedObject(0, clsDeletedObject.eType.View, "viewGISDaten") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure, .DBMS = eDBMS.SQLite})

        ' From here on, entries mostly follow rising version numbers, with exceptions such as the
        ' two 301 views placed after the 326 entry.
        _DeletedObjects.Add(New clsDeletedObject(270, clsDeletedObject.eType.Table, "tblArtenIDMapping") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        ' tblArtenSecundum and tblArtenMemos both carry version 325. tblArtenMemos comes back at
        ' 410 and 415.
        _DeletedObjects.Add(New clsDeletedObject(325, clsDeletedObject.eType.Table, "tblArtenSecundum") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        _DeletedObjects.Add(New clsDeletedObject(325, clsDeletedObject.eType.Table, "tblArtenMemos") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})

        ' tblUserFields appears at 326 and again at 402. It can also get a 210 entry from the
        ' reference table loop.
        _DeletedObjects.Add(New clsDeletedObject(326, clsDeletedObject.eType.Table, "tblUserFields") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        ' These two views share a prefix and differ only in the numeric suffix. Each is a separate
        ' View entry at 301.
        _DeletedObjects.Add(New clsDeletedObject(301, clsDeletedObject.eType.View, "viewDatenGeometrie_31468") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        _DeletedObjects.Add(New clsDeletedObject(301, clsDeletedObject.eType.View, "viewDatenGeometrie_25833") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        ' tblFFHKBS has Table entries at 330, 370 and 391.
        _DeletedObjects.Add(New clsDeletedObject(330, clsDeletedObject.eType.Table, "tblFFHKBS") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        ' Genus, Subgenus and Species are three tblArten columns dropped together at 331.
        _DeletedObjects.Add(New clsDeletedObject(331, clsDeletedObject.eType.Field, "Genus", "tblArten") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        _DeletedObjects.Add(New clsDeletedObject(331, clsDeletedObject.eType.Field, "Subgenus", "tblArten") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        _DeletedObjects.Add(New clsDeletedObject(331, clsDeletedObject.eType.Field, "Species", "tblArten") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        ' The lines from 338 through 354 each drop a single table, one version per line.
        _DeletedObjects.Add(New clsDeletedObject(338, clsDeletedObject.eType.Table, "tblConfigWMS") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        _DeletedObjects.Add(New clsDeletedObject(339, clsDeletedObject.eType.Table, "tblExcludeReferences") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        ' tblKorrekturElemente is dropped as a table at 345. Two index names on it are listed
        ' again at 401.
        _DeletedObjects.Add(New clsDeletedObject(345, clsDeletedObject.eType.Table, "tblKorrekturElemente") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        _DeletedObjects.Add(New clsDeletedObject(347, clsDeletedObject.eType.Table, "tblInterfaceMapping") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        ' tblDatenAnzahl has only this one entry, at 352.
        _DeletedObjects.Add(New clsDeletedObject(352, clsDeletedObject.eType.Table, "tblDatenAnzahl") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        _DeletedObjects.Add(New clsDeletedObject(354, clsDeletedObject.eType.Table, "tblGeometrieZusatzinfo") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})

        ' The index and the column share a name but are separate entries, because each entry
        ' names exactly one object of one type. Both belong to version 358.
        _DeletedObjects.Add(New clsDeletedObject(358, clsDeletedObject.eType.Index, "xWGS84Genehmigung", "tblAufnahme") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        ' Both tblAufnahme coordinate names appear twice at 358, once as Index and once as Field.
        ' tblAufnahme gets another Field drop, KoordinateGenehmigung, at 415.
        _DeletedObjects.Add(New clsDeletedObject(358, clsDeletedObject.eType.Index, "yWGS84Genehmigung", "tblAufnahme") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        ' Within 358 the Index entries come first in list order, ahead of these Field entries.
        _DeletedObjects.Add(New clsDeletedObject(358, clsDeletedObject.eType.Field, "xWGS84Genehmigung", "tblAufnahme") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        _DeletedObjects.Add(New clsDeletedObject(358, clsDeletedObject.eType.Field, "yWGS84Genehmigung", "tblAufnahme") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})

        ' This Wert is an Index on tblMonitoringDaten. The Wert at 282 is a Firebird4-only Field
        ' on tblParameter, a different table and object type.
        _DeletedObjects.Add(New clsDeletedObject(359, clsDeletedObject.eType.Index, "Wert", "tblMonitoringDaten") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        ' The same table name can appear at several versions; tblConfigWMS is listed at 338,
        ' 360, 361 and 392. Each of these is its own entry. Changing the version number of an
        ' existing entry changes which upgrade step carries that drop, so a drop for a later
        ' version goes in as a new line.
        _DeletedObjects.Add(New clsDeletedObject(360, clsDeletedObject.eType.Table, "tblConfigWMS") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        ' tblConfigWMTS has entries at 360, 384 and 406.
        _DeletedObjects.Add(New clsDeletedObject(360, clsDeletedObject.eType.Table, "tblConfigWMTS") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        _DeletedObjects.Add(New clsDeletedObject(361, clsDeletedObject.eType.Table, "tblConfigWMS") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        ' tblDatenRaster at 363 is the only entry for that table.
        _DeletedObjects.Add(New clsDeletedObject(363, clsDeletedObject.eType.Table, "tblDatenRaster") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        _DeletedObjects.Add(New clsDeletedObject(370, clsDeletedObject.eType.Table, "tblFFHKBS") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        ' tblFFHLRTArten is listed six times, at 372, 377, 379, 383, 385 and 386. Each is a
        ' separate Table entry at its own version.
        _DeletedObjects.Add(New clsDeletedObject(372, clsDeletedObject.eType.Table, "tblFFHLRTArten") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        ' tblFFHLRTArtenMapping appears at 373 and again at 377.
        _DeletedObjects.Add(New clsDeletedObject(373, clsDeletedObject.eType.Table, "tblFFHLRTArtenMapping") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        ' tblSQL appears at 375, 391 and 397.
        _DeletedObjects.Add(New clsDeletedObject(375, clsDeletedObject.eType.Table, "tblSQL") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        _DeletedObjects.Add(New clsDeletedObject(377, clsDeletedObject.eType.Table, "tblFFHLRTArten") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        _DeletedObjects.Add(New clsDeletedObject(377, clsDeletedObject.eType.Table, "tblFFHLRTArtenMapping") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        _DeletedObjects.Add(New clsDeletedObject(379, clsDeletedObject.eType.Table, "tblFFHLRTArten") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        _DeletedObjects.Add(New clsDeletedObject(383, clsDeletedObject.eType.Table, "tblFFHLRTArten") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        _DeletedObjects.Add(New clsDeletedObject(384, clsDeletedObject.eType.Table, "tblConfigWMTS") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        ' 385 drops four tables. tblFFHLRTArten, tblFFHLRTArtenListen and tblFFHLRTBewertungArten
        ' come again at 386, while tblExporteMapping has only this entry.
        _DeletedObjects.Add(New clsDeletedObject(385, clsDeletedObject.eType.Table, "tblFFHLRTArten") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        _DeletedObjects.Add(New clsDeletedObject(385, clsDeletedObject.eType.Table, "tblFFHLRTArtenListen") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        _DeletedObjects.Add(New clsDeletedObject(385, clsDeletedObject.eType.Table, "tblFFHLRTBewertungArten") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        _DeletedObjects.Add(New clsDeletedObject(385, clsDeletedObject.eType.Table, "tblExporteMapping") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        ' At 386 the same three FFHLRT tables are listed in a different order than at 385. Order
        ' within a version simply follows insertion.
        _DeletedObjects.Add(New clsDeletedObject(386, clsDeletedObject.eType.Table, "tblFFHLRTArtenListen") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        _DeletedObjects.Add(New clsDeletedObject(386, clsDeletedObject.eType.Table, "tblFFHLRTArten") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        _DeletedObjects.Add(New clsDeletedObject(386, clsDeletedObject.eType.Table, "tblFFHLRTBewertungArten") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})

        ' 391 has five entries: tblFFHKBS, tblFFHKBSLRT, tblSQL and the two system-specific
        ' tblReferenz lines.
        _DeletedObjects.Add(New clsDeletedObject(391, clsDeletedObject.eType.Table, "tblFFHKBS") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        _DeletedObjects.Add(New clsDeletedObject(391, clsDeletedObject.eType.Table, "tblFFHKBSLRT") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        _DeletedObjects.Add(New clsDeletedObject(391, clsDeletedObject.eType.Table, "tblSQL") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        ' tblReferenz is dropped at 391 only for Firebird4 and MSSQL. It takes two entries
        ' because DBMS holds a single value per entry.
        _DeletedObjects.Add(New clsDeletedObject(391, clsDeletedObject.eType.Table, "tblReferenz") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure, .DBMS = eDBMS.Firebird4})
        ' This MSSQL line sets DBMS through the property, whereas the 224 and 288 MSSQL entries
        ' pass it as the fifth constructor argument.
        _DeletedObjects.Add(New clsDeletedObject(391, clsDeletedObject.eType.Table, "tblReferenz") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure, .DBMS = eDBMS.MSSQL})
        ' This is the last of the four tblConfigWMS entries.
        _DeletedObjects.Add(New clsDeletedObject(392, clsDeletedObject.eType.Table, "tblConfigWMS") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        _DeletedObjects.Add(New clsDeletedObject(395, clsDeletedObject.eType.Table, "tblGeographicItems") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        ' 396 drops six tables in one version, from tblQuadrant through tblDataTypes.
        _DeletedObjects.Add(New clsDeletedObject(396, clsDeletedObject.eType.Table, "tblQuadrant") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        _DeletedObjects.Add(New clsDeletedObject(396, clsDeletedObject.eType.Table, "tblFFHKBSGruppe") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        _DeletedObjects.Add(New clsDeletedObject(396, clsDeletedObject.eType.Table, "tblMTBQ") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        _DeletedObjects.Add(New clsDeletedObject(396, clsDeletedObject.eType.Table, "tblFFHDatentypen") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        _DeletedObjects.Add(New clsDeletedObject(396, clsDeletedObject.eType.Table, "tblGeometrieDatentypen") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        _DeletedObjects.Add(New clsDeletedObject(396, clsDeletedObject.eType.Table, "tblDataTypes") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        ' tblSQL's last entry, at 397.
        _DeletedObjects.Add(New clsDeletedObject(397, clsDeletedObject.eType.Table, "tblSQL") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})

        ' The field names contain ß. Each string has to match the database name character for
        ' character, so the file's encoding must keep that character intact.
        _DeletedObjects.Add(New clsDeletedObject(400, clsDeletedObject.eType.Field, "ID_Status_Maßnahme", "tblGeometrieJournal") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        ' Second ß name at 400. Both are Field entries on tblGeometrieJournal, whose Table entry
        ' sits at 368.
        _DeletedObjects.Add(New clsDeletedObject(400, clsDeletedObject.eType.Field, "Kosten_Maßnahme", "tblGeometrieJournal") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})

        ' The four 401 index names carry an I_ prefix, and each names its own table.
        ' tblKorrekturElemente has two of the four.
        _DeletedObjects.Add(New clsDeletedObject(401, clsDeletedObject.eType.Index, "I_FFHBewertung_Gutachterlich_B", "tblFFHBewertung") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        _DeletedObjects.Add(New clsDeletedObject(401, clsDeletedObject.eType.Index, "I_FFHLRTBewert_Gutachterlich_B", "tblFFHLRTBewertung") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        _DeletedObjects.Add(New clsDeletedObject(401, clsDeletedObject.eType.Index, "I_KorrekturEle_Bemerkung", "tblKorrekturElemente") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        _DeletedObjects.Add(New clsDeletedObject(401, clsDeletedObject.eType.Index, "I_KorrekturEle_KorrekturInfo", "tblKorrekturElemente") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})

        ' 402 drops three tables. tblUserFields and tblUserRefList also have earlier entries: 326
        ' and the 210 entries, and for tblUserRefList also the 210 constraint.
        _DeletedObjects.Add(New clsDeletedObject(402, clsDeletedObject.eType.Table, "tblGeometrieReferenzen") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        _DeletedObjects.Add(New clsDeletedObject(402, clsDeletedObject.eType.Table, "tblUserFields") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        _DeletedObjects.Add(New clsDeletedObject(402, clsDeletedObject.eType.Table, "tblUserRefList") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        ' tblConfigWMTS's last entry, at 406.
        _DeletedObjects.Add(New clsDeletedObject(406, clsDeletedObject.eType.Table, "tblConfigWMTS") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        ' tblArtenMemos at 410, following its 325 entry. It comes again at 415 below.
        _DeletedObjects.Add(New clsDeletedObject(410, clsDeletedObject.eType.Table, "tblArtenMemos") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        ' tblCheckItems at 414 is the only entry for that table.
        _DeletedObjects.Add(New clsDeletedObject(414, clsDeletedObject.eType.Table, "tblCheckItems") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        ' The 415 block has fifteen entries: a Table first, ten Field entries, a second Table, one
        ' more Field and an Index at the end.
        _DeletedObjects.Add(New clsDeletedObject(415, clsDeletedObject.eType.Table, "tblArtenMemos") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        _DeletedObjects.Add(New clsDeletedObject(415, clsDeletedObject.eType.Field, "KoordinateGenehmigung", "tblAufnahme") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        _DeletedObjects.Add(New clsDeletedObject(415, clsDeletedObject.eType.Field, "Flag_Intern", "tblDaten") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        ' Four tblGeometrie columns go at 415: ID_Betreuer, ID_Ortstyp, xWGS84_2 and yWGS84_2.
        _DeletedObjects.Add(New clsDeletedObject(415, clsDeletedObject.eType.Field, "ID_Betreuer", "tblGeometrie") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        _DeletedObjects.Add(New clsDeletedObject(415, clsDeletedObject.eType.Field, "ID_Ortstyp", "tblGeometrie") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        _DeletedObjects.Add(New clsDeletedObject(415, clsDeletedObject.eType.Field, "xWGS84_2", "tblGeometrie") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        _DeletedObjects.Add(New clsDeletedObject(415, clsDeletedObject.eType.Field, "yWGS84_2", "tblGeometrie") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        ' Three tblImporte columns go together at 415, all beginning with Flag_.
        _DeletedObjects.Add(New clsDeletedObject(415, clsDeletedObject.eType.Field, "Flag_Deleted", "tblImporte") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        _DeletedObjects.Add(New clsDeletedObject(415, clsDeletedObject.eType.Field, "Flag_Kontrollliste_Sended", "tblImporte") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        _DeletedObjects.Add(New clsDeletedObject(415, clsDeletedObject.eType.Field, "Flag_Ringliste_Sended", "tblImporte") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        ' DisableHerkunft is the only entry for tblUser.
        _DeletedObjects.Add(New clsDeletedObject(415, clsDeletedObject.eType.Field, "DisableHerkunft", "tblUser") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        ' The leading underscore is part of the table name and must stay as written.
        _DeletedObjects.Add(New clsDeletedObject(415, clsDeletedObject.eType.Table, "_tblFFHDaten") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        ' Flag_Zeitraum on tblFFHLRTBewertung is a Field entry. The 401 I_FFHLRTBewert index on
        ' that table is a different object type.
        _DeletedObjects.Add(New clsDeletedObject(415, clsDeletedObject.eType.Field, "Flag_Zeitraum", "tblFFHLRTBewertung") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
        ' This is the last entry the constructor adds. Its version, 415, is the highest version
        ' number in the list.
        _DeletedObjects.Add(New clsDeletedObject(415, clsDeletedObject.eType.Index, "Idx_GUID_Daten_ID_Cloud", "tblDatenZusatz") With {.WorkTime = clsDeletedObject.eWorkTime.BeforeTableStructure})
    End Sub


    ''' <summary>
    ''' This is the default property, so callers can write list(i). An index outside 0 to Count
    ''' - 1 returns Nothing instead of throwing. For example, with 10 entries both list(10) and
    ''' list(-1) give Nothing, so callers have to check for Nothing.
    ''' </summary>
    Default Public ReadOnly Property DeletedObject(Index As Integer) As clsDeletedObject
        Get
            ' Or evaluates both comparisons, which gives the same result as OrElse here
            ' because neither comparison has side effects.
            If Index > Count - 1 Or Index < 0 Then Return Nothing
            ' This is reached only when 0 <= Index <= Count - 1, so the List indexer's own range
            ' check never fires here. For example, with Count 3, Index 2 passes because 2 > 2 is
            ' False, and the third entry is returned.
            Return _DeletedObjects(Index)
        End Get
    End Property
    ''' <summary>
    ''' Count reads the list length on every call, and the indexer guard depends on it. On an empty
    ''' list Count - 1 is -1, so every index, including 0, returns Nothing.
    ''' </summary>
    Public ReadOnly Property Count() As Integer
        Get
            Return _DeletedObjects.Count
        End Get
    End Property
End Class

#End Region
