Partial Public Class clsFields


    ''' <summary>
    ''' The table passed to the constructor; every column gets its TableName, and the constructor
    ''' reads its key, caption, editable and cloud definitions to decide which columns exist.
    ''' </summary>
    Private _Table As clsTable

    ''' <summary>
    ''' Columns are appended in a fixed order: keys, GUID and ID fields, captions, table-specific
    ''' columns, editable fields, sync columns, cloud keys, then sort and deprecated flags. The list
    ''' order is that insertion order.
    ''' </summary>
    Public _Fields As List(Of clsField)

    Private _Index As Dictionary(Of String, clsField)
    Private _IndexAnzahl As Integer


    ''' <summary>
    ''' Baut die Feldliste der Tabelle auf. Die Tabelle hat ihre Namen, Schlüssel und Flags bereits
    ''' gesetzt; IsCloudDB wählt das Layout der Cloud-Datenbank.
    ''' </summary>
    Public Sub New(ByVal Table As clsTable, ByVal IsCloudDB As Boolean)
        ' This must be assigned before any AddField helper runs, because each helper reads
        ' _Table.TableName for the column it creates.
        _Table = Table
        _Fields = New List(Of clsField)

        ' Set only by the editable-fields loop. At the end it decides whether ID_Sort and
        ' Flag_Deprecated are added.
        Dim bEditVisible As Boolean = False

        '** Schlüsselfelder (NOT NULL)
        For Each sName As String In _Table.PrimaryKeyDefinition.Split(","c)
            ' Trimming lets a definition such as "GUID_Ort, ID_Art" give "ID_Art" after the split,
            ' not " ID_Art".
            sName = sName.Trim
            ' An empty definition splits into one empty entry, and a trailing comma gives an empty
            ' last entry; both are skipped here. A name repeated in the definition is added only
            ' once, because Contains already reports it.
            If sName = "" OrElse Contains(sName) Then Continue For
            ' The prefix test ignores case through ToUpper. For example, "guid_Ort" becomes a Guid
            ' column that is NOT NULL, since AddField_GUID defaults AllowNull to False.
            If sName.ToUpper.StartsWith("GUID_") Then
                AddField_GUID(sName)
            ElseIf String.Equals(sName, _Table.KeyFieldName, StringComparison.OrdinalIgnoreCase) Then
                ' Only the part whose name equals KeyFieldName, ignoring case, takes the table's
                ' KeyFieldDataType. It is NOT NULL like every other key part.
                _Fields.Add(New clsField(_Table.TableName, sName, sName, _Table.KeyFieldDataType) With {.AllowNull = False})
            Else
                ' Every key part that is neither GUID_-prefixed nor the key field is an NOT NULL
                ' Int32.
                _Fields.Add(New clsField(_Table.TableName, sName, sName, System.Type.GetType("System.Int32")) With {.AllowNull = False})
            End If
        Next

        '** GUID- und ID-Feld
        If _Table.GUIDFieldName.Trim <> "" AndAlso Not Contains(_Table.GUIDFieldName) Then AddField_GUID(_Table.GUIDFieldName, AllowNull:=True)
        ' The ID column is skipped when the key definition already added it. That way the NOT NULL
        ' key version wins over this one, which keeps clsField's default nullability.
        If _Table.IDFieldName.Trim <> "" AndAlso Not Contains(_Table.IDFieldName) Then
            _Fields.Add(New clsField(_Table.TableName, _Table.IDFieldName, _Table.IDFieldName, System.Type.GetType("System.Int32")))
        End If

        '** Titelfelder
        Dim liCaptionFields As New List(Of String) From {_Table.CaptionFieldName}
        ' CaptionFieldName comes first, so if it also appears in CaptionFields only the first
        ' occurrence is added.
        liCaptionFields.AddRange(_Table.CaptionFields)
        For Each sName As String In liCaptionFields
            ' Blank names are skipped. Names already added as a key, GUID or ID column are skipped
            ' too, so such a column keeps its earlier type and does not become a String.
            If sName.Trim <> "" AndAlso Not Contains(sName) Then
                _Fields.Add(New clsField(_Table.TableName, sName, sName, System.Type.GetType("System.String")))
            End If
        Next

        '** Felder, die nur die Kataloge (Views, Indexe, Trigger, Update-Statements) nennen
        Select Case _Table.Table
            ' The table-specific adds in this Select Case do not call Contains. A name given here
            ' that also appears in the key, ID or caption definitions therefore appears twice in
            ' _Fields, while the later editable-fields loop does skip these names.
            Case clsTables.eTables.tblArten
                For Each sName As String In {"Autor", "SysCode", "FFH", "BNatSchG"}
                    _Fields.Add(New clsField(_Table.TableName, sName, sName, System.Type.GetType("System.String")))
                Next
                ' i.ToString("00") pads to two digits: i = 1 gives "RL20001" and i = 16 gives
                ' "RL20016", which makes sixteen String columns.
                For i = 1 To 16
                    _Fields.Add(New clsField(_Table.TableName, "RL200" & i.ToString("00"), "RL200" & i.ToString("00"), System.Type.GetType("System.String")))
                Next
                For Each sName As String In {"ID_Gruppe", "ID_Kategorie"}
                    _Fields.Add(New clsField(_Table.TableName, sName, sName, System.Type.GetType("System.Int32")))
                Next
                ' Art_User is the only column in this case with a fixed length of 255 and the
                ' Unicode flag set in the initializer.
                _Fields.Add(New clsField(_Table.TableName, "Art_User", "Art_User", System.Type.GetType("System.String")) With {
                            .FieldLength = 255,
                            .IsUnicodeField = True})
                ' These five helpers run in this order, so the Flag_1..Flag_7, Modul_1..Modul_15,
                ' Euring, BirdBase and Art_* language columns follow the RL columns in _Fields.
                AddFields_Kategorie()
                AddFields_Modul()
                AddField_Euring()
                AddField_BirdBase()
                AddFields_Sprachen("Art")
            Case clsTables.eTables.tblArtenMemos
                For Each sName As String In {"Synonyme", "Bemerkung"}
                    ' Both memo columns set FieldLength to 0, as the other long-text columns in
                    ' this constructor do (Bemerkung, sFeature, WKB, Wert).
                    _Fields.Add(New clsField(_Table.TableName, sName, sName, System.Type.GetType("System.String")) With {.FieldLength = 0})
                Next
            Case clsTables.eTables.tblArtenRegion
                For Each sName As String In {"xMinBBox", "xMaxBBox", "yMinBBox", "yMaxBBox"}
                    ' Bounding-box decimals here use precision 8. The same names in tblGeometrie
                    ' use precision 14, so the two tables differ in scale.
                    _Fields.Add(New clsField(_Table.TableName, sName, sName, System.Type.GetType("System.Decimal")) With {
                                .Decimal_Length = 18,
                                .Decimal_Precision = 8})
                Next
            Case clsTables.eTables.tblAtlas, clsTables.eTables.tblBeobachter, clsTables.eTables.tblHerkunft, clsTables.eTables.tblSammlung
                ' The four reference tables share one column set. The helper is called without
                ' arguments, so all four of its columns get the helper's default index names.
                AddField_Reference()
            Case clsTables.eTables.tblAufnahme
                For Each sName As String In {"Hoehe_B1", "Hoehe_B2", "Hoehe_B3", "Hoehe_K1", "Hoehe_K2", "Hoehe_M1", "Hoehe_S1", "Hoehe_S2"}
                    _Fields.Add(New clsField(_Table.TableName, sName, sName, System.Type.GetType("System.Double")))
                Next
            Case clsTables.eTables.tblAufnahmeDetails
                ' Unlike GUID key parts, these foreign GUID columns are nullable through
                ' AllowNull:=True.
                AddField_GUID("GUID_Aufnahme", AllowNull:=True)
            Case clsTables.eTables.tblBeobachterLizenzen, clsTables.eTables.tblBeobachterMapping, clsTables.eTables.tblRingausgabe
                AddField_GUID("GUID_Beobachter", AllowNull:=True)
            Case clsTables.eTables.tblRinge
                AddField_GUID("GUID_Beobachter", AllowNull:=True)
                ' tblRinge adds Flag_Deleted directly. If the editable list also names
                ' flag_deleted, that loop finds it through Contains and skips it.
                AddField_Deleted()
            Case clsTables.eTables.tblBiotopReferenz
                ' Flag_Visible is added here for tblBiotopReferenz before the editable list is
                ' read, so the later Contains checks skip it. bEditVisible can still become True,
                ' because that flag is set before the Contains check.
                AddField_Visible()
            Case clsTables.eTables.tblConfigWMS
                For Each sName As String In {"ScaleHintMax", "ScaleHintMin"}
                    _Fields.Add(New clsField(_Table.TableName, sName, sName, System.Type.GetType("System.Double")))
                Next
            Case clsTables.eTables.tblDaten, clsTables.eTables.tblTrash
                ' tblDaten and tblTrash share this case. Everything inside this If is added only
                ' for tblDaten, so tblTrash gets just the ID_Toleranz, ID_Herausgabegenauigkeit,
                ' WGS84 and measurement columns that follow.
                If _Table.Table = clsTables.eTables.tblDaten Then
                    _Fields.Add(New clsField(_Table.TableName, "ID_Art", "ID_Art", System.Type.GetType("System.Int32")))
                    _Fields.Add(New clsField(_Table.TableName, "Datum", "Datum", System.Type.GetType("System.DateTime")))
                    For Each sName As String In {"Monat", "Jahr"}
                        _Fields.Add(New clsField(_Table.TableName, sName, sName, System.Type.GetType("System.Int32")))
                    Next
                    For Each sName As String In {"MTB", "MTBQ", "Ortsbezeichnung", "Anzahl", "Details"}
                        _Fields.Add(New clsField(_Table.TableName, sName, sName, System.Type.GetType("System.String")))
                    Next
                    ' Bemerkung is the one String column in this block with FieldLength 0; the
                    ' other String columns keep clsField's default length.
                    _Fields.Add(New clsField(_Table.TableName, "Bemerkung", "Bemerkung", System.Type.GetType("System.String")) With {.FieldLength = 0})
                    For Each sName As String In {"Biotop", "Raster", "Region", "Hoehe", "Quelle", "Merkmal", "Ringnummer", "Zentrale", "Ringserie"}
                        _Fields.Add(New clsField(_Table.TableName, sName, sName, System.Type.GetType("System.String")))
                    Next
                    For Each sName As String In {"GUID_Datenbankherkunft", "GUID_Beobachter", "GUID_Herkunft", "GUID_Atlas", "GUID_Bestimmer", "GUID_Group"}
                        ' All six reference GUIDs on a data row are nullable.
                        AddField_GUID(sName, AllowNull:=True)
                    Next
                    For Each sName As String In {"ID_Einheit", "ID_Kategorie", "ID_Nachweistyp", "ID_Qualitaet", "ID_Reproduktion", "ID_Verhalten", "ID_AddIn"}
                        _Fields.Add(New clsField(_Table.TableName, sName, sName, System.Type.GetType("System.Int32")))
                    Next
                    For Each sName As String In {"Allochthonie", "Flag_Export", "Flag_LastImport", "Flag_Filter", "Flag_Beringung", "Flag_Aggregiert", "Flag", "Flag_Trash"}
                        _Fields.Add(New clsField(_Table.TableName, sName, sName, System.Type.GetType("System.Boolean")))
                    Next
                    ' Flag_Deleted goes after the boolean flags and only for tblDaten, because it
                    ' sits inside the If.
                    AddField_Deleted()
                End If
                ' From here on, both tblDaten and tblTrash get these columns, in the same order.
                For Each sName As String In {"ID_Toleranz", "ID_Herausgabegenauigkeit"}
                    _Fields.Add(New clsField(_Table.TableName, sName, sName, System.Type.GetType("System.Int32")))
                Next
                For Each sName As String In {"xWGS84", "yWGS84"}
                    ' WGS84 coordinates use Decimal(18, 14). That is a finer scale than the
                    ' precision 8 used for the bounding boxes and raster coordinates of other
                    ' tables.
                    _Fields.Add(New clsField(_Table.TableName, sName, sName, System.Type.GetType("System.Decimal")) With {
                                .Decimal_Length = 18,
                                .Decimal_Precision = 14})
                Next
                For Each sName As String In {"Len5Finger", "LenDaumen", "LenUnterarm", "Masse", "Masse_kg_gesamt"}
                    _Fields.Add(New clsField(_Table.TableName, sName, sName, System.Type.GetType("System.Double")))
                Next
            Case clsTables.eTables.tblDatenZusatz
                For Each sName As String In {"Flugstrecke", "LenFluegel", "LenTeilfeder", "wwFlugstrecke"}
                    _Fields.Add(New clsField(_Table.TableName, sName, sName, System.Type.GetType("System.Double")))
                Next
            Case clsTables.eTables.tblDatenAnzahl
                AddField_GUID("GUID_Daten", AllowNull:=True)
                _Fields.Add(New clsField(_Table.TableName, "ID_AnzahlTyp", "ID_AnzahlTyp", System.Type.GetType("System.Int32")))
            Case clsTables.eTables.tblDatenRegionen
                AddField_GUID("GUID_Daten", AllowNull:=True)
            Case clsTables.eTables.tblDatenGeometrie
                ' The list starts with X and Y, then the loop adds Raster_0_X, Raster_0_Y through
                ' Raster_5_X, Raster_5_Y. That gives 2 + 6 × 2 = 14 decimal columns. The index is
                ' not padded, unlike the RL200 names.
                Dim liKoordinaten As New List(Of String) From {"X", "Y"}
                For i = 0 To 5
                    liKoordinaten.Add("Raster_" & i & "_X")
                    liKoordinaten.Add("Raster_" & i & "_Y")
                Next
                For Each sName As String In liKoordinaten
                    _Fields.Add(New clsField(_Table.TableName, sName, sName, System.Type.GetType("System.Decimal")) With {
                                .Decimal_Length = 18,
                                .Decimal_Precision = 8})
                Next
                ' sFeature uses FieldLength 0, while the three raster String columns below keep
                ' the default length.
                _Fields.Add(New clsField(_Table.TableName, "sFeature", "sFeature", System.Type.GetType("System.String")) With {.FieldLength = 0})
                For Each sName As String In {"RasterItem", "RasterName", "Raster"}
                    _Fields.Add(New clsField(_Table.TableName, sName, sName, System.Type.GetType("System.String")))
                Next
            Case clsTables.eTables.tblDetails
                ' ID_UF comes before GUID_Daten and UserItem, so the column order here differs
                ' from tblDatenAnzahl, where the GUID comes first.
                _Fields.Add(New clsField(_Table.TableName, "ID_UF", "ID_UF", System.Type.GetType("System.Int32")))
                AddField_GUID("GUID_Daten", AllowNull:=True)
                _Fields.Add(New clsField(_Table.TableName, "UserItem", "UserItem", System.Type.GetType("System.String")))
            Case clsTables.eTables.tblErrorLog
                For Each sName As String In {"AppVersion", "ErrDescription", "ErrSource", "Procedur"}
                    _Fields.Add(New clsField(_Table.TableName, sName, sName, System.Type.GetType("System.String")))
                Next
            Case clsTables.eTables.tblFFHBewertung
                _Fields.Add(New clsField(_Table.TableName, "ID_Art", "ID_Art", System.Type.GetType("System.Int32")))
                AddField_GUID("GUID_Ort", AllowNull:=True)
                _Fields.Add(New clsField(_Table.TableName, "Jahr", "Jahr", System.Type.GetType("System.Int32")))
                _Fields.Add(New clsField(_Table.TableName, "Flag_Zeitraum", "Flag_Zeitraum", System.Type.GetType("System.Boolean")))
                _Fields.Add(New clsField(_Table.TableName, "Wert_Double", "Wert_Double", System.Type.GetType("System.Double")))
                ' Gutachterlich_Begruendung is a FieldLength 0 String in both FFH tables;
                ' tblFFHLRTBewertung gets only this column from this case.
                _Fields.Add(New clsField(_Table.TableName, "Gutachterlich_Begruendung", "Gutachterlich_Begruendung", System.Type.GetType("System.String")) With {.FieldLength = 0})
            Case clsTables.eTables.tblFFHLRTBewertung
                _Fields.Add(New clsField(_Table.TableName, "Gutachterlich_Begruendung", "Gutachterlich_Begruendung", System.Type.GetType("System.String")) With {.FieldLength = 0})
            Case clsTables.eTables.tblFFHKBS
                For Each sName As String In {"Grenze_A", "Grenze_C"}
                    _Fields.Add(New clsField(_Table.TableName, sName, sName, System.Type.GetType("System.Double")))
                Next
            Case clsTables.eTables.tblGeometrie
                ' The point coordinates and bounding box share Decimal(18, 14) here. In
                ' tblArtenRegion the same box names use precision 8.
                For Each sName As String In {"xWGS84", "yWGS84", "xMinBBox", "xMaxBBox", "yMinBBox", "yMaxBBox"}
                    _Fields.Add(New clsField(_Table.TableName, sName, sName, System.Type.GetType("System.Decimal")) With {
                                .Decimal_Length = 18,
                                .Decimal_Precision = 14})
                Next
                For Each sName As String In {"Area", "Perimeter", "Length", "Width", "Height"}
                    _Fields.Add(New clsField(_Table.TableName, sName, sName, System.Type.GetType("System.Double")))
                Next
                ' WKB is stored as a String with FieldLength 0, not as a binary type.
                _Fields.Add(New clsField(_Table.TableName, "WKB", "WKB", System.Type.GetType("System.String")) With {.FieldLength = 0})
                _Fields.Add(New clsField(_Table.TableName, "ID_Toleranz", "ID_Toleranz", System.Type.GetType("System.Int32")))
                ' tblGeometrie is one of the tables that add Flag_Deleted inside this Select Case,
                ' along with tblRinge, tblDaten, tblRegionen and tblRingserien.
                AddField_Deleted()
            Case clsTables.eTables.tblGeometrieDetails
                _Fields.Add(New clsField(_Table.TableName, "ID_Zusatzinfo", "ID_Zusatzinfo", System.Type.GetType("System.Int32")))
                AddField_GUID("GUID_Ort", AllowNull:=True)
            Case clsTables.eTables.tblGeometrieJournal, clsTables.eTables.tblGeometrieRegionMapping, clsTables.eTables.tblGeometrieShapeData, clsTables.eTables.tblGeometrieTimeLine
                ' These four geometry side tables share one nullable GUID_Ort column and nothing
                ' else from this case.
                AddField_GUID("GUID_Ort", AllowNull:=True)
            Case clsTables.eTables.tblLockStatus
                For Each sName As String In {"ID_Entity", "ID_LockType"}
                    _Fields.Add(New clsField(_Table.TableName, sName, sName, System.Type.GetType("System.Int32")))
                Next
            Case clsTables.eTables.tblMonitoringDaten
                _Fields.Add(New clsField(_Table.TableName, "Wert", "Wert", System.Type.GetType("System.String")) With {.FieldLength = 0})
            Case clsTables.eTables.tblParameter
                ' Of the two Wert columns, only tblParameter's sets IsUnicodeField;
                ' tblMonitoringDaten's does not.
                _Fields.Add(New clsField(_Table.TableName, "Wert", "Wert", System.Type.GetType("System.String")) With {
                            .FieldLength = 0,
                            .IsUnicodeField = True})
            Case clsTables.eTables.tblRegionen, clsTables.eTables.tblRingserien
                AddField_Deleted()
            Case clsTables.eTables.tblRingnummerAlias
                ' The six ring-number columns are plain Strings with the default length: three for
                ' the number and three for its alias.
                For Each sName As String In {"Zentrale", "Ringserie", "Ringnummer", "Alias_Zentrale", "Alias_Ringserie", "Alias_Ringnummer"}
                    _Fields.Add(New clsField(_Table.TableName, sName, sName, System.Type.GetType("System.String")))
                Next
            Case clsTables.eTables.tblUserMaps
                ' The eight map-calibration values all use Decimal(18, 8).
                For Each sName As String In {"X", "Y", "nX1", "nY1", "nX2", "nY2", "BAx", "BAy"}
                    _Fields.Add(New clsField(_Table.TableName, sName, sName, System.Type.GetType("System.Decimal")) With {
                                .Decimal_Length = 18,
                                .Decimal_Precision = 8})
                Next
            Case clsTables.eTables.tblVersion
                ' tblVersion adds only StdEPSG, and it is a String.
                _Fields.Add(New clsField(_Table.TableName, "StdEPSG", "StdEPSG", System.Type.GetType("System.String")))
        End Select

        '** Bearbeitbare Felder (ein Element, Namen durch Kommas getrennt)
        For Each sName As String In _Table.EditableFields(0).Split(","c)
            ' Trimming matches the key loop, so "Flag_Visible, Bemerkung" gives "Bemerkung" for
            ' the second entry.
            sName = sName.Trim
            ' The test comes before the Contains check. So bEditVisible is True whenever the
            ' editable list names flag_visible, even if the column already exists, for example
            ' from the tblBiotopReferenz case.
            If sName.ToLower = "flag_visible" Then bEditVisible = True
            If sName = "" OrElse Contains(sName) Then Continue For
            ' ToLower makes the match case-insensitive. Only these two names get their helper's
            ' caption and defaults. Any other new editable name becomes a String column, whatever
            ' type its name suggests: an unknown "ID_Foo" becomes a String.
            Select Case sName.ToLower
                Case "flag_visible"
                    AddField_Visible()
                Case "flag_deleted"
                    AddField_Deleted()
                Case Else
                    _Fields.Add(New clsField(_Table.TableName, sName, sName, System.Type.GetType("System.String")))
            End Select
        Next
        ' HasFlagVisible adds the column even when it is not editable. It does not set
        ' bEditVisible, so on its own it never adds ID_Sort or Flag_Deprecated.
        If _Table.HasFlagVisible AndAlso Not Contains("Flag_Visible") Then AddField_Visible()

        '** Synchronisationsfelder
        If _Table.IsCloudDBDataTable Then AddFields_Cloud(IsCloudDB)

        '** Schlüsselfelder der Cloud-Datenbank (NOT NULL)
        If IsCloudDB Then
            ' KeyFieldNameCloud and IdentityFieldNameCloud come before the split parts of
            ' PrimaryKeyDefinitionCloud, so a repeated name is added only once, in that first
            ' position.
            Dim liCloudKeys As New List(Of String) From {_Table.KeyFieldNameCloud, _Table.IdentityFieldNameCloud}
            liCloudKeys.AddRange(_Table.PrimaryKeyDefinitionCloud.Split(","c))
            For Each sName As String In liCloudKeys
                sName = sName.Trim
                ' AddFields_Cloud has already run when IsCloudDBDataTable is set. A cloud key
                ' named ID_Cloud is then skipped here and keeps the nullable-default version with
                ' DefaultValue "0", instead of a NOT NULL one.
                If sName = "" OrElse Contains(sName) Then Continue For
                ' Unlike the first key loop, there is no KeyFieldDataType branch here. Every
                ' non-GUID cloud key becomes an NOT NULL Int32.
                If sName.ToUpper.StartsWith("GUID_") Then
                    AddField_GUID(sName)
                Else
                    _Fields.Add(New clsField(_Table.TableName, sName, sName, System.Type.GetType("System.Int32")) With {.AllowNull = False})
                End If
            Next
        End If

        '** Vom Anwender ausblendbare Referenzlisten
        If _Table.IsReferenzDBTable AndAlso bEditVisible Then
            ' ID_Sort and Flag_Deprecated are added without a Contains check. They are added only
            ' for reference-database tables whose editable list names flag_visible.
            AddField_Sort()
            AddField_Deprecated()
        End If

        ' This runs last so that every caption column is already in _Fields. A blank
        ' CaptionFieldName matches no column and is skipped.
        SetIntelliSense(_Table.CaptionFieldName)
        ' ToArray hands the caption list to the ParamArray as one array. Each name marks at most
        ' one column.
        SetIntelliSense(_Table.CaptionFields.ToArray)
    End Sub


    ''' <summary>
    ''' Marks existing columns for autocomplete, matching names ordinally and ignoring case. It must
    ''' run after the columns are added to _Fields. A name with no matching column is skipped
    ''' silently, and a Nothing array does nothing.
    ''' </summary>
    Private Sub SetIntelliSense(ParamArray Feldnamen() As String)
        If Feldnamen Is Nothing = False Then
            ' The loop compares every given name with every column, so the cost is names times
            ' columns.
            For Each sFieldname In Feldnamen
                For Each oField In _Fields
                    If String.Equals(oField.FieldName, sFieldname, StringComparison.OrdinalIgnoreCase) = True Then
                        oField.IsIntelliSense = True
                        ' Exit For leaves only the inner loop, so when two columns share a name
                        ' only the first one in _Fields is marked. AddField_Deleted and
                        ' AddField_Reference both add a column named Flag_Deleted, so this can
                        ' happen.
                        Exit For
                    End If
                Next
            Next
        End If
    End Sub


    ''' <summary>
    ''' Adds a Guid column that has no length and is hidden by default. Caption and IndexName must
    ''' not be Nothing, because Trim is called on both. A blank Caption falls back to the column
    ''' name.
    ''' </summary>
    Private Sub AddField_GUID(ByVal Name As String,
                              Optional ByVal AllowNull As Boolean = False,
                              Optional ByVal ExcludeIndex As Boolean = False,
                              Optional ByVal ExcludeIndexOnAccess As Boolean = False,
                              Optional ByVal ExcludeIndexOnOracle As Boolean = False,
                              Optional ByVal IndexName As String = "",
                              Optional ByVal Caption As String = "")

        If Caption.Trim = "" Then Caption = Name

        ' A blank or whitespace-only IndexName leaves the IndexName property unset, so the column
        ' keeps the clsField default instead of an empty string.
        If IndexName.Trim = "" Then
            ' Every Guid column is hidden by default and has FieldLength 0, whichever branch adds
            ' it.
            _Fields.Add(New clsField(_Table.TableName, Name, Caption, System.Type.GetType("System.Guid")) With {
                        .FieldLength = 0,
                        .DefaultVisible = False,
                        .AllowNull = AllowNull,
                        .ExcludeIndex = ExcludeIndex,
                        .ExcludeIndexOnAccess = ExcludeIndexOnAccess,
                        .ExcludeIndexOnOracle = ExcludeIndexOnOracle})
        Else
            _Fields.Add(New clsField(_Table.TableName, Name, Caption, System.Type.GetType("System.Guid")) With {
                        .FieldLength = 0,
                        .DefaultVisible = False,
                        .AllowNull = AllowNull,
                        .ExcludeIndex = ExcludeIndex,
                        .ExcludeIndexOnAccess = ExcludeIndexOnAccess,
                        .ExcludeIndexOnOracle = ExcludeIndexOnOracle,
                        .IndexName = IndexName})
        End If

    End Sub

    ''' <summary>
    ''' A cloud database gets four columns: Date_Create, Date_Changed, Date_Service and ID_Cloud.
    ''' Any other database gets six: Flag_Service, Date_Create, Date_Insert, Date_Changed,
    ''' Date_Service_Upload and Date_Service_Download. Code that reads these columns has to know
    ''' which layout the table has.
    ''' </summary>
    Private Sub AddFields_Cloud(ByVal IsCloudDB As Boolean,
                                Optional ByVal ExcludeIndex As Boolean = False,
                                Optional ByVal ExcludeIndexOnAccess As Boolean = False,
                                Optional ByVal ExcludeIndexOnOracle As Boolean = False)

        ' The flag is the constructor's IsCloudDB. The constructor calls this method only for
        ' tables where IsCloudDBDataTable is set.
        If IsCloudDB = True Then
            ' Date_Create and Date_Changed have the same names and captions in both layouts, so
            ' code that reads only these two works with either layout.
            _Fields.Add(New clsField(_Table.TableName, "Date_Create", "Erstelldatum", System.Type.GetType("System.DateTime")) With {
                        .ExcludeIndex = ExcludeIndex,
                        .ExcludeIndexOnAccess = ExcludeIndexOnAccess,
                        .ExcludeIndexOnOracle = ExcludeIndexOnOracle})
            _Fields.Add(New clsField(_Table.TableName, "Date_Changed", "Änderungsdatum", System.Type.GetType("System.DateTime")) With {
                        .ExcludeIndex = ExcludeIndex,
                        .ExcludeIndexOnAccess = ExcludeIndexOnAccess,
                        .ExcludeIndexOnOracle = ExcludeIndexOnOracle})

            ' Date_Service uses the same caption as Date_Service_Download in the other layout.
            ' Like the two upload/download dates, it is nullable and has SQLField = False.
            _Fields.Add(New clsField(_Table.TableName, "Date_Service", "Serverdatum_Download", System.Type.GetType("System.DateTime")) With {
                        .SQLField = False,
                                                    .AllowNull = True,
                                                    .ExcludeIndex = ExcludeIndex,
                                                    .ExcludeIndexOnAccess = ExcludeIndexOnAccess,
                                                    .ExcludeIndexOnOracle = ExcludeIndexOnOracle})
            ' ID_Cloud is not given the exclude-index parameters, so it keeps the clsField
            ' defaults whatever the caller passes.
            _Fields.Add(New clsField(_Table.TableName, "ID_Cloud", "ID_Cloud", System.Type.GetType("System.Int32")) With {
                        .DefaultValue = "0"})
        Else
            ' Flag_Service exists only in the non-cloud layout. It defaults to the string "0", the
            ' same way Flag_Visible uses "1".
            _Fields.Add(New clsField(_Table.TableName, "Flag_Service", "Synchronisierung", System.Type.GetType("System.Boolean")) With {
                        .DefaultValue = "0",
                                                      .ExcludeIndex = ExcludeIndex,
                                                      .ExcludeIndexOnAccess = ExcludeIndexOnAccess,
                                                      .ExcludeIndexOnOracle = ExcludeIndexOnOracle})
            _Fields.Add(New clsField(_Table.TableName, "Date_Create", "Erstelldatum", System.Type.GetType("System.DateTime")) With {
                        .ExcludeIndex = ExcludeIndex,
                        .ExcludeIndexOnAccess = ExcludeIndexOnAccess,
                        .ExcludeIndexOnOracle = ExcludeIndexOnOracle})
            ' Date_Insert appears only in this layout; the cloud layout has no insert date.
            _Fields.Add(New clsField(_Table.TableName, "Date_Insert", "Einfügedatum", System.Type.GetType("System.DateTime")) With {
                        .ExcludeIndex = ExcludeIndex,
                        .ExcludeIndexOnAccess = ExcludeIndexOnAccess,
                        .ExcludeIndexOnOracle = ExcludeIndexOnOracle})
            _Fields.Add(New clsField(_Table.TableName, "Date_Changed", "Änderungsdatum", System.Type.GetType("System.DateTime")) With {
                        .ExcludeIndex = ExcludeIndex,
                        .ExcludeIndexOnAccess = ExcludeIndexOnAccess,
                        .ExcludeIndexOnOracle = ExcludeIndexOnOracle})
            ' Upload and download dates are nullable and have SQLField = False, like Date_Service
            ' in the cloud layout.
            _Fields.Add(New clsField(_Table.TableName, "Date_Service_Upload", "Serverdatum_Upload", System.Type.GetType("System.DateTime")) With {
                        .SQLField = False,
                                                    .AllowNull = True,
                                                    .ExcludeIndex = ExcludeIndex,
                                                    .ExcludeIndexOnAccess = ExcludeIndexOnAccess,
                                                    .ExcludeIndexOnOracle = ExcludeIndexOnOracle})
            _Fields.Add(New clsField(_Table.TableName, "Date_Service_Download", "Serverdatum_Download", System.Type.GetType("System.DateTime")) With {
                    .SQLField = False,
                                                .AllowNull = True,
                                                .ExcludeIndex = ExcludeIndex,
                                                .ExcludeIndexOnAccess = ExcludeIndexOnAccess,
                                                .ExcludeIndexOnOracle = ExcludeIndexOnOracle})
        End If

    End Sub

    ''' <summary>
    ''' Adds seven species-group flags, Flag_1 to Flag_7, all visible by default. The column name
    ''' carries only the number, and the group appears only in the caption.
    ''' </summary>
    Private Sub AddFields_Kategorie(Optional ByVal ExcludeIndex As Boolean = False,
                                    Optional ByVal ExcludeIndexOnAccess As Boolean = False,
                                    Optional ByVal ExcludeIndexOnOracle As Boolean = False)

        ' The constructor calls this only for tblArten and without arguments, so all seven flags
        ' keep the default exclude-index values.
        _Fields.Add(New clsField(_Table.TableName, "Flag_1", "Amphibien/Reptilien", System.Type.GetType("System.Boolean")) With {
                    .ExcludeIndex = ExcludeIndex,
                    .ExcludeIndexOnAccess = ExcludeIndexOnAccess,
                    .ExcludeIndexOnOracle = ExcludeIndexOnOracle,
                    .DefaultVisible = True})   'Amphibien & Reptilien: "Flag_1"

        _Fields.Add(New clsField(_Table.TableName, "Flag_2", "Fische", System.Type.GetType("System.Boolean")) With {
                    .ExcludeIndex = ExcludeIndex,
                    .ExcludeIndexOnAccess = ExcludeIndexOnAccess,
                    .ExcludeIndexOnOracle = ExcludeIndexOnOracle,
                    .DefaultVisible = True})

        _Fields.Add(New clsField(_Table.TableName, "Flag_3", "Säugetiere", System.Type.GetType("System.Boolean")) With {
                    .ExcludeIndex = ExcludeIndex,
                    .ExcludeIndexOnAccess = ExcludeIndexOnAccess,
                    .ExcludeIndexOnOracle = ExcludeIndexOnOracle,
                    .DefaultVisible = True})

        _Fields.Add(New clsField(_Table.TableName, "Flag_4", "Vögel", System.Type.GetType("System.Boolean")) With {
                    .ExcludeIndex = ExcludeIndex,
                    .ExcludeIndexOnAccess = ExcludeIndexOnAccess,
                    .ExcludeIndexOnOracle = ExcludeIndexOnOracle,
                    .DefaultVisible = True})

        _Fields.Add(New clsField(_Table.TableName, "Flag_5", "Wirbellose", System.Type.GetType("System.Boolean")) With {
                    .ExcludeIndex = ExcludeIndex,
                    .ExcludeIndexOnAccess = ExcludeIndexOnAccess,
                    .ExcludeIndexOnOracle = ExcludeIndexOnOracle,
                    .DefaultVisible = True})

        _Fields.Add(New clsField(_Table.TableName, "Flag_6", "Pflanzen", System.Type.GetType("System.Boolean")) With {
                    .ExcludeIndex = ExcludeIndex,
                    .ExcludeIndexOnAccess = ExcludeIndexOnAccess,
                    .ExcludeIndexOnOracle = ExcludeIndexOnOracle,
                    .DefaultVisible = True})

        ' Flag_7 is the last group flag. Adding a group means adding a column Flag_8 and its
        ' caption here.
        _Fields.Add(New clsField(_Table.TableName, "Flag_7", "Pilze", System.Type.GetType("System.Boolean")) With {
                    .ExcludeIndex = ExcludeIndex,
                    .ExcludeIndexOnAccess = ExcludeIndexOnAccess,
                    .ExcludeIndexOnOracle = ExcludeIndexOnOracle,
                    .DefaultVisible = True})

    End Sub

    ''' <summary>
    ''' Adds Modul_1 to Modul_15. The column name is built from the loop counter, so changing the
    ''' range changes which columns exist. Only 13 and 14 have named captions.
    ''' </summary>
    Private Sub AddFields_Modul(Optional ByVal ExcludeIndex As Boolean = False,
                                Optional ByVal ExcludeIndexOnAccess As Boolean = False,
                                Optional ByVal ExcludeIndexOnOracle As Boolean = False)

        ' Caption is declared outside the loop. Every value from 1 to 15 has a Case, so no column
        ' reuses the previous caption. If the loop is widened without a new Case, the extra
        ' columns would all get "Modul 15".
        Dim Caption As String = ""

        ' The column name uses the counter without padding: Modul_1, Modul_2 and so on up to
        ' Modul_15. This differs from the two-digit RL200 names.
        For i = 1 To 15
            Select Case i
                Case 1 : Caption = "Modul 1"
                Case 2 : Caption = "Modul 2"
                Case 3 : Caption = "Modul 3"
                Case 4 : Caption = "Modul 4"
                Case 5 : Caption = "Modul 5"
                Case 6 : Caption = "Modul 6"
                Case 7 : Caption = "Modul 7"
                Case 8 : Caption = "Modul 8"
                Case 9 : Caption = "Modul 9"
                Case 10 : Caption = "Modul 10"
                Case 11 : Caption = "Modul 11"
                Case 12 : Caption = "Modul 12"
                ' Modul_13 and Modul_14 carry named captions, but the column names still follow
                ' the numeric pattern.
                Case 13 : Caption = "Modul: BatBase"
                Case 14 : Caption = "Modul: BirdBase"
                Case 15 : Caption = "Modul 15"
            End Select

            ' Every module column is a Boolean with clsField's default nullability and default
            ' value.
            _Fields.Add(New clsField(_Table.TableName, "Modul_" & i, Caption, System.Type.GetType("System.Boolean")) With {
                        .ExcludeIndex = ExcludeIndex,
                        .ExcludeIndexOnAccess = ExcludeIndexOnAccess,
                        .ExcludeIndexOnOracle = ExcludeIndexOnOracle})
        Next

    End Sub

    ''' <summary>
    ''' The constructor reaches this from the tblBiotopReferenz case, the editable list and the
    ''' HasFlagVisible check. The last two check Contains first, so each table gets at most one
    ''' Flag_Visible this way.
    ''' </summary>
    Private Sub AddField_Visible(Optional ByVal ExcludeIndex As Boolean = False,
                                 Optional ByVal ExcludeIndexOnAccess As Boolean = False,
                                 Optional ByVal ExcludeIndexOnOracle As Boolean = False)

        ' The default is given as the string "1", so new rows start visible. Flag_Service uses "0"
        ' in the same way.
        _Fields.Add(New clsField(_Table.TableName, "Flag_Visible", "Sichtbar", System.Type.GetType("System.Boolean")) With {
                    .DefaultValue = "1",
                    .ExcludeIndex = ExcludeIndex,
                    .ExcludeIndexOnAccess = ExcludeIndexOnAccess,
                    .ExcludeIndexOnOracle = ExcludeIndexOnOracle})

    End Sub

    ''' <summary>
    ''' AllowNull defaults to True here, while the other flag helpers leave nullability to clsField.
    ''' </summary>
    Private Sub AddField_Deleted(Optional ByVal ExcludeIndex As Boolean = False,
                                 Optional ByVal ExcludeIndexOnAccess As Boolean = False,
                                 Optional ByVal ExcludeIndexOnOracle As Boolean = False,
                                 Optional ByVal AllowNull As Boolean = True)

        ' Every call in the constructor passes no arguments, so each Flag_Deleted added here is
        ' nullable and captioned "Gelöscht". The one from AddField_Reference is captioned
        ' "Flag_Deleted" and keeps clsField's default nullability.
        _Fields.Add(New clsField(_Table.TableName, "Flag_Deleted", "Gelöscht", System.Type.GetType("System.Boolean")) With {
                    .AllowNull = AllowNull,
                    .ExcludeIndex = ExcludeIndex,
                    .ExcludeIndexOnAccess = ExcludeIndexOnAccess,
                    .ExcludeIndexOnOracle = ExcludeIndexOnOracle})

    End Sub

    ''' <summary>
    ''' Added only together with ID_Sort, for reference-database tables with an editable
    ''' Flag_Visible.
    ''' </summary>
    Private Sub AddField_Deprecated(Optional ByVal ExcludeIndex As Boolean = False,
                                    Optional ByVal ExcludeIndexOnAccess As Boolean = False,
                                    Optional ByVal ExcludeIndexOnOracle As Boolean = False)

        ' Flag_Deprecated keeps the clsField defaults for nullability and default value.
        _Fields.Add(New clsField(_Table.TableName, "Flag_Deprecated", "Veraltet", System.Type.GetType("System.Boolean")) With {
                    .ExcludeIndex = ExcludeIndex,
                    .ExcludeIndexOnAccess = ExcludeIndexOnAccess,
                    .ExcludeIndexOnOracle = ExcludeIndexOnOracle})

    End Sub

    ''' <summary>
    ''' ID_Sort is added just before Flag_Deprecated, so the two always sit together at the end of
    ''' _Fields.
    ''' </summary>
    Private Sub AddField_Sort(Optional ByVal ExcludeIndex As Boolean = False,
                              Optional ByVal ExcludeIndexOnAccess As Boolean = False,
                              Optional ByVal ExcludeIndexOnOracle As Boolean = False)

        ' ID_Sort is an Int32 with no default value set here.
        _Fields.Add(New clsField(_Table.TableName, "ID_Sort", "Sortierung", System.Type.GetType("System.Int32")) With {
                    .ExcludeIndex = ExcludeIndex,
                    .ExcludeIndexOnAccess = ExcludeIndexOnAccess,
                    .ExcludeIndexOnOracle = ExcludeIndexOnOracle})

    End Sub

    ''' <summary>
    ''' Euring is a string column whose length defaults to 5.
    ''' </summary>
    Private Sub AddField_Euring(Optional ByVal ExcludeIndex As Boolean = False,
                              Optional ByVal ExcludeIndexOnAccess As Boolean = False,
                              Optional ByVal ExcludeIndexOnOracle As Boolean = False,
                                Optional ByVal FieldLength As Integer = 5)

        ' Called only for tblArten with no arguments, so Euring gets length 5.
        _Fields.Add(New clsField(_Table.TableName, "Euring", "Euring", System.Type.GetType("System.String")) With {
                    .ExcludeIndex = ExcludeIndex,
                    .ExcludeIndexOnAccess = ExcludeIndexOnAccess,
                    .ExcludeIndexOnOracle = ExcludeIndexOnOracle,
                    .FieldLength = FieldLength})
    End Sub

    ''' <summary>
    ''' BirdBase is a string column whose length defaults to 10.
    ''' </summary>
    Private Sub AddField_BirdBase(Optional ByVal ExcludeIndex As Boolean = False,
                                Optional ByVal ExcludeIndexOnAccess As Boolean = False,
                                Optional ByVal ExcludeIndexOnOracle As Boolean = False,
                                Optional ByVal FieldLength As Integer = 10)

        ' Called only for tblArten with no arguments, so BirdBase gets length 10.
        _Fields.Add(New clsField(_Table.TableName, "BirdBase", "BirdBase", System.Type.GetType("System.String")) With {
                    .ExcludeIndex = ExcludeIndex,
                    .ExcludeIndexOnAccess = ExcludeIndexOnAccess,
                    .ExcludeIndexOnOracle = ExcludeIndexOnOracle,
                    .FieldLength = FieldLength})
    End Sub


    ''' <summary>
    ''' Adds ID_Version, Flag_Sync, Flag_Deleted and Flag_DownloadQuery. Unlike AddField_GUID,
    ''' IndexName is always assigned here, even when the passed name is empty.
    ''' </summary>
    Private Sub AddField_Reference(Optional ByVal ExcludeIndex As Boolean = False,
                                   Optional ByVal ExcludeIndexOnAccess As Boolean = False,
                                   Optional ByVal ExcludeIndexOnOracle As Boolean = False,
                                   Optional ByVal IndexNameIDVersion As String = "",
                                   Optional ByVal IndexNameFlagSync As String = "",
                                   Optional ByVal IndexNameFlagDeleted As String = "",
                                   Optional ByVal IndexNameFlagDownloadQuery As String = "")
        ' The constructor calls this for tblAtlas, tblBeobachter, tblHerkunft and tblSammlung
        ' without arguments. Each of the four columns therefore gets IndexName set to the
        ' empty-string default.
        _Fields.Add(New clsField(_Table.TableName, "ID_Version", "ID_Version", System.Type.GetType("System.Int32")) With {
                    .ExcludeIndex = ExcludeIndex,
                    .ExcludeIndexOnAccess = ExcludeIndexOnAccess,
                    .ExcludeIndexOnOracle = ExcludeIndexOnOracle,
                    .IndexName = IndexNameIDVersion})

        _Fields.Add(New clsField(_Table.TableName, "Flag_Sync", "Flag_Sync", System.Type.GetType("System.Boolean")) With {
                    .ExcludeIndex = ExcludeIndex,
                    .ExcludeIndexOnAccess = ExcludeIndexOnAccess,
                    .ExcludeIndexOnOracle = ExcludeIndexOnOracle,
                    .IndexName = IndexNameFlagSync})

        ' This Flag_Deleted sets no AllowNull, unlike AddField_Deleted, which passes True by
        ' default.
        _Fields.Add(New clsField(_Table.TableName, "Flag_Deleted", "Flag_Deleted", System.Type.GetType("System.Boolean")) With {
                    .ExcludeIndex = ExcludeIndex,
                    .ExcludeIndexOnAccess = ExcludeIndexOnAccess,
                    .ExcludeIndexOnOracle = ExcludeIndexOnOracle,
                    .IndexName = IndexNameFlagDeleted})

        ' Flag_DownloadQuery ignores the caller's exclude flags. It always has
        ' ExcludeIndexOnAccess = True and SQLField = False, and it never gets ExcludeIndex or
        ' ExcludeIndexOnOracle from the parameters.
        _Fields.Add(New clsField(_Table.TableName, "Flag_DownloadQuery", "Flag_DownloadQuery", System.Type.GetType("System.Boolean")) With {
                    .ExcludeIndexOnAccess = True,
                    .SQLField = False,
                    .IndexName = IndexNameFlagDownloadQuery})
    End Sub

    ''' <summary>
    ''' Adds four text columns in this order: German, English, French, Spanish. Each is named prefix
    ''' plus "_" plus the language, and FieldLength defaults to 255 for all four.
    ''' </summary>
    Private Sub AddFields_Sprachen(ByVal sFieldPrefix As String,
                                   Optional ByVal ExcludeIndex As Boolean = False,
                                   Optional ByVal ExcludeIndexOnAccess As Boolean = False,
                                   Optional ByVal ExcludeIndexOnOracle As Boolean = False,
                                   Optional ByVal FieldLength As Integer = 255)

        ' The With block runs after the constructor, so FieldCaption ends up as the readable form.
        ' For example, prefix "Name" gives column Name_German with caption "Name (German)".
        _Fields.Add(New clsField(_Table.TableName, sFieldPrefix & "_German", sFieldPrefix & "_German", System.Type.GetType("System.String")) With {
                    .ExcludeIndex = ExcludeIndex,
                    .ExcludeIndexOnAccess = ExcludeIndexOnAccess,
                    .ExcludeIndexOnOracle = ExcludeIndexOnOracle,
                    .FieldLength = FieldLength,
                    .FieldCaption = sFieldPrefix & " (German)"})

        ' The language columns follow the German one in a fixed order. For tblArten the prefix
        ' "Art" gives Art_English with caption "Art (English)".
        _Fields.Add(New clsField(_Table.TableName, sFieldPrefix & "_English", sFieldPrefix & "_English", System.Type.GetType("System.String")) With {
                    .ExcludeIndex = ExcludeIndex,
                    .ExcludeIndexOnAccess = ExcludeIndexOnAccess,
                    .ExcludeIndexOnOracle = ExcludeIndexOnOracle,
                    .FieldLength = FieldLength,
                    .FieldCaption = sFieldPrefix & " (English)"})

        ' French comes third; its column name and caption follow the same prefix pattern.
        _Fields.Add(New clsField(_Table.TableName, sFieldPrefix & "_French", sFieldPrefix & "_French", System.Type.GetType("System.String")) With {
                    .ExcludeIndex = ExcludeIndex,
                    .ExcludeIndexOnAccess = ExcludeIndexOnAccess,
                    .ExcludeIndexOnOracle = ExcludeIndexOnOracle,
                    .FieldLength = FieldLength,
                    .FieldCaption = sFieldPrefix & " (French)"})

        ' Spanish is the last of the four. A new language needs another column here, with its own
        ' name suffix and caption.
        _Fields.Add(New clsField(_Table.TableName, sFieldPrefix & "_Spanish", sFieldPrefix & "_Spanish", System.Type.GetType("System.String")) With {
                    .ExcludeIndex = ExcludeIndex,
                    .ExcludeIndexOnAccess = ExcludeIndexOnAccess,
                    .ExcludeIndexOnOracle = ExcludeIndexOnOracle,
                    .FieldLength = FieldLength,
                    .FieldCaption = sFieldPrefix & " (Spanish)"})

    End Sub


End Class
