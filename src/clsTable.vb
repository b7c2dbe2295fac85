' Holds the settings of one database table, chosen by an eTables value. The constructor stores
' that value and calls SetTableData, whose single Select Case assigns the table and key column
' names, the key types for the local and the cloud database, behaviour flags, a caption and
' caption columns. After the Select, SetTableData reads Fields, which builds a clsFields for this
' instance on first access and caches it. The four Has... flags are then set according to whether
' that field list contains the matching column names. The remaining read-only members work out
' their results on each read from these settings and the cached field list: the caption fallback,
' the quote rule, the local and cloud primary-key definitions, memo and Unicode field name lists,
' and an SQL column list for a chosen DBMS. Any member the matching Case does not assign keeps the
' initial value from its declaration.
Imports NORNERIO.MultiBaseCS.Tables.clsTables

''' <summary>
''' An instance stays tied to the eTables value passed to its constructor. Table has a public
''' setter, but the private SetTableData is called only from the constructor. Assigning Table later
''' therefore changes no name, key or flag, and it does not rebuild the cached field list.
''' </summary>
Public Class clsTable

#Region "Deklarationen"

    ''' <summary>
    ''' Alle Table-Felder
    ''' </summary>
    Private _Fields As clsFields = Nothing

    ''' <summary>
    ''' Primärschlüssel (kann auch mehr als ein Feld aufführen!)
    ''' </summary>
    Private _PrimaryKeyDefinition As String = ""

    ''' <summary>
    ''' Primärschlüssel (kann auch mehr als ein Feld aufführen!) für die Cloud-Datenbank
    ''' </summary>
    Private _PrimaryKeyDefinitionCloud As String = ""


    ''' <summary>
    ''' Name der Tabelle oder ein alternativer Text
    ''' </summary>
    Private _Caption As String = ""

#End Region

#Region "Eigenschaften (als Initialwerte aus clsTables bereits vorhanden)"

    ''' <summary>
    ''' Feldname des Primärschlüssels als GUID-Wert (Cloud-DB)
    ''' </summary>
    Public Property KeyFieldNameCloud As String = ""

    ''' <summary>
    ''' Standardmäßige Zuordnung zur Cloud-DB-Tabelle
    ''' </summary>
    Public Property IsCloudDBDataTable As Boolean = False

    ''' <summary>
    ''' Standardmäßige Zuordnung zur MultiBaseCS-Tabelle
    ''' </summary>
    Public Property IsMultiBaseCSDBTable As Boolean = True

    ''' <summary>
    ''' Tabelle in welcher Referenzdaten liegen (können)
    ''' </summary>
    Public Property IsReferenzDBTable As Boolean = False

    ''' <summary>
    ''' Lager-Tabelle (d.h. Tabelle mit Title-Objekten)
    ''' </summary>
    Public Property IsStorageTable As Boolean = False

    ''' <summary>
    ''' Von einem Export von Referenzdatenbanken ausnehmbarer Tabellenname.
    ''' </summary>
    Public Property IsExcludeReferenzOnSDF As Boolean = False

    ''' <summary>
    ''' Tabellen-/Dateiname für die Datentabelle.
    ''' </summary>
    Public Property TableName As String = ""

    ''' <summary>
    ''' Feldname des Primärschlüssels als Integer-Wert.
    ''' </summary>
    Public Property KeyFieldName As String = ""

    ''' <summary>
    ''' Optionaler Feldname des verwendeten (Primär-)Suchschlüssels
    ''' </summary>
    Public Property CaptionFieldName As String = ""

    ''' <summary>
    ''' Datentype des Primärschlüssels in der Cloud-DB
    ''' </summary>
    Public Property KeyFieldDataTypeCloud As Type = Nothing

    ''' <summary>
    ''' Datentype des Primärschlüssels
    ''' </summary>
    Public Property KeyFieldDataType As Type = Nothing

    ''' <summary>
    ''' Tabellenfelder, die im AutoVervollständigen angezeigt werden sollen.
    ''' </summary>
    Public Property AllFieldsIntelliSense As Boolean = False

    ''' <summary>
    ''' Tabellenfelder sind bearbeitbar.
    ''' </summary>
    Public Property CanEdit As Boolean = False

    ''' <summary>
    ''' Im Formular editierbare Tabellenfelder.
    ''' </summary>
    Public Property EditableFields As String() = {""}

    ''' <summary>
    ''' Hat das Flag_Visible-Feld
    ''' </summary>
    Public Property HasFlagVisible As Boolean = False

    ''' <summary>
    ''' Hat das Flag_1 -Feld 
    ''' </summary>
    Public Property HasFlagKategorie As Boolean = False

    ''' <summary>
    ''' Hat das Flag_Delete -Feld 
    ''' </summary>
    Public Property HasFlagDeleted As Boolean = False


    ''' <summary>
    ''' Hat das Date_Changed -Feld 
    ''' </summary>
    Public Property HasDateChanged As Boolean = False

    ''' <summary>
    ''' Feldname des GUID-Wertes (primär für Lager-Datenbanken)
    ''' </summary>
    Public Property GUIDFieldName As String = ""

    ''' <summary>
    ''' Feldname der ID-Wertes (primär für Lager-Datenbanken)
    ''' </summary>
    Public Property IDFieldName As String = ""

    ''' <summary>
    ''' Tabellenname
    ''' </summary>
    Public Property Table As eTables = Nothing

    ''' <summary>
    ''' Unicode-Erkennung soll durchgeführt werden.
    ''' </summary>
    Public Property CanCheckUnicode As Boolean = False

    ''' <summary>
    ''' Referenzdaten können vom Anwender geändert werden (gelangen in die Referenz-Datenbank).
    ''' </summary>
    Public Property CanEditReferenzData As Boolean = True


    ''' <summary>
    ''' Die Daten der Tabelle sind löschfähig (die Tabelle enthält Daten, welche mit dem Änderungsprotokoll verknüpft sind. Die Zugehörigen Einträge müssen zuerst gelöscht werden.)
    ''' </summary>
    Public Property IsDeleteFirst As Boolean = False

    ''' <summary>
    ''' Die Daten der Tabelle müssen im Sicherungsfall ausgeklammert werden.
    ''' </summary>
    Public Property EscapeDeleteData As Boolean = False

    ''' <summary>
    ''' Felder, welche den Title bilden.
    ''' </summary>
    Public Property CaptionFields As List(Of String)


    ''' <summary>
    ''' Identity-Feldname bei der Cloud-DB.
    ''' </summary>
    Public Property IdentityFieldNameCloud As String = ""

#End Region

#Region "Eigenschaften (die nicht direkt zugewiesen werden)"

    ''' <summary>
    ''' Beschriftung der Tabelle
    ''' </summary>
    Public Property Caption As String
        Get
            ' Inside a VB Get block, assigning to the property's own name sets the return value
            ' and does not call Set. So this branch yields TableName whenever the stored caption
            ' is empty or whitespace only. Example: tblMonitoringDaten never assigns Caption in
            ' SetTableData, so reading Caption gives "tblMonitoringDaten". Trim is called on the
            ' backing field, so that field must not be Nothing; the setter stores whatever it
            ' receives, and a stored Nothing makes the next read throw.
            If _Caption.Trim() = "" Then
                Caption = TableName
            Else
                ' The stored text is returned untrimmed; only the emptiness test trims it, so a
                ' caption with leading or trailing spaces comes back with them.
                Caption = _Caption
            End If
        End Get
        Set(value As String)
            ' SetTableData assigns every caption through this setter, which only stores the text.
            ' The fallback to TableName is worked out again on each read, so it also follows a
            ' TableName changed after construction.
            _Caption = value
        End Set
    End Property


    ''' <summary>
    ''' Ob Anführungszeichen vorkommen dürfen.
    ''' </summary>
    ReadOnly Property BulkRemoveDoubleQuotes As Boolean
        Get
            ' The reference-table test comes first, so any table with IsReferenzDBTable True
            ' yields False whatever the Select below says. Example: tblAlter and tblSQL (both
            ' reference tables) give False, tblUserSQL gives False through its Case, and tblDaten
            ' gives True.
            If IsReferenzDBTable Then Return False
            ' Only tblUserSQL is singled out. Every other non-reference table falls to Case Else
            ' and returns True, and so does an eTables value that has no Case in SetTableData,
            ' because IsReferenzDBTable then keeps its default False.
            Select Case Table
                Case eTables.tblUserSQL
                    Return False
                Case Else
                    Return True
            End Select
        End Get
    End Property

    ''' <summary>
    ''' Primärschlüssel (kann auch mehr als ein Feld aufführen!)
    ''' </summary>
    ReadOnly Property PrimaryKeyDefinition As String
        Get
            ' The lookup order is: the explicit composite definition, then KeyFieldName, then
            ' GUIDFieldName, and otherwise an empty string. The explicit value can only be set
            ' inside SetTableData. For example, tblDatenGeometrie returns "GUID_Daten,EPSG" even
            ' though its GUIDFieldName is "GUID_Daten". The result is therefore either one column
            ' name or a comma-separated list of columns.
            If _PrimaryKeyDefinition.Trim() <> "" Then
                Return _PrimaryKeyDefinition
            Else
                ' Example of this branch: tblTrash has KeyFieldName "ID_Daten" and GUIDFieldName
                ' "GUID_Daten", so the integer column wins and "ID_Daten" is returned. Trim is
                ' called on both name properties, so neither may be set to Nothing; both start as
                ' empty strings.
                If KeyFieldName.Trim() <> "" Then
                    Return KeyFieldName
                Else
                    ' This branch is reached when KeyFieldName is blank. Examples are tblFiles,
                    ' tblFilesMapping, tblLockStatus, tblDeletedRecords and tblTextbausteine,
                    ' which return "GUID_File", "GUID_FileMapping", "GUID_Item", "GUID_DR" and
                    ' "GUID_Textbaustein".
                    If GUIDFieldName.Trim() <> "" Then
                        Return GUIDFieldName
                    Else
                        ' An empty result comes from a table whose Case sets no explicit
                        ' definition and neither a key name nor a GUID name, for example an
                        ' eTables value that has no Case in SetTableData.
                        Return ""
                    End If
                End If
            End If
        End Get
    End Property


    ''' <summary>
    ''' Primärschlüssel (kann auch mehr als ein Feld aufführen!) der Cloud-DB
    ''' </summary>
    ReadOnly Property PrimaryKeyDefinitionCloud As String
        Get
            ' The cloud lookup order is: the explicit cloud definition, then KeyFieldNameCloud,
            ' then KeyFieldName, then GUIDFieldName, and otherwise empty. It never reads the local
            ' _PrimaryKeyDefinition, so tables with only a local composite key fall through.
            ' tblFFHLRTBewertungArten gives "ID_Bewertung_Art" here but "GUID_Bewertung,ID_LRTArt"
            ' locally. tblArtengruppenMapping and tblDatenDuplikate set no single key name, so
            ' they give an empty string here.
            If _PrimaryKeyDefinitionCloud.Trim() <> "" Then
                ' tblDeletedRecords is the only Case that sets this field. Its cloud key is
                ' "GUID_Deleted,ID_Cloud", while its local key falls back to "GUID_DR".
                Return _PrimaryKeyDefinitionCloud
            Else
                ' Cloud data tables name their integer identity here. tblAtlas, for example,
                ' returns "ID_Atlas" from this property but "GUID_Atlas" from
                ' PrimaryKeyDefinition.
                If KeyFieldNameCloud.Trim() <> "" Then
                    Return KeyFieldNameCloud
                Else
                    ' Tables without a cloud key name reuse the local key. tblAlter returns
                    ' "ID_Alter" from both properties, and tblBriefe returns "GUID_Brief" from
                    ' both.
                    If KeyFieldName.Trim() <> "" Then
                        Return KeyFieldName
                    Else
                        ' Example: tblDatenGeometrie has no cloud name and a blank KeyFieldName,
                        ' so its cloud key is its GUIDFieldName "GUID_Daten". Its local key is the
                        ' explicit "GUID_Daten,EPSG".
                        If GUIDFieldName.Trim() <> "" Then
                            Return GUIDFieldName
                        Else
                            Return ""
                        End If
                    End If
                End If
            End If
        End Get
    End Property
#End Region

#Region "Konstruktor"

    ''' <summary>
    ''' Erstellt die initialen Werte für jede Tabelle.
    ''' </summary>
    ''' <remarks>Wird zum Schluss des Konstruktors aufgerufen, damit disbzgl. die erforderlichen Eigenschaften vorliegen und gesetzt sind!</remarks>
    Private Sub SetTableData()

        ' CaptionFields has no initialiser in its declaration, so this assignment is what keeps it
        ' from being Nothing. A fresh list is created before the Select, so the Add calls in each
        ' Case start from empty. Cases that add nothing leave an empty list.
        CaptionFields = New List(Of String)

        ' Each Case assigns only the properties it names; everything else keeps its declared
        ' initial value. For instance IsMultiBaseCSDBTable is never assigned and stays True,
        ' CanEditReferenzData stays True and EditableFields stays {""}. An eTables value with no
        ' matching Case passes through without error and leaves TableName empty, so Caption and
        ' both key definitions also come back empty.
        Select Case Table
            'Standard (synchrone) MultiBaseCS-Tabellen
            'Standard-Referenztabellen
            Case eTables.tblAlter
                ' This is the pattern for an integer-keyed reference table: KeyFieldName with type
                ' Int32, no GUID name, and IsReferenzDBTable True. Traced through the derived
                ' members, both primary-key definitions give "ID_Alter", and
                ' BulkRemoveDoubleQuotes gives False because the reference check comes first.
                TableName = "tblAlter"
                KeyFieldName = "ID_Alter"
                ' Type.GetType with a core type name such as "System.Int32" needs no assembly
                ' qualifier, so it yields the same Type object as GetType(Integer). The same holds
                ' for the "System.Guid" and "System.String" lookups in the Cases below.
                KeyFieldDataType = Type.GetType("System.Int32")
                CanEdit = False
                ' EditableFields and CanEdit are set independently in every Case. Here a named
                ' editable field exists while CanEdit stays False, and elsewhere the reverse
                ' combination occurs.
                EditableFields = {"Flag_Visible"}
                CanCheckUnicode = True
                IsReferenzDBTable = True
                Caption = "Altersdefinition"
                CaptionFields.Add("Altersdefinition")
            ' Three caption columns are added in this order. List.Add keeps insertion order, so
            ' CaptionFields holds RegistrySection, RegistryFormName and RegistryKey at positions
            ' 0, 1 and 2.
            Case eTables.tblApplicationConfig
                TableName = "tblApplicationConfig"
                KeyFieldName = "ID_ApplicationConfig"
                KeyFieldDataType = Type.GetType("System.Int32")
                CanEdit = False
                EditableFields = {""}
                CanCheckUnicode = True
                IsReferenzDBTable = True
                Caption = "Anwendungskonfiguration"
                CaptionFields.Add("RegistrySection")
                CaptionFields.Add("RegistryFormName")
                CaptionFields.Add("RegistryKey")
            ' tblArten is one of four Cases that set AllFieldsIntelliSense; the others are
            ' tblDaten, tblDatenZusatz and tblDetails. It has both a GUID name and an integer key.
            ' PrimaryKeyDefinition prefers KeyFieldName, so the key resolves to "ID_Art", not
            ' "GUID_Art".
            Case eTables.tblArten
                TableName = "tblArten"
                AllFieldsIntelliSense = True
                GUIDFieldName = "GUID_Art"

                KeyFieldName = "ID_Art"
                KeyFieldDataType = Type.GetType("System.Int32")

                CanEdit = False
                EditableFields = {"Flag_Visible"}
                CanCheckUnicode = True
                IsReferenzDBTable = True
                Caption = "Arten"
                CanEditReferenzData = False
                CaptionFields.Add("Art_Deutsch")
                CaptionFields.Add("Art_Wissenschaftlich")
            ' Assigning an empty GUIDFieldName repeats the default. GUIDFieldName only matters to
            ' the key definitions when KeyFieldName is blank, which is not the case here.
            Case eTables.tblArtenDetailGruppen
                TableName = "tblArtenDetailGruppen"
                GUIDFieldName = ""

                KeyFieldName = "ID_ArtenDetailGruppe"
                KeyFieldDataType = Type.GetType("System.Int32")

                CanEdit = False
                EditableFields = {""}
                CanCheckUnicode = True
                IsReferenzDBTable = True
                Caption = "Artendetail-Gruppen"
                CaptionFields.Add("ArtenDetailGruppe")
            Case eTables.tblArtenDetailReferenz
                TableName = "tblArtenDetailReferenz"
                GUIDFieldName = ""
                KeyFieldName = "ID_ArtenDetailReferenz"
                KeyFieldDataType = Type.GetType("System.Int32")

                CanEdit = False
                EditableFields = {""}
                CanCheckUnicode = True
                IsReferenzDBTable = True
                Caption = "Artendetail-Referenzen"
                CaptionFields.Add("Referenz")
            ' No caption column is added, so CaptionFields stays an empty list for this table.
            ' Caption still returns the text assigned below.
            Case eTables.tblArtenDetails
                TableName = "tblArtenDetails"
                GUIDFieldName = ""
                KeyFieldName = "ID_ArtenDetails"
                KeyFieldDataType = Type.GetType("System.Int32")

                CanEdit = False
                EditableFields = {""}
                CanCheckUnicode = True
                IsReferenzDBTable = True
                Caption = "Arten-Details"
                CanEditReferenzData = False
            ' The key column name ID_Referenz is also the key of tblGeometrieReferenzen and
            ' tblMonitoringReferenz, so the key name alone does not identify the table; TableName
            ' does.
            Case eTables.tblArtenDetailTyp
                TableName = "tblArtenDetailTyp"
                GUIDFieldName = ""
                KeyFieldName = "ID_Referenz" 'mit Bestand!
                KeyFieldDataType = Type.GetType("System.Int32")

                CanEdit = False
                EditableFields = {""}
                CanCheckUnicode = True
                IsReferenzDBTable = True
                Caption = "Arten-Detail-Typen"
                CaptionFields.Add("ArtenDetailTyp")
            Case eTables.tblArtengruppen
                TableName = "tblArtengruppen"
                GUIDFieldName = ""
                KeyFieldName = "ID_Gruppe"
                KeyFieldDataType = Type.GetType("System.Int32")

                CanEdit = False
                EditableFields = {""}
                CanCheckUnicode = True
                IsReferenzDBTable = True
                Caption = "Artengruppen"
                CaptionFields.Add("Gruppe")
                CaptionFields.Add("Gruppe_wiss")
            ' This is a composite-key table: KeyFieldName is blank and KeyFieldDataType is
            ' Nothing, so anything reading KeyFieldDataType gets Nothing here.
            ' PrimaryKeyDefinition returns the explicit list. PrimaryKeyDefinitionCloud returns ""
            ' because no cloud name, key name or GUID name is set. IsReferenzDBTable stays False,
            ' so BulkRemoveDoubleQuotes is True.
            Case eTables.tblArtengruppenMapping
                TableName = "tblArtengruppenMapping"
                GUIDFieldName = ""
                KeyFieldName = ""
                KeyFieldDataType = Nothing

                CanEdit = False
                EditableFields = {""}
                CanCheckUnicode = False

                ' The backing field is written directly because PrimaryKeyDefinition has no
                ' setter. Column names are separated by a comma with no spaces.
                _PrimaryKeyDefinition = "ID_SpezielleGruppe,ID_Art"

                Caption = "Spezielle Artengruppe"
            ' Every Case that sets IsExcludeReferenzOnSDF True also sets IsReferenzDBTable True,
            ' so the exclusion flag only ever appears on reference tables.
            Case eTables.tblArtenIDMapping ' aus Preload (nicht berücksichtigen!)
                TableName = "tblArtenIDMapping"
                GUIDFieldName = ""
                KeyFieldName = "ID_ArtenIDMapping"
                KeyFieldDataType = Type.GetType("System.Int32")

                CanEdit = False
                EditableFields = {""}
                CanCheckUnicode = False
                IsReferenzDBTable = True
                IsExcludeReferenzOnSDF = True
                Caption = "Arten-ID-Mapping"
                CanEditReferenzData = False
            Case eTables.tblArtenImages ' aus Preload (nicht berücksichtigen!)
                TableName = "tblArtenImages"
                GUIDFieldName = ""
                KeyFieldName = "ID_ArtenImage"
                KeyFieldDataType = Type.GetType("System.Int32")

                CanEdit = False
                EditableFields = {""}
                CanCheckUnicode = False
                IsReferenzDBTable = True
                IsExcludeReferenzOnSDF = True
                Caption = "Arten-Bilder"
                CanEditReferenzData = False
            ' CanEdit is True while EditableFields stays {""}, so a True CanEdit does not imply
            ' any named editable field. The key column ID_Art has the same name as the key of
            ' tblArten and tblArtenRLStand.
            Case eTables.tblArtenMemos
                TableName = "tblArtenMemos"
                GUIDFieldName = ""
                KeyFieldName = "ID_Art"
                KeyFieldDataType = Type.GetType("System.Int32")

                CanEdit = True
                EditableFields = {""}
                CanCheckUnicode = True
                IsReferenzDBTable = True
                Caption = "Arten-Memos"
                CanEditReferenzData = False
            Case eTables.tblArtenMemosBundesland
                TableName = "tblArtenMemosBundesland"
                GUIDFieldName = ""
                KeyFieldName = "ID_ArtenMemoBundesland"
                KeyFieldDataType = Type.GetType("System.Int32")

                CanEdit = True
                EditableFields = {""}
                CanCheckUnicode = True
                IsReferenzDBTable = True
                Caption = "Arten-Memos (Bundesland)"
                CanEditReferenzData = False
            Case eTables.tblArtenPhaenogramm
                TableName = "tblArtenPhaenogramm"
                GUIDFieldName = ""
                KeyFieldName = "ID_Phaenogramm"
                KeyFieldDataType = Type.GetType("System.Int32")

                CanEdit = True
                EditableFields = {""}
                CanCheckUnicode = True
                IsReferenzDBTable = True
                Caption = "Arten-Phänogramme"
                CanEditReferenzData = False
            Case eTables.tblArtenPhaenogrammTyp
                TableName = "tblArtenPhaenogrammTyp"
                GUIDFieldName = ""
                KeyFieldName = "ID_Phaenogrammtyp"
                KeyFieldDataType = Type.GetType("System.Int32")

                CanEdit = False
                EditableFields = {""}
                CanCheckUnicode = True
                IsReferenzDBTable = True
                Caption = "Arten-Phänogramm-Typen"
                CaptionFields.Add("Phaenogrammtyp")
            Case eTables.tblArtenRegion
                TableName = "tblArtenRegion"
                GUIDFieldName = ""
                KeyFieldName = "ID_ArtenRegion"
                KeyFieldDataType = Type.GetType("System.Int32")

                CanEdit = False
                EditableFields = {""}
                CanCheckUnicode = True
                IsReferenzDBTable = True
                IsExcludeReferenzOnSDF = True
                Caption = "Arten-Regionen"
                CaptionFields.Add("ArtenRegion")
            Case eTables.tblArtenRegionMapping
                TableName = "tblArtenRegionMapping"
                GUIDFieldName = ""
                KeyFieldName = "ID_Mapping"
                KeyFieldDataType = Type.GetType("System.Int32")

                CanEdit = False
                EditableFields = {""}
                CanCheckUnicode = False
                IsReferenzDBTable = True
                IsExcludeReferenzOnSDF = True
                Caption = "Arten-Regionen-Mapping"
                CanEditReferenzData = False
            Case eTables.tblArtenRegionTyp
                TableName = "tblArtenRegionTyp"
                GUIDFieldName = ""
                KeyFieldName = "ID_ArtenRegionTyp"
                KeyFieldDataType = Type.GetType("System.Int32")

                CanEdit = False
                EditableFields = {""}
                CanCheckUnicode = True
                IsReferenzDBTable = True
                IsExcludeReferenzOnSDF = True
                Caption = "Arten-Regionen-Typ"
                CaptionFields.Add("Bezeichnung")
            ' This table is keyed by ID_Art, the same column name as tblArten's key. Both
            ' primary-key definitions resolve to "ID_Art" because no GUID or cloud name is set.
            Case eTables.tblArtenRLStand
                TableName = "tblArtenRLStand"
                GUIDFieldName = ""
                KeyFieldName = "ID_Art"
                KeyFieldDataType = Type.GetType("System.Int32")

                CanEdit = False
                EditableFields = {""}
                CanCheckUnicode = False
                IsReferenzDBTable = True
                Caption = "Rote Liste Stand"
            Case eTables.tblArtenSecundum
                TableName = "tblArtenSecundum"
                GUIDFieldName = ""
                KeyFieldName = "ID_Secundum"
                KeyFieldDataType = Type.GetType("System.Int32")

                CanEdit = False
                EditableFields = {""}
                CanCheckUnicode = True
                IsReferenzDBTable = True
                Caption = "Secundum"
                CaptionFields.Add("Secundum")
            Case eTables.tblArtenTyp
                TableName = "tblArtenTyp"
                GUIDFieldName = ""
                KeyFieldName = "ID_ArtenTyp"
                KeyFieldDataType = Type.GetType("System.Int32")

                CanEdit = False
                EditableFields = {""}
                CanCheckUnicode = True
                IsReferenzDBTable = True
                Caption = "Arten-Typen"
                CaptionFields.Add("Artentyp")
            ' This is the pattern for a cloud storage table. The local key is the GUID column with
            ' type Guid. The cloud key is an Int32 identity whose name matches IDFieldName and
            ' IdentityFieldNameCloud. PrimaryKeyDefinition gives "GUID_Atlas" and
            ' PrimaryKeyDefinitionCloud gives "ID_Atlas". BulkRemoveDoubleQuotes is True because
            ' the table is not a reference table.
            Case eTables.tblAtlas
                'Cloud-Datenbank-Tabellen
                'Datentabellen
                'Löschfähige Tabellen (wegen Fremdschlüsseln bei Trigger) (IsDeleteFirst = True)
                TableName = "tblAtlas"
                IsStorageTable = True
                GUIDFieldName = "GUID_Atlas"

                KeyFieldName = "GUID_Atlas"
                KeyFieldDataType = Type.GetType("System.Guid")
                KeyFieldNameCloud = "ID_Atlas"
                KeyFieldDataTypeCloud = Type.GetType("System.Int32")

                IsCloudDBDataTable = True

                IdentityFieldNameCloud = "ID_Atlas"
                IDFieldName = "ID_Atlas"
                CanEdit = True
                ' This is one array element holding two names joined by a comma, not two elements.
                ' Matching a single name such as Flag_Visible needs the element split on commas
                ' first. The same form is used for tblBeobachter, tblHerkunft, tblLiteratur and
                ' tblSammlung.
                EditableFields = {"Flag_Visible,Flag_Deleted"}
                CanCheckUnicode = True
                Caption = "Atlas"
                ' CaptionFieldName names a single column and is independent of CaptionFields,
                ' which stays empty here. Only five Cases set it: tblAtlas, tblBeobachter,
                ' tblGeometrie, tblHerkunft and tblSammlung.
                CaptionFieldName = "Atlas"
            ' IsDeleteFirst is set only by Cases that assign it. tblAtlas and tblAufnahme keep
            ' False despite the category note above them. IDFieldName and IdentityFieldNameCloud
            ' are separate settings, and several cloud tables (for example tblAufnahmeDetails)
            ' fill only the latter.
            Case eTables.tblAufnahme
                'Cloud-Datenbank-Tabellen
                'Datentabellen
                'Löschfähige Tabellen (wegen Fremdschlüsseln bei Trigger) (IsDeleteFirst = True)
                TableName = "tblAufnahme"
                IsStorageTable = True
                GUIDFieldName = "GUID_Aufnahme"

                KeyFieldName = "GUID_Aufnahme"
                IDFieldName = "ID_Aufnahme"
                KeyFieldDataType = Type.GetType("System.Guid")
                KeyFieldNameCloud = "ID_Aufnahme"
                KeyFieldDataTypeCloud = Type.GetType("System.Int32")

                IsCloudDBDataTable = True

                IdentityFieldNameCloud = "ID_Aufnahme"
                CanEdit = False
                EditableFields = {""}
                CanCheckUnicode = True
                Caption = "Aufnahmen"
            ' The column names GUID_Detail and ID_Detail are also the local and cloud keys of
            ' tblGeometrieDetails, so these names alone do not tell the two tables apart.
            Case eTables.tblAufnahmeDetails
                TableName = "tblAufnahmeDetails"
                IsStorageTable = True
                GUIDFieldName = "GUID_Detail"

                KeyFieldName = "GUID_Detail"
                KeyFieldDataType = Type.GetType("System.Guid")
                KeyFieldNameCloud = "ID_Detail"
                KeyFieldDataTypeCloud = Type.GetType("System.Int32")

                IsCloudDBDataTable = True

                IdentityFieldNameCloud = "ID_Detail"
                CanEdit = False
                EditableFields = {""}
                CanCheckUnicode = True
                Caption = "Aufnahme-Details"
                IsDeleteFirst = True
            ' IDFieldName is set as well, so this table exposes its integer column under
            ' IDFieldName, KeyFieldNameCloud and IdentityFieldNameCloud. Its CaptionFieldName
            ' "Beobachter" points to a single column.
            Case eTables.tblBeobachter
                TableName = "tblBeobachter"
                IsStorageTable = True
                GUIDFieldName = "GUID_Beobachter"

                KeyFieldName = "GUID_Beobachter"
                IDFieldName = "ID_Beobachter"
                KeyFieldDataType = Type.GetType("System.Guid")
                KeyFieldNameCloud = "ID_Beobachter"
                KeyFieldDataTypeCloud = Type.GetType("System.Int32")

                IsCloudDBDataTable = True

                IdentityFieldNameCloud = "ID_Beobachter"
                CanEdit = True
                EditableFields = {"Flag_Visible,Flag_Deleted"}
                CanCheckUnicode = True
                Caption = "Beobachter / Bestimmer / Beringer / Behörden"
                CaptionFieldName = "Beobachter"
            ' The mapping table has a GUID key locally and an integer identity in the cloud, and
            ' it sets IsDeleteFirst. No IDFieldName is assigned, so IDFieldName stays empty.
            Case eTables.tblBeobachterMapping
                TableName = "tblBeobachterMapping"
                IsStorageTable = True
                GUIDFieldName = "GUID_Mapping"

                KeyFieldName = "GUID_Mapping"
                KeyFieldDataType = Type.GetType("System.Guid")
                KeyFieldNameCloud = "ID_Mapping"
                KeyFieldDataTypeCloud = Type.GetType("System.Int32")

                IsCloudDBDataTable = True

                IdentityFieldNameCloud = "ID_Mapping"
                CanEdit = True
                EditableFields = {""}
                CanCheckUnicode = True
                Caption = "Beobachter-Mapping"
                IsDeleteFirst = True
            Case eTables.tblBeobachterLizenzen
                TableName = "tblBeobachterLizenzen"
                IsStorageTable = True
                GUIDFieldName = "GUID_BeobachterLizenz"

                KeyFieldName = "GUID_BeobachterLizenz"
                KeyFieldDataType = Type.GetType("System.Guid")
                KeyFieldNameCloud = "ID_BeobachterLizenz"
                KeyFieldDataTypeCloud = Type.GetType("System.Int32")

                IsCloudDBDataTable = True

                IdentityFieldNameCloud = "ID_BeobachterLizenz"
                CanEdit = True
                EditableFields = {""}
                CanCheckUnicode = True
                Caption = "Beringer-Lizenzen"
                IsDeleteFirst = True

            'Standardtabellen
            'Standard-Referenztabellen
            Case eTables.tblBesatz
                TableName = "tblBesatz"
                GUIDFieldName = ""
                KeyFieldName = "ID_Besatz"
                KeyFieldDataType = Type.GetType("System.Int32")

                CanEdit = False
                EditableFields = {"Flag_Visible"}
                CanCheckUnicode = True
                IsReferenzDBTable = True
                Caption = "Besatz"
            Case eTables.tblBiotop
                TableName = "tblBiotop"
                GUIDFieldName = ""
                KeyFieldName = "ID_Biotop"
                KeyFieldDataType = Type.GetType("System.Int32")

                CanEdit = False
                EditableFields = {""}
                CanCheckUnicode = False
                IsReferenzDBTable = True
                Caption = "Biotoptypen"
                CaptionFields.Add("Biotop")
            Case eTables.tblBiotopReferenz
                TableName = "tblBiotopReferenz"
                GUIDFieldName = ""
                KeyFieldName = "ID_BiotopTyp" 'mit Bestand!
                KeyFieldDataType = Type.GetType("System.Int32")

                CanEdit = False
                EditableFields = {""}
                CanCheckUnicode = True
                IsReferenzDBTable = True
                IsExcludeReferenzOnSDF = True
                Caption = "Biotope (Referenzen)"
                CanEditReferenzData = False
                CaptionFields.Add("Biotoptyp")
            ' This table is GUID-keyed but sets neither IsStorageTable nor IsCloudDBDataTable, and
            ' no cloud key names. PrimaryKeyDefinitionCloud therefore falls back to KeyFieldName
            ' and returns "GUID_Brief", the same as the local key.
            Case eTables.tblBriefe
                TableName = "tblBriefe"
                GUIDFieldName = "GUID_Brief"

                KeyFieldName = "GUID_Brief"
                KeyFieldDataType = Type.GetType("System.Guid")

                'Cloud-Datenbank-Tabellen
                'Datentabellen
                CanEdit = True
                EditableFields = {""}
                CanCheckUnicode = True
                Caption = "Briefe"
            Case eTables.tblCheckGroups
                TableName = "tblCheckGroups"
                GUIDFieldName = ""
                KeyFieldName = "ID_CheckGroup"
                KeyFieldDataType = Type.GetType("System.Int32")

                CanEdit = False
                EditableFields = {""}
                CanCheckUnicode = False
                IsReferenzDBTable = True
                Caption = "Prüfgruppen"
                CaptionFields.Add("CheckGroup")
            Case eTables.tblCheckItems
                TableName = "tblCheckItems"
                GUIDFieldName = ""
                KeyFieldName = "ID_CheckItem"
                KeyFieldDataType = Type.GetType("System.Int32")

                CanEdit = False
                EditableFields = {""}
                CanCheckUnicode = False
                IsReferenzDBTable = True
                Caption = "Prüfschritte"
                CaptionFields.Add("Caption")
            ' Apart from names and keys, only IsReferenzDBTable and CanCheckUnicode False are
            ' assigned. IsExcludeReferenzOnSDF keeps its default False. The two caption columns
            ' are added in the order Bundesland, Layer.
            Case eTables.tblConfigWMS
                TableName = "tblConfigWMS" 'Startkonfiguration (wird nicht exportiert und nicht in die Referenz-DB-Tabelle überführt!)
                GUIDFieldName = ""
                KeyFieldName = "ID_WMS"
                KeyFieldDataType = Type.GetType("System.Int32")

                CanEdit = False
                EditableFields = {""}
                CanCheckUnicode = False
                IsReferenzDBTable = True
                Caption = "WMS-Dienste"
                CaptionFields.Add("Bundesland")
                CaptionFields.Add("Layer")
            Case eTables.tblConfigWMTS
                TableName = "tblConfigWMTS" 'Startkonfiguration (wird nicht exportiert und nicht in die Referenz-DB-Tabelle überführt!)
                GUIDFieldName = ""
                KeyFieldName = "ID_WMTS"
                KeyFieldDataType = Type.GetType("System.Int32")

                CanEdit = False
                EditableFields = {""}
                CanCheckUnicode = False
                IsReferenzDBTable = True
                Caption = "WMTS-Dienste"
                CaptionFields.Add("Bundesland")
                CaptionFields.Add("Caption")
            ' This storage table sets both AllFieldsIntelliSense and IDFieldName. Its local key is
            ' "GUID_Daten" (Guid) and its cloud key is "ID_Daten". GUID_Daten is also the
            ' GUIDFieldName of tblDatenGeometrie, tblDatenWetter, tblDatenZusatz and tblTrash, and
            ' the first part of the composite key of tblDatenDuplikate.
            Case eTables.tblDaten
                'Cloud-Datenbank-Tabellen
                'Datentabellen
                'Daten anzeigen (Daten)
                'Löschfähige Tabellen (wegen Fremdschlüsseln bei Trigger) (IsDeleteFirst = True)
                TableName = "tblDaten"
                IsStorageTable = True
                AllFieldsIntelliSense = True
                GUIDFieldName = "GUID_Daten"

                KeyFieldName = "GUID_Daten"
                IDFieldName = "ID_Daten"
                KeyFieldDataType = Type.GetType("System.Guid")

                KeyFieldNameCloud = "ID_Daten"
                KeyFieldDataTypeCloud = Type.GetType("System.Int32")

                IsCloudDBDataTable = True

                IdentityFieldNameCloud = "ID_Daten"
                CanEdit = True
                EditableFields = {""}
                CanCheckUnicode = True
                Caption = "Beobachtungen"
            Case eTables.tblDatenAnzahl
                'Cloud-Datenbank-Tabellen
                'Datentabellen
                'Löschfähige Tabellen (wegen Fremdschlüsseln bei Trigger) (IsDeleteFirst = True)
                TableName = "tblDatenAnzahl"
                IsStorageTable = True
                GUIDFieldName = "GUID_DatenAnzahl"

                KeyFieldName = "GUID_DatenAnzahl"
                KeyFieldDataType = Type.GetType("System.Guid")
                KeyFieldNameCloud = "ID_DatenAnzahl"
                KeyFieldDataTypeCloud = Type.GetType("System.Int32")

                IsCloudDBDataTable = True

                IdentityFieldNameCloud = "ID_DatenAnzahl"
                CanEdit = True
                EditableFields = {""}
                CanCheckUnicode = True
                Caption = "Anzahlwerte zu Beobachtungen"
                IsDeleteFirst = True
            ' tblDatenbankherkunft is a cloud data table without IsStorageTable; the two flags are
            ' assigned separately. tblImporte and tblUser are further cloud data tables without
            ' the storage flag.
            Case eTables.tblDatenbankherkunft
                'Cloud-Datenbank-Tabellen
                'Standardtabellen
                TableName = "tblDatenbankherkunft"
                GUIDFieldName = "GUID_Datenbankherkunft"

                KeyFieldName = "GUID_Datenbankherkunft"
                KeyFieldDataType = Type.GetType("System.Guid")
                KeyFieldNameCloud = "ID_Datenbankherkunft"
                KeyFieldDataTypeCloud = Type.GetType("System.Int32")

                IsCloudDBDataTable = True

                IdentityFieldNameCloud = "ID_Datenbankherkunft"
                CanEdit = False
                EditableFields = {""}
                CanCheckUnicode = True
                Caption = "Datenbankherkunft"
            ' PrimaryKeyDefinition gives "GUID_Daten,ID_User". PrimaryKeyDefinitionCloud gives ""
            ' because no single-column name is set and the cloud getter ignores the local
            ' composite. KeyFieldDataType is Nothing for this table.
            Case eTables.tblDatenDuplikate
                'Cloud-Datenbank-Tabellen
                'Standardtabellen
                'Löschfähige Tabellen (wegen Fremdschlüsseln bei Trigger) (IsDeleteFirst = True)
                TableName = "tblDatenDuplikate"
                GUIDFieldName = ""
                KeyFieldName = ""
                KeyFieldDataType = Nothing

                CanEdit = False
                EditableFields = {""}
                CanCheckUnicode = True

                _PrimaryKeyDefinition = "GUID_Daten,ID_User"

                Caption = "Duplikate für Beobachtungen"
                IsDeleteFirst = True

            ' No Caption is assigned, so Caption falls back to "tblDatenGeometrie". The explicit
            ' local key "GUID_Daten,EPSG" takes precedence over the GUIDFieldName set here, which
            ' still serves as the cloud key through the fallback chain.
            Case eTables.tblDatenGeometrie
                'Cloud-Datenbank-Tabellen
                'Standardtabellen
                'Löschfähige Tabellen (wegen Fremdschlüsseln bei Trigger) (IsDeleteFirst = True)
                TableName = "tblDatenGeometrie"
                GUIDFieldName = "GUID_Daten"

                KeyFieldName = ""
                KeyFieldDataType = Nothing

                _PrimaryKeyDefinition = "GUID_Daten,EPSG"

                CanEdit = True
                EditableFields = {""}
                CanCheckUnicode = False
                IsDeleteFirst = True
            ' No Caption is assigned, so reading Caption returns "tblDatenLog". No cloud key name
            ' is set, so both key definitions resolve to "GUID_Log".
            Case eTables.tblDatenLog
                'Cloud-Datenbank-Tabellen
                'Standardtabellen
                'Löschfähige Tabellen (wegen Fremdschlüsseln bei Trigger) (IsDeleteFirst = True)
                TableName = "tblDatenLog"
                GUIDFieldName = "GUID_Log"

                KeyFieldName = "GUID_Log"
                KeyFieldDataType = Type.GetType("System.Guid")

                CanEdit = False
                EditableFields = {""}
                CanCheckUnicode = False
                IsDeleteFirst = True
            ' This table has an integer key despite the cloud note above it, and it sets no cloud
            ' names and no Caption. Both key definitions give "ID_DatenRegion", and Caption
            ' returns "tblDatenRegionen".
            Case eTables.tblDatenRegionen
                'Cloud-Datenbank-Tabellen
                'Standardtabellen
                'Löschfähige Tabellen (wegen Fremdschlüsseln bei Trigger) (IsDeleteFirst = True)
                TableName = "tblDatenRegionen"
                GUIDFieldName = ""
                KeyFieldName = "ID_DatenRegion"
                KeyFieldDataType = Type.GetType("System.Int32")

                CanEdit = False
                EditableFields = {""}
                CanCheckUnicode = False
                IsDeleteFirst = True
            ' The local key is GUID_Daten, the same column name as tblDaten's key, while the cloud
            ' identity is separate. PrimaryKeyDefinition gives "GUID_Daten" and
            ' PrimaryKeyDefinitionCloud gives "ID_DatenWetter".
            Case eTables.tblDatenWetter
                'Cloud-Datenbank-Tabellen
                'Datentabellen
                'Löschfähige Tabellen (wegen Fremdschlüsseln bei Trigger) (IsDeleteFirst = True)
                TableName = "tblDatenWetter"
                IsStorageTable = True
                GUIDFieldName = "GUID_Daten"

                KeyFieldName = "GUID_Daten"
                KeyFieldDataType = Type.GetType("System.Guid")
                KeyFieldNameCloud = "ID_DatenWetter"
                KeyFieldDataTypeCloud = Type.GetType("System.Int32")

                IsCloudDBDataTable = True

                IdentityFieldNameCloud = "ID_DatenWetter"
                CanEdit = True
                EditableFields = {""}
                CanCheckUnicode = True
                Caption = "Wetterdaten"
                IsDeleteFirst = True
            ' Assigning IsCloudDBDataTable False repeats the declared default, since every
            ' instance starts with fresh property values before SetTableData runs. tblDeletedArten
            ' does the same.
            Case eTables.tblIndexNutzung
                'Standardtabellen
                'Standard-Tabellen (ohne Referenz-Tabelle!)
                TableName = "tblIndexNutzung"
                GUIDFieldName = ""

                KeyFieldName = "ID_IndexNutzung"
                KeyFieldDataType = Type.GetType("System.Int32")
                IsCloudDBDataTable = False

                CanEdit = False
                EditableFields = {""}
                CanCheckUnicode = False
                Caption = "Indexnutzung"
            Case eTables.tblDatenZusatz
                'Cloud-Datenbank-Tabellen
                'Datentabellen
                'Löschfähige Tabellen (wegen Fremdschlüsseln bei Trigger) (IsDeleteFirst = True)
                TableName = "tblDatenZusatz"
                IsStorageTable = True
                AllFieldsIntelliSense = True
                GUIDFieldName = "GUID_Daten"

                KeyFieldName = "GUID_Daten"
                KeyFieldDataType = Type.GetType("System.Guid")
                KeyFieldNameCloud = "ID_DatenZusatz"
                KeyFieldDataTypeCloud = Type.GetType("System.Int32")

                IsCloudDBDataTable = True

                IdentityFieldNameCloud = "ID_DatenZusatz"
                CanEdit = True
                EditableFields = {""}
                CanCheckUnicode = True
                Caption = "Datenzusatz"
                IsDeleteFirst = True
            Case eTables.tblDeckungsgrad
                'Cloud-Datenbank-Tabellen
                'Standard-Referenztabellen
                TableName = "tblDeckungsgrad"
                GUIDFieldName = ""
                KeyFieldName = "ID_Deckungsgrad"
                KeyFieldDataType = Type.GetType("System.Int32")

                CanEdit = False
                EditableFields = {"Flag_Visible"}
                CanCheckUnicode = True
                IsReferenzDBTable = True
                Caption = "Deckungsgrad"
                CaptionFields.Add("Deckungsgrad")
            Case eTables.tblDeletedArten
                'Standard-Referenztabellen
                'aus Preload (nicht berücksichtigen!)
                TableName = "tblDeletedArten"
                GUIDFieldName = ""
                KeyFieldName = "ID_Art_Old"
                KeyFieldDataType = Type.GetType("System.Int32")
                IsCloudDBDataTable = False

                CanEdit = False
                EditableFields = {""}
                CanCheckUnicode = False
                IsReferenzDBTable = True
                Caption = "Gelöschte Arten"
                CanEditReferenzData = False
                IsExcludeReferenzOnSDF = True
            ' IdentityFieldNameCloud and a cloud composite key are set, but IsCloudDBDataTable
            ' stays False. KeyFieldName is blank while KeyFieldDataType is Guid, so
            ' PrimaryKeyDefinition falls back to "GUID_DR" and the cloud key is
            ' "GUID_Deleted,ID_Cloud".
            Case eTables.tblDeletedRecords
                'Cloud-Datenbank-Tabellen
                'Datentabellen
                'Papierkorb
                TableName = "tblDeletedRecords"
                IsStorageTable = True
                GUIDFieldName = "GUID_DR"
                KeyFieldName = ""
                KeyFieldDataType = Type.GetType("System.Guid")

                IdentityFieldNameCloud = "ID_DR"

                _PrimaryKeyDefinitionCloud = "GUID_Deleted,ID_Cloud"

                CanEdit = False
                EditableFields = {""}
                CanCheckUnicode = False
                Caption = "Gelöschte Einträge"

            ' GUIDFieldName is not assigned in this Case, so it keeps its default empty string.
            ' Both key definitions resolve to "ID_DescriptionRefListItem".
            Case eTables.tblDescriptionRefListItems
                'Cloud-Datenbank-Tabellen
                'Standardtabellen
                TableName = "tblDescriptionRefListItems"
                KeyFieldName = "ID_DescriptionRefListItem"
                KeyFieldDataType = Type.GetType("System.Int32")

                CanEdit = False
                EditableFields = {""}
                CanCheckUnicode = True
                IsReferenzDBTable = True
                IsExcludeReferenzOnSDF = True
                Caption = "Beschreibungen für Referenzlisteneinträge"
            Case eTables.tblDetails
                'Cloud-Datenbank-Tabellen
                'Datentabellen
                'Beobachtungsdetails anzeigen (Details)
                'Löschfähige Tabellen (wegen Fremdschlüsseln bei Trigger) (IsDeleteFirst = True)
                TableName = "tblDetails"
                IsStorageTable = True
                AllFieldsIntelliSense = True
                GUIDFieldName = "GUID_Details"

                KeyFieldName = "GUID_Details"
                KeyFieldDataType = Type.GetType("System.Guid")
                KeyFieldNameCloud = "ID_Details"
                KeyFieldDataTypeCloud = Type.GetType("System.Int32")

                IsCloudDBDataTable = True

                IdentityFieldNameCloud = "ID_Details"
                CanEdit = True
                EditableFields = {""}
                CanCheckUnicode = True
                Caption = "Beobachtungsdetails"
                IsDeleteFirst = True
            ' PrimaryKeyDefinition picks "ID_Einheit" because KeyFieldName comes before
            ' GUIDFieldName in the lookup. The same holds for tblNachweistyp, tblReproduktion and
            ' tblVerhalten, which also pair a GUID name with an integer key.
            Case eTables.tblEinheiten
                'Cloud-Datenbank-Tabellen
                'Standard-Referenztabellen
                'Löschfähige Tabellen (wegen Fremdschlüsseln bei Trigger) (IsDeleteFirst = True)
                TableName = "tblEinheiten"
                GUIDFieldName = "GUID_Einheit"
                KeyFieldName = "ID_Einheit"
                KeyFieldDataType = Type.GetType("System.Int32")

                CanEdit = False
                EditableFields = {"Flag_Visible"}
                CanCheckUnicode = True
                IsReferenzDBTable = True
                Caption = "Einheiten"
                CaptionFields.Add("Einheit")
            ' CanCheckUnicode is not assigned here and stays False. The table is not a reference
            ' table, so BulkRemoveDoubleQuotes returns True.
            Case eTables.tblErrorLog
                'Standardtabellen
                TableName = "tblErrorLog"
                GUIDFieldName = ""
                KeyFieldName = "ID_Err"
                KeyFieldDataType = Type.GetType("System.Int32")

                CanEdit = False
                EditableFields = {""}
                Caption = "Fehlerprotokoll"
            Case eTables.tblExporte
                'Cloud-Datenbank-Tabellen
                'Datentabellen
                'Löschfähige Tabellen (wegen Fremdschlüsseln bei Trigger) (IsDeleteFirst = True)
                TableName = "tblExporte"
                GUIDFieldName = "GUID_Export"

                KeyFieldName = "GUID_Export"
                KeyFieldDataType = Type.GetType("System.Guid")


                CanEdit = False
                EditableFields = {""}
                CanCheckUnicode = True
                Caption = "Exporte"
            ' The caption "Exporte" is the same as tblExporte's, so Caption alone does not tell
            ' the two apart. IsDeleteFirst is True here but not for tblExporte.
            Case eTables.tblExporteMapping
                'Cloud-Datenbank-Tabellen
                'Datentabellen
                'Löschfähige Tabellen (wegen Fremdschlüsseln bei Trigger) (IsDeleteFirst = True)
                TableName = "tblExporteMapping"
                GUIDFieldName = "GUID_ExportMapping"

                KeyFieldName = "GUID_ExportMapping"
                KeyFieldDataType = Type.GetType("System.Guid")

                CanEdit = False
                EditableFields = {""}
                CanCheckUnicode = True
                Caption = "Exporte"
                IsDeleteFirst = True
            ' GUID_Bewertung and ID_Bewertung are also the keys of tblFFHLRTBewertung.
            ' GUID_Bewertung is also the first column of tblFFHLRTBewertungArten's local composite
            ' key.
            Case eTables.tblFFHBewertung
                'Cloud-Datenbank-Tabellen
                'Datentabellen
                'Löschfähige Tabellen (wegen Fremdschlüsseln bei Trigger) (IsDeleteFirst = True)
                TableName = "tblFFHBewertung"
                IsStorageTable = True
                GUIDFieldName = "GUID_Bewertung"

                KeyFieldName = "GUID_Bewertung"
                IDFieldName = "ID_Bewertung"
                KeyFieldDataType = Type.GetType("System.Guid")
                KeyFieldNameCloud = "ID_Bewertung"
                KeyFieldDataTypeCloud = Type.GetType("System.Int32")

                IsCloudDBDataTable = True

                IdentityFieldNameCloud = "ID_Bewertung"
                CanEdit = True
                EditableFields = {""}
                CanCheckUnicode = True
                Caption = "FFH-Bewertungen (Arten)"
            ' This reference table has CanEdit True, and CanEditReferenzData keeps its default
            ' True. The other FFH reference Cases below share the same combination of flags.
            Case eTables.tblFFHKBS
                'Standard-Referenztabellen
                'Tabellen in welchen die Daten an die DB exportiert werden
                'Referenzen zum Laden
                TableName = "tblFFHKBS"
                GUIDFieldName = ""
                KeyFieldName = "ID_KBS"
                KeyFieldDataType = Type.GetType("System.Int32")

                CanEdit = True
                EditableFields = {"Flag_Visible"}
                CanCheckUnicode = True
                IsReferenzDBTable = True
                IsExcludeReferenzOnSDF = True
                Caption = "FFH: Bewertungsmerkmale (Arten)"
            Case eTables.tblFFHKBSLRT
                'Standard-Referenztabellen
                'Tabellen in welchen die Daten an die DB exportiert werden
                'Referenzen zum Laden
                TableName = "tblFFHKBSLRT"
                GUIDFieldName = ""
                KeyFieldName = "ID_KBSLRT"
                KeyFieldDataType = Type.GetType("System.Int32")

                CanEdit = True
                EditableFields = {"Flag_Visible"}
                CanCheckUnicode = True
                IsReferenzDBTable = True
                IsExcludeReferenzOnSDF = True
                Caption = "FFH: Bewertungsmerkmale (LRT)"
            Case eTables.tblFFHLRT
                'Standard-Referenztabellen
                'Tabellen in welchen die Daten an die DB exportiert werden
                'Referenzen zum Laden
                TableName = "tblFFHLRT"
                GUIDFieldName = ""
                KeyFieldName = "ID_LRT"
                KeyFieldDataType = Type.GetType("System.Int32")

                CanEdit = True
                EditableFields = {"Flag_Visible"}
                CanCheckUnicode = True
                IsReferenzDBTable = True
                IsExcludeReferenzOnSDF = True
                Caption = "FFH: LRT-Typen"
                CaptionFields.Add("CodeFFH")
                CaptionFields.Add("Bezeichnung")
            Case eTables.tblFFHLRTArten
                'Standard-Referenztabellen
                'Tabellen in welchen die Daten an die DB exportiert werden
                'Referenzen zum Laden
                TableName = "tblFFHLRTArten"
                GUIDFieldName = ""
                KeyFieldName = "ID_LRTArt"
                KeyFieldDataType = Type.GetType("System.Int32")

                CanEdit = True
                EditableFields = {"Flag_Visible"}
                CanCheckUnicode = True
                IsReferenzDBTable = True
                IsExcludeReferenzOnSDF = True
                Caption = "FFH: LRT-Arten"
            Case eTables.tblFFHLRTArtenListen
                'Standard-Referenztabellen
                'Tabellen in welchen die Daten an die DB exportiert werden
                'Referenzen zum Laden
                TableName = "tblFFHLRTArtenListen"
                GUIDFieldName = ""
                KeyFieldName = "ID_LRTArtenliste"
                KeyFieldDataType = Type.GetType("System.Int32")

                CanEdit = True
                EditableFields = {"Flag_Visible"}
                CanCheckUnicode = True
                IsReferenzDBTable = True
                IsExcludeReferenzOnSDF = True
                Caption = "FFH: LRT-Artenlisten"
                CaptionFields.Add("Bezeichnung")
            Case eTables.tblFFHLRTBewertung
                'Cloud-Datenbank-Tabellen
                'Datentabellen
                'Löschfähige Tabellen (wegen Fremdschlüsseln bei Trigger) (IsDeleteFirst = True)
                TableName = "tblFFHLRTBewertung"
                IsStorageTable = True
                GUIDFieldName = "GUID_Bewertung"

                KeyFieldName = "GUID_Bewertung"
                IDFieldName = "ID_Bewertung"
                KeyFieldDataType = Type.GetType("System.Guid")
                KeyFieldNameCloud = "ID_Bewertung"
                KeyFieldDataTypeCloud = Type.GetType("System.Int32")

                IsCloudDBDataTable = True

                IdentityFieldNameCloud = "ID_Bewertung"
                CanEdit = True
                EditableFields = {""}
                CanCheckUnicode = True
                Caption = "FFH-Bewertungen (LRT)"
            ' The local key is the composite "GUID_Bewertung,ID_LRTArt" with KeyFieldDataType
            ' Nothing. The cloud side has a single Int32 identity, so PrimaryKeyDefinitionCloud
            ' returns "ID_Bewertung_Art".
            Case eTables.tblFFHLRTBewertungArten
                'Cloud-Datenbank-Tabellen
                'Datentabellen
                'Löschfähige Tabellen (wegen Fremdschlüsseln bei Trigger) (IsDeleteFirst = True)
                TableName = "tblFFHLRTBewertungArten"
                IsStorageTable = True
                GUIDFieldName = ""
                KeyFieldName = ""
                KeyFieldDataType = Nothing

                KeyFieldNameCloud = "ID_Bewertung_Art"
                KeyFieldDataTypeCloud = Type.GetType("System.Int32")

                IsCloudDBDataTable = True

                IdentityFieldNameCloud = "ID_Bewertung_Art"
                CanEdit = True
                EditableFields = {""}
                CanCheckUnicode = True

                _PrimaryKeyDefinition = "GUID_Bewertung,ID_LRTArt"

                Caption = "FFH-Bewertungen (LRT-Artenzuordnung)"
                IsDeleteFirst = True
            Case eTables.tblFFHKBSLog 'aus Preload (nicht berücksichtigen!)
                'Tabellen in welchen die Daten an die DB exportiert werden
                'Referenzen zum Laden
                TableName = "tblFFHKBSLog"
                GUIDFieldName = ""
                KeyFieldName = "ID_KBSLog"
                KeyFieldDataType = Type.GetType("System.Int32")

                CanEdit = False
                EditableFields = {""}
                CanCheckUnicode = False
                IsReferenzDBTable = True
                IsExcludeReferenzOnSDF = True
                Caption = "FFH: Bewertungsmerkmale (Änderungsprotokoll, Arten)"
            Case eTables.tblFFHKBSLRTLog 'aus Preload (nicht berücksichtigen!)
                'Tabellen in welchen die Daten an die DB exportiert werden
                'Referenzen zum Laden
                TableName = "tblFFHKBSLRTLog"
                GUIDFieldName = ""
                KeyFieldName = "ID_KBSLRTLog"
                KeyFieldDataType = Type.GetType("System.Int32")

                CanEdit = False
                EditableFields = {""}
                CanCheckUnicode = False
                IsReferenzDBTable = True
                IsExcludeReferenzOnSDF = True
                Caption = "FFH: Bewertungsmerkmale (Änderungsprotokoll, LRT)"
            ' KeyFieldName is blank while KeyFieldDataType is Guid. PrimaryKeyDefinition therefore
            ' returns the GUID column "GUID_File", and the cloud key is "ID_File". tblFilesMapping
            ' uses the same caption text.
            Case eTables.tblFiles
                'Cloud-Datenbank-Tabellen
                'Datentabellen
                TableName = "tblFiles"
                IsStorageTable = True
                GUIDFieldName = "GUID_File"

                KeyFieldName = ""
                KeyFieldDataType = Type.GetType("System.Guid")
                KeyFieldNameCloud = "ID_File"
                KeyFieldDataTypeCloud = Type.GetType("System.Int32")

                IsCloudDBDataTable = True

                IdentityFieldNameCloud = "ID_File"
                CanEdit = False
                EditableFields = {""}
                CanCheckUnicode = True
                Caption = "Bilder & Dokumente"
            Case eTables.tblFilesMapping
                'Cloud-Datenbank-Tabellen
                'Datentabellen
                'Löschfähige Tabellen (wegen Fremdschlüsseln bei Trigger) (IsDeleteFirst = True)
                TableName = "tblFilesMapping"
                IsStorageTable = True
                GUIDFieldName = "GUID_FileMapping"

                KeyFieldName = ""
                KeyFieldDataType = Type.GetType("System.Guid")
                KeyFieldNameCloud = "ID_FileMapping"
                KeyFieldDataTypeCloud = Type.GetType("System.Int32")

                IsCloudDBDataTable = True

                IdentityFieldNameCloud = "ID_FileMapping"
                CanEdit = False
                EditableFields = {""}
                CanCheckUnicode = False
                Caption = "Bilder & Dokumente"
                IsDeleteFirst = True
            Case eTables.tblFlaechendeckung
                'Cloud-Datenbank-Tabellen
                'Standard-Referenztabellen
                TableName = "tblFlaechendeckung"
                GUIDFieldName = ""
                KeyFieldName = "ID_Flaechendeckung"
                KeyFieldDataType = Type.GetType("System.Int32")

                CanEdit = False
                EditableFields = {"Flag_Visible"}
                CanCheckUnicode = True
                IsReferenzDBTable = True
                Caption = "Flächendeckung"
                CaptionFields.Add("Flaechendeckung")
            Case eTables.tblGeographicItems
                'Cloud-Datenbank-Tabellen
                'Standardtabellen
                TableName = "tblGeographicItems"
                KeyFieldName = "ID_GeographicItem"
                KeyFieldDataType = Type.GetType("System.Int32")

                CanEdit = False
                EditableFields = {""}
                CanCheckUnicode = True
                IsReferenzDBTable = True
                IsExcludeReferenzOnSDF = True
                Caption = "Geographische Elemente"
                CaptionFields.Add("GeographicItem")
            Case eTables.tblGeometrie
                'Cloud-Datenbank-Tabellen
                'Datentabellen
                'Orte und Gebiete anzeigen (Geometrie)
                'Löschfähige Tabellen (wegen Fremdschlüsseln bei Trigger) (IsDeleteFirst = True)
                TableName = "tblGeometrie"
                IsStorageTable = True
                GUIDFieldName = "GUID_Ort"

                KeyFieldName = "GUID_Ort"
                IDFieldName = "ID_Ort"
                KeyFieldDataType = Type.GetType("System.Guid")
                KeyFieldNameCloud = "ID_Ort"
                KeyFieldDataTypeCloud = Type.GetType("System.Int32")

                IsCloudDBDataTable = True

                IdentityFieldNameCloud = "ID_Ort"
                CanEdit = False
                EditableFields = {""}
                CanCheckUnicode = True
                Caption = "Orte & Gebiete"
                CaptionFieldName = "Ortsbezeichnung"
            Case eTables.tblGeometrieDetails
                'Cloud-Datenbank-Tabellen
                'Datentabellen
                'Löschfähige Tabellen (wegen Fremdschlüsseln bei Trigger) (IsDeleteFirst = True)
                TableName = "tblGeometrieDetails"
                IsStorageTable = True
                GUIDFieldName = "GUID_Detail"

                KeyFieldName = "GUID_Detail"
                KeyFieldDataType = Type.GetType("System.Guid")
                KeyFieldNameCloud = "ID_Detail"
                KeyFieldDataTypeCloud = Type.GetType("System.Int32")

                IsCloudDBDataTable = True

                IdentityFieldNameCloud = "ID_Detail"
                CanEdit = False
                EditableFields = {""}
                CanCheckUnicode = True
                Caption = "Geometrie-Details"
                IsDeleteFirst = True
            ' This table is GUID-keyed and editable but neither a storage nor a cloud data table.
            ' Both key definitions give "GUID_Ort", the same column as tblGeometrie's local key.
            Case eTables.tblGeometrieGeometrie
                TableName = "tblGeometrieGeometrie" 'Temp-Tabelle für Geometriedaten aus xxx --> Geometrie!
                GUIDFieldName = "GUID_Ort"

                KeyFieldName = "GUID_Ort"
                KeyFieldDataType = Type.GetType("System.Guid")

                CanEdit = True
                EditableFields = {""}
                CanCheckUnicode = False
                Caption = "Geometrie-Daten für Orte & Gebiete"
                IsDeleteFirst = True
            Case eTables.tblGeometrieJournal
                'Cloud-Datenbank-Tabellen
                'Datentabellen
                'Löschfähige Tabellen (wegen Fremdschlüsseln bei Trigger) (IsDeleteFirst = True)
                TableName = "tblGeometrieJournal"
                IsStorageTable = True
                GUIDFieldName = "GUID_GeometrieJournal"

                KeyFieldName = "GUID_GeometrieJournal"
                KeyFieldDataType = Type.GetType("System.Guid")
                KeyFieldNameCloud = "ID_GeometrieJournal"
                KeyFieldDataTypeCloud = Type.GetType("System.Int32")

                IsCloudDBDataTable = True

                IdentityFieldNameCloud = "ID_GeometrieJournal"
                CanEdit = False
                EditableFields = {""}
                CanCheckUnicode = True
                Caption = "Geometrie-Journal"
                IsDeleteFirst = True
            ' The local key is the composite "GUID_Ort,ID_Ortstyp" and the cloud key is
            ' "ID_GeometrieOrtstyp". KeyFieldDataType is Nothing, while KeyFieldDataTypeCloud is
            ' Int32.
            Case eTables.tblGeometrieOrtstypen
                'Cloud-Datenbank-Tabellen
                'Datentabellen
                'Löschfähige Tabellen (wegen Fremdschlüsseln bei Trigger) (IsDeleteFirst = True)
                TableName = "tblGeometrieOrtstypen"
                IsStorageTable = True
                GUIDFieldName = ""
                KeyFieldName = ""
                KeyFieldDataType = Nothing

                KeyFieldNameCloud = "ID_GeometrieOrtstyp"
                KeyFieldDataTypeCloud = Type.GetType("System.Int32")

                IsCloudDBDataTable = True

                IdentityFieldNameCloud = "ID_GeometrieOrtstyp"
                CanEdit = False
                EditableFields = {""}
                CanCheckUnicode = True

                _PrimaryKeyDefinition = "GUID_Ort,ID_Ortstyp"

                Caption = "Ortstypen-Mapping"
                IsDeleteFirst = True
            Case eTables.tblGeometrieReferenzen
                'Standard-Referenztabellen
                'Tabellen in welchen die Daten an die DB exportiert werden
                'Referenzen zum Laden
                TableName = "tblGeometrieReferenzen"
                GUIDFieldName = ""
                KeyFieldName = "ID_Referenz" 'mit Bestand
                KeyFieldDataType = Type.GetType("System.Int32")

                CanEdit = False
                EditableFields = {""}
                CanCheckUnicode = True
                IsReferenzDBTable = True
                ' This True is replaced after the Select by the result of
                ' Fields.Contains("Flag_Visible"), so the final value depends only on the loaded
                ' field list. The same applies to the assignments in tblUserFields and
                ' tblUserRefList.
                HasFlagVisible = True
                Caption = "Geometrie-Referenzen"
                CaptionFields.Add("Referenz")
                CaptionFields.Add("Wert")
            Case eTables.tblGeometrieRegionMapping
                'Cloud-Datenbank-Tabellen
                'Datentabellen
                'Löschfähige Tabellen (wegen Fremdschlüsseln bei Trigger) (IsDeleteFirst = True)
                TableName = "tblGeometrieRegionMapping"
                IsStorageTable = True
                GUIDFieldName = "GUID_GeometrieRegionMapping"

                KeyFieldName = "GUID_GeometrieRegionMapping"
                KeyFieldDataType = Type.GetType("System.Guid")
                KeyFieldNameCloud = "ID_GeometrieRegionMapping"
                KeyFieldDataTypeCloud = Type.GetType("System.Int32")

                IsCloudDBDataTable = True

                IdentityFieldNameCloud = "ID_GeometrieRegionMapping"
                CanEdit = True
                EditableFields = {""}
                CanCheckUnicode = False
                Caption = "Mapping für Orte & Gebiete und Regionen"
                IsDeleteFirst = True
            Case eTables.tblGeometrieShapeData
                'Cloud-Datenbank-Tabellen
                'Datentabellen
                'Löschfähige Tabellen (wegen Fremdschlüsseln bei Trigger) (IsDeleteFirst = True)
                TableName = "tblGeometrieShapeData"
                IsStorageTable = True
                GUIDFieldName = "GUID_GeometrieShapeData"

                KeyFieldName = "GUID_GeometrieShapeData"
                KeyFieldDataType = Type.GetType("System.Guid")
                KeyFieldNameCloud = "ID_GeometrieShapeData"
                KeyFieldDataTypeCloud = Type.GetType("System.Int32")

                IsCloudDBDataTable = True

                IdentityFieldNameCloud = "ID_GeometrieShapeData"
                CanEdit = False
                EditableFields = {""}
                CanCheckUnicode = True
                Caption = "Geometrie-Shape-Daten"
                IsDeleteFirst = True
            Case eTables.tblGeometrieTimeLine
                'Cloud-Datenbank-Tabellen
                'Datentabellen
                'Löschfähige Tabellen (wegen Fremdschlüsseln bei Trigger) (IsDeleteFirst = True)
                TableName = "tblGeometrieTimeLine"
                IsStorageTable = True
                GUIDFieldName = "GUID_GeometrieTimeLine"

                KeyFieldName = "GUID_GeometrieTimeLine"
                KeyFieldDataType = Type.GetType("System.Guid")
                KeyFieldNameCloud = "ID_GeometrieTimeLine"
                KeyFieldDataTypeCloud = Type.GetType("System.Int32")

                IsCloudDBDataTable = True

                IdentityFieldNameCloud = "ID_GeometrieTimeLine"
                CanEdit = False
                EditableFields = {""}
                CanCheckUnicode = True
                Caption = "Geometrie-Timeline"
                IsDeleteFirst = True
            Case eTables.tblGeometrieZusatzinfo
                'Cloud-Datenbank-Tabellen
                'Standard-Referenztabellen
                TableName = "tblGeometrieZusatzinfo"
                GUIDFieldName = ""
                KeyFieldName = "ID_Zusatzinfo"
                KeyFieldDataType = Type.GetType("System.Int32")

                CanEdit = False
                EditableFields = {""}
                CanCheckUnicode = True
                IsReferenzDBTable = True
                Caption = "Geometrie-Zusatzinfo"
                CaptionFields.Add("Kategorie")
                CaptionFields.Add("Kriterium")
            Case eTables.tblGewaessertyp
                'Cloud-Datenbank-Tabellen
                'Standard-Referenztabellen
                TableName = "tblGewaessertyp"
                GUIDFieldName = ""
                KeyFieldName = "ID_Gewaessertyp"
                KeyFieldDataType = Type.GetType("System.Int32")

                CanEdit = False
                EditableFields = {"Flag_Visible"}
                CanCheckUnicode = True
                IsReferenzDBTable = True
                Caption = "Gewässertypen"
                CaptionFields.Add("Gewaessertyp")
            Case eTables.tblHabitat
                TableName = "tblHabitat"
                GUIDFieldName = ""
                KeyFieldName = "ID_Habitat"
                KeyFieldDataType = Type.GetType("System.Int32")

                CanEdit = False
                EditableFields = {"Flag_Visible"}
                CanCheckUnicode = True
                IsReferenzDBTable = True
                Caption = "Habitate"
                CaptionFields.Add("Habitat")
            Case eTables.tblHangplatz
                'Cloud-Datenbank-Tabellen
                'Standard-Referenztabellen
                TableName = "tblHangplatz"
                GUIDFieldName = ""
                KeyFieldName = "ID_Hangplatz"
                KeyFieldDataType = Type.GetType("System.Int32")

                CanEdit = False
                EditableFields = {"Flag_Visible"}
                CanCheckUnicode = True
                IsReferenzDBTable = True
                Caption = "Hangplätze"
                CaptionFields.Add("Hangplatz")
            Case eTables.tblHerausgabegenauigkeit
                'Cloud-Datenbank-Tabellen
                'Standard-Referenztabellen
                TableName = "tblHerausgabegenauigkeit"
                GUIDFieldName = ""
                KeyFieldName = "ID_Herausgabegenauigkeit"
                KeyFieldDataType = Type.GetType("System.Int32")

                CanEdit = False
                EditableFields = {"Flag_Visible"}
                CanCheckUnicode = True
                IsReferenzDBTable = True
                Caption = "Herausgabegenauigkeit"
                CaptionFields.Add("Herausgabegenauigkeit")
            Case eTables.tblHerkunft
                'Cloud-Datenbank-Tabellen
                'Datentabellen
                'Herkunft anzeigen (Herkunft)
                'Löschfähige Tabellen (wegen Fremdschlüsseln bei Trigger) (IsDeleteFirst = True)
                TableName = "tblHerkunft"
                IsStorageTable = True
                GUIDFieldName = "GUID_Herkunft"

                KeyFieldName = "GUID_Herkunft"
                IDFieldName = "ID_Herkunft"
                KeyFieldDataType = Type.GetType("System.Guid")
                KeyFieldNameCloud = "ID_Herkunft"
                KeyFieldDataTypeCloud = Type.GetType("System.Int32")

                IsCloudDBDataTable = True

                IdentityFieldNameCloud = "ID_Herkunft"
                CanEdit = True
                EditableFields = {"Flag_Visible,Flag_Deleted"}
                CanCheckUnicode = True
                Caption = "Herkunft / Projekt / Kartierprogramm"
                CaptionFieldName = "Herkunft"
            ' IsCloudDBDataTable is set without IsStorageTable; the two flags are assigned
            ' independently. Going the other way, tblKorrekturInformationen, tblTrash and
            ' tblDeletedRecords are storage tables without the cloud flag.
            Case eTables.tblImporte
                'Cloud-Datenbank-Tabellen
                'Datentabellen
                'Löschfähige Tabellen (wegen Fremdschlüsseln bei Trigger) (IsDeleteFirst = True)
                TableName = "tblImporte"
                GUIDFieldName = "GUID_Import"

                KeyFieldName = "GUID_Import"
                KeyFieldDataType = Type.GetType("System.Guid")
                KeyFieldNameCloud = "ID_Import"
                KeyFieldDataTypeCloud = Type.GetType("System.Int32")

                IsCloudDBDataTable = True

                IdentityFieldNameCloud = "ID_Import"
                CanEdit = False
                EditableFields = {""}
                CanCheckUnicode = True
                Caption = "Importe"
            Case eTables.tblInterfaceMapping
                'Cloud-Datenbank-Tabellen
                'Standardtabellen
                TableName = "tblInterfaceMapping"
                KeyFieldName = "ID_Mapping"
                KeyFieldDataType = Type.GetType("System.Int32")

                CanEdit = False
                EditableFields = {""}
                CanCheckUnicode = True
                IsReferenzDBTable = True
                IsExcludeReferenzOnSDF = True
                Caption = "Schnittstellen-Mapping"
            Case eTables.tblInvalidRefListItems 'aus Preload (nicht berücksichtigen!)
                'Cloud-Datenbank-Tabellen
                'Standardtabellen
                TableName = "tblInvalidRefListItems"
                KeyFieldName = "ID_InvalidRefListItem"
                KeyFieldDataType = Type.GetType("System.Int32")

                CanEdit = False
                EditableFields = {""}
                CanCheckUnicode = True
                IsReferenzDBTable = True
                Caption = "Ungültige Referenzlisteneinträge"
            Case eTables.tblKastentyp ' (Fledermaus!)
                'Cloud-Datenbank-Tabellen
                'Standard-Referenztabellen
                TableName = "tblKastentyp"
                GUIDFieldName = ""
                KeyFieldName = "ID_Kastentyp"
                KeyFieldDataType = Type.GetType("System.Int32")

                CanEdit = False
                EditableFields = {"Flag_Visible"}
                CanCheckUnicode = True
                IsReferenzDBTable = True
                Caption = "Fledermauskastentypen"
                CaptionFields.Add("Kastentyp")
            Case eTables.tblKategorie
                TableName = "tblKategorie"
                GUIDFieldName = ""
                KeyFieldName = "ID_Kategorie"
                KeyFieldDataType = Type.GetType("System.Int32")

                CanEdit = False
                EditableFields = {""}
                CanCheckUnicode = False
                IsReferenzDBTable = True
                Caption = "Artenkategorien"
                CaptionFields.Add("Kategorie")
            ' IsDeleteFirst is not assigned here and stays False, although the category note
            ' mentions it. Only the Cases that assign the flag get True.
            Case eTables.tblKorrekturElemente
                'Cloud-Datenbank-Tabellen
                'Datentabellen
                'Löschfähige Tabellen (wegen Fremdschlüsseln bei Trigger) (IsDeleteFirst = True)
                TableName = "tblKorrekturElemente"
                IsStorageTable = True
                GUIDFieldName = "GUID_KorrekturElement"

                KeyFieldName = "GUID_KorrekturElement"
                KeyFieldDataType = Type.GetType("System.Guid")
                KeyFieldNameCloud = "ID_KorrekturElement"
                KeyFieldDataTypeCloud = Type.GetType("System.Int32")

                IsCloudDBDataTable = True

                IdentityFieldNameCloud = "ID_KorrekturElement"
                CanEdit = True
                EditableFields = {""}
                CanCheckUnicode = True
                Caption = "Korrekturliste"
            ' This is a storage table without cloud names. PrimaryKeyDefinitionCloud therefore
            ' falls back to KeyFieldName and gives "GUID_KorrekturInformationen", the same as the
            ' local key.
            Case eTables.tblKorrekturInformationen
                'Cloud-Datenbank-Tabellen
                'Datentabellen
                'Löschfähige Tabellen (wegen Fremdschlüsseln bei Trigger) (IsDeleteFirst = True)
                TableName = "tblKorrekturInformationen"
                IsStorageTable = True
                GUIDFieldName = "GUID_KorrekturInformationen"

                KeyFieldName = "GUID_KorrekturInformationen"
                KeyFieldDataType = Type.GetType("System.Guid")

                CanEdit = True
                EditableFields = {""}
                CanCheckUnicode = True
                Caption = "Korrektur-Informationen"
            Case eTables.tblLage
                'Cloud-Datenbank-Tabellen
                'Standard-Referenztabellen
                TableName = "tblLage"
                GUIDFieldName = ""
                KeyFieldName = "ID_Lage"
                KeyFieldDataType = Type.GetType("System.Int32")

                CanEdit = False
                EditableFields = {"Flag_Visible"}
                CanCheckUnicode = True
                IsReferenzDBTable = True
                Caption = "Lage"
                CaptionFields.Add("Lage")
            Case eTables.tblLandschaftstyp
                'Cloud-Datenbank-Tabellen
                'Standard-Referenztabellen
                TableName = "tblLandschaftstyp"
                GUIDFieldName = ""
                KeyFieldName = "ID_Landschaftstyp"
                KeyFieldDataType = Type.GetType("System.Int32")

                CanEdit = True
                EditableFields = {"Flag_Visible"}
                CanCheckUnicode = True
                IsReferenzDBTable = True
                Caption = "Landschaftstypen"
                CaptionFields.Add("Landschaftstyp")
            Case eTables.tblLiteratur
                'Cloud-Datenbank-Tabellen
                'Datentabellen
                'Löschfähige Tabellen (wegen Fremdschlüsseln bei Trigger) (IsDeleteFirst = True)
                'Literaturzitat anzeigen (Literatur)
                TableName = "tblLiteratur"
                IsStorageTable = True
                GUIDFieldName = "GUID_Literatur"

                KeyFieldName = "GUID_Literatur"
                IDFieldName = "ID_Literatur"
                KeyFieldDataType = Type.GetType("System.Guid")
                KeyFieldNameCloud = "ID_Literatur"
                KeyFieldDataTypeCloud = Type.GetType("System.Int32")

                IsCloudDBDataTable = True

                IdentityFieldNameCloud = "ID_Literatur"
                CanEdit = True
                EditableFields = {"Flag_Visible,Flag_Deleted"}
                CanCheckUnicode = True
                Caption = "Literaturzitate"
            ' The integer column ID_Mapping serves as KeyFieldName, IDFieldName, KeyFieldNameCloud
            ' and IdentityFieldNameCloud at once. ID_Mapping is also the key name of
            ' tblArtenRegionMapping and tblInterfaceMapping.
            Case eTables.tblLiteraturMapping
                'Cloud-Datenbank-Tabellen
                'Datentabellen
                'Löschfähige Tabellen (wegen Fremdschlüsseln bei Trigger) (IsDeleteFirst = True)
                TableName = "tblLiteraturMapping"
                IsStorageTable = True
                GUIDFieldName = ""
                KeyFieldName = "ID_Mapping"
                IDFieldName = "ID_Mapping"

                KeyFieldDataType = Type.GetType("System.Int32")
                KeyFieldNameCloud = "ID_Mapping"
                KeyFieldDataTypeCloud = Type.GetType("System.Int32")

                IsCloudDBDataTable = True

                IdentityFieldNameCloud = "ID_Mapping"
                CanEdit = False
                EditableFields = {""}
                CanCheckUnicode = True
                Caption = "Literatur-Mapping"
                IsDeleteFirst = True
            ' KeyFieldName is blank, so PrimaryKeyDefinition falls to "GUID_Item", while the cloud
            ' key is "ID_Item".
            Case eTables.tblLockStatus
                'Cloud-Datenbank-Tabellen
                'Datentabellen
                'Löschfähige Tabellen (wegen Fremdschlüsseln bei Trigger) (IsDeleteFirst = True)
                TableName = "tblLockStatus"
                IsStorageTable = True
                GUIDFieldName = "GUID_Item"
                KeyFieldName = ""
                KeyFieldDataType = Type.GetType("System.Guid")

                KeyFieldNameCloud = "ID_Item"
                KeyFieldDataTypeCloud = Type.GetType("System.Int32")

                IsCloudDBDataTable = True

                IdentityFieldNameCloud = "ID_Item"
                CanEdit = False
                EditableFields = {""}
                CanCheckUnicode = False
                Caption = "Änderungsschutz"
                IsDeleteFirst = True
            Case eTables.tblLog
                'Standardtabellen
                TableName = "tblLog"
                GUIDFieldName = ""
                KeyFieldName = "ID_Log"
                KeyFieldDataType = Type.GetType("System.Int32")

                CanEdit = False
                EditableFields = {""}
                CanCheckUnicode = True
                Caption = "Aktivitätsprotokoll"
            Case eTables.tblMaterial
                'Cloud-Datenbank-Tabellen
                'Standard-Referenztabellen
                TableName = "tblMaterial"
                GUIDFieldName = ""
                KeyFieldName = "ID_Material"
                KeyFieldDataType = Type.GetType("System.Int32")

                CanEdit = True
                EditableFields = {"Flag_Visible"}
                CanCheckUnicode = True
                IsReferenzDBTable = True
                Caption = "Material"
                CaptionFields.Add("Material")
            ' This is the only Case with a String key type, and the key column is named Merkmal.
            ' The table is not a reference table, so BulkRemoveDoubleQuotes returns True. No
            ' caption columns are added.
            Case eTables.tblMerkmal
                TableName = "tblMerkmal"
                GUIDFieldName = ""
                KeyFieldName = "Merkmal"
                KeyFieldDataType = Type.GetType("System.String")

                CanEdit = False
                EditableFields = {""}
                CanCheckUnicode = False
                Caption = "Merkmale"
            ' No Caption is assigned, so Caption returns "tblMonitoringDaten". The keys follow the
            ' cloud storage pattern: "GUID_MonitoringDaten" locally and "ID_MonitoringDaten" in
            ' the cloud.
            Case eTables.tblMonitoringDaten
                'Cloud-Datenbank-Tabellen
                'Standardtabellen
                TableName = "tblMonitoringDaten"
                IsStorageTable = True
                GUIDFieldName = "GUID_MonitoringDaten"

                KeyFieldName = "GUID_MonitoringDaten"
                IDFieldName = "ID_MonitoringDaten"
                KeyFieldDataType = Type.GetType("System.Guid")
                KeyFieldNameCloud = "ID_MonitoringDaten"
                KeyFieldDataTypeCloud = Type.GetType("System.Int32")
                IsCloudDBDataTable = True
                IdentityFieldNameCloud = "ID_MonitoringDaten"

                CanEdit = True
                EditableFields = {""}
                CanCheckUnicode = True
            Case eTables.tblMonitoringParameter
                'Cloud-Datenbank-Tabellen
                'Standard-Referenztabellen
                TableName = "tblMonitoringParameter"
                GUIDFieldName = ""
                KeyFieldName = "ID_Parameter"
                KeyFieldDataType = Type.GetType("System.Int32")

                CanEdit = False
                EditableFields = {""}
                CanCheckUnicode = True
                IsReferenzDBTable = True
                IsExcludeReferenzOnSDF = True
                Caption = "Monitoring-Parameter"
                CaptionFields.Add("Parameter")
            Case eTables.tblMonitoringReferenz
                'Cloud-Datenbank-Tabellen
                'Standard-Referenztabellen
                TableName = "tblMonitoringReferenz"
                GUIDFieldName = ""
                KeyFieldName = "ID_Referenz" 'mit Bestand (ID_Parameter>0)!
                KeyFieldDataType = Type.GetType("System.Int32")

                CanEdit = False
                EditableFields = {""}
                CanCheckUnicode = True
                IsReferenzDBTable = True
                IsExcludeReferenzOnSDF = True
                Caption = "Monitoring-Referenz"
                CaptionFields.Add("Parameter")
                CaptionFields.Add("Referenz")
            Case eTables.tblMonitoringTyp
                'Cloud-Datenbank-Tabellen
                'Standard-Referenztabellen
                TableName = "tblMonitoringTyp"
                GUIDFieldName = ""
                KeyFieldName = "ID_MonitoringTyp"
                KeyFieldDataType = Type.GetType("System.Int32")

                CanEdit = False
                EditableFields = {""}
                CanCheckUnicode = True
                IsReferenzDBTable = True
                IsExcludeReferenzOnSDF = True
                Caption = "Monitoring-Typen"
                CaptionFields.Add("MonitoringTyp")
            Case eTables.tblNachweistyp
                'Cloud-Datenbank-Tabellen
                'Standard-Referenztabellen
                TableName = "tblNachweistyp"
                GUIDFieldName = "GUID_Nachweistyp"
                KeyFieldName = "ID_Nachweistyp"
                KeyFieldDataType = Type.GetType("System.Int32")

                CanEdit = False
                EditableFields = {"Flag_Visible"}
                CanCheckUnicode = True
                IsReferenzDBTable = True
                Caption = "Nachweistypen"
                CaptionFields.Add("Nachweistyp")

            Case eTables.tblNestVerweise
                'Cloud-Datenbank-Tabellen
                'Datentabellen
                TableName = "tblNestVerweise"
                IsStorageTable = True
                GUIDFieldName = "GUID_Verweis"

                KeyFieldName = "GUID_Verweis"
                KeyFieldDataType = Type.GetType("System.Guid")
                KeyFieldNameCloud = "ID_Verweis"
                KeyFieldDataTypeCloud = Type.GetType("System.Int32")

                IsCloudDBDataTable = True

                IdentityFieldNameCloud = "ID_Verweis"
                CanEdit = True
                EditableFields = {""}
                CanCheckUnicode = True
                Caption = "Verweise"
            Case eTables.tblOrtssuche
                'Cloud-Datenbank-Tabellen
                'Standard-Referenztabellen
                TableName = "tblOrtssuche"
                KeyFieldName = "ID_Ortssuche"
                KeyFieldDataType = Type.GetType("System.Int32")

                CanEdit = False
                EditableFields = {""}
                CanCheckUnicode = True
                IsReferenzDBTable = True
                IsExcludeReferenzOnSDF = True
                Caption = "Ortssuche"
                CaptionFields.Add("Province")
                CaptionFields.Add("Name")
            Case eTables.tblOrtstyp
                'Cloud-Datenbank-Tabellen
                'Standard-Referenztabellen
                TableName = "tblOrtstyp"
                GUIDFieldName = ""
                KeyFieldName = "ID_Ortstyp"
                KeyFieldDataType = Type.GetType("System.Int32")

                CanEdit = False
                EditableFields = {"Flag_Visible"}
                CanCheckUnicode = True
                IsReferenzDBTable = True
                Caption = "Ortstypen"
                CaptionFields.Add("Ortstyp")
            ' EscapeDeleteData is True only for tblParameter, tblUser, tblUserLog, tblUserLogin,
            ' tblUserQuerys, tblUserMaps, tblUserSettings, tblUserSQL and tblVersion. Every other
            ' Case leaves it False.
            Case eTables.tblParameter
                'Standardtabellen
                TableName = "tblParameter"
                GUIDFieldName = ""
                KeyFieldName = "ID_Parameter"
                KeyFieldDataType = Type.GetType("System.Int32")


                CanEdit = False
                EditableFields = {""}
                CanCheckUnicode = True
                Caption = "System-Parameter"
                EscapeDeleteData = True
            ' The caption text "Datenbankbenutzer" is also used for tblUser, so only TableName
            ' tells the two apart.
            Case eTables.tblProtokoll
                TableName = "tblProtokoll"
                GUIDFieldName = ""
                KeyFieldName = "ID_Protokoll"
                KeyFieldDataType = Type.GetType("System.Int32")

                CanEdit = False
                EditableFields = {""}
                CanCheckUnicode = True
                Caption = "Datenbankbenutzer"
            Case eTables.tblQualitaet
                'Cloud-Datenbank-Tabellen
                'Standard-Referenztabellen
                TableName = "tblQualitaet"
                GUIDFieldName = ""
                KeyFieldName = "ID_Qualitaet"
                KeyFieldDataType = Type.GetType("System.Int32")

                CanEdit = False
                EditableFields = {"Flag_Visible"}
                CanCheckUnicode = True
                IsReferenzDBTable = True
                Caption = "Qualität"
                CaptionFields.Add("Qualitaet")
            Case eTables.tblQuartiertyp
                'Cloud-Datenbank-Tabellen
                'Standard-Referenztabellen
                TableName = "tblQuartiertyp"
                GUIDFieldName = ""
                KeyFieldName = "ID_Quartiertyp"
                KeyFieldDataType = Type.GetType("System.Int32")

                CanEdit = False
                EditableFields = {"Flag_Visible"}
                CanCheckUnicode = True
                IsReferenzDBTable = True
                Caption = "Quartiertypen"
                CaptionFields.Add("Quartiertyp")
            Case eTables.tblRegionen
                'Cloud-Datenbank-Tabellen
                'Datentabellen
                'Löschfähige Tabellen (wegen Fremdschlüsseln bei Trigger) (IsDeleteFirst = True)
                TableName = "tblRegionen"
                IsStorageTable = True
                GUIDFieldName = "GUID_Region"

                KeyFieldName = "GUID_Region"
                IDFieldName = "ID_Region"
                KeyFieldDataType = Type.GetType("System.Guid")
                KeyFieldNameCloud = "ID_Region"
                KeyFieldDataTypeCloud = Type.GetType("System.Int32")

                IsCloudDBDataTable = True

                IdentityFieldNameCloud = "ID_Region"
                CanEdit = False
                EditableFields = {""}
                CanCheckUnicode = False
                Caption = "Regionen"
            ' The key column Chr_Old has type Int32. As a reference table it gives False from
            ' BulkRemoveDoubleQuotes.
            Case eTables.tblReplaceChar
                'Cloud-Datenbank-Tabellen
                'Standard-Referenztabellen
                TableName = "tblReplaceChar"
                GUIDFieldName = ""
                KeyFieldName = "Chr_Old"
                KeyFieldDataType = Type.GetType("System.Int32")

                CanEdit = False
                EditableFields = {""}
                CanCheckUnicode = False
                IsReferenzDBTable = True
                Caption = "Zeichenersetzung"
            Case eTables.tblReproduktion
                'Cloud-Datenbank-Tabellen
                'Standard-Referenztabellen
                TableName = "tblReproduktion"
                GUIDFieldName = "GUID_Reproduktion"
                KeyFieldName = "ID_Reproduktion"
                KeyFieldDataType = Type.GetType("System.Int32")

                CanEdit = False
                EditableFields = {"Flag_Visible"}
                CanCheckUnicode = True
                IsReferenzDBTable = True
                Caption = "Reproduktion"
                CaptionFields.Add("Reproduktion")
            Case eTables.tblRevierstatus
                'Cloud-Datenbank-Tabellen
                'Standard-Referenztabellen
                TableName = "tblRevierstatus"
                GUIDFieldName = ""
                KeyFieldName = "ID_Revierstatus"
                KeyFieldDataType = Type.GetType("System.Int32")

                CanEdit = False
                EditableFields = {"Flag_Visible"}
                CanCheckUnicode = True
                IsReferenzDBTable = True
                Caption = "Revierstatus"
                CaptionFields.Add("Revierstatus")
            Case eTables.tblRingausgabe
                'Cloud-Datenbank-Tabellen
                'Datentabellen
                'Löschfähige Tabellen (wegen Fremdschlüsseln bei Trigger) (IsDeleteFirst = True)
                TableName = "tblRingausgabe"
                IsStorageTable = True
                GUIDFieldName = "GUID_Ausgabe"

                KeyFieldName = "GUID_Ausgabe"
                KeyFieldDataType = Type.GetType("System.Guid")
                KeyFieldNameCloud = "ID_Ausgabe"
                KeyFieldDataTypeCloud = Type.GetType("System.Int32")

                IsCloudDBDataTable = True

                IdentityFieldNameCloud = "ID_Ausgabe"
                CanEdit = False
                EditableFields = {""}
                CanCheckUnicode = False
                Caption = "Ringausgabe"
            Case eTables.tblRingnummerAlias
                'Cloud-Datenbank-Tabellen
                'Datentabellen
                'Löschfähige Tabellen (wegen Fremdschlüsseln bei Trigger) (IsDeleteFirst = True)
                TableName = "tblRingnummerAlias"
                IsStorageTable = True
                GUIDFieldName = "GUID_RingnummerAlias"

                KeyFieldName = "GUID_RingnummerAlias"
                KeyFieldDataType = Type.GetType("System.Guid")
                KeyFieldNameCloud = "ID_RingnummerAlias"
                KeyFieldDataTypeCloud = Type.GetType("System.Int32")

                IsCloudDBDataTable = True

                IdentityFieldNameCloud = "ID_RingnummerAlias"
                CanEdit = False
                EditableFields = {""}
                CanCheckUnicode = False
                Caption = "Ringnummer-Alias"
            ' This Case and the two that follow assign no Caption and no IsDeleteFirst. Caption
            ' therefore returns the table name, for example "tblRinge", and IsDeleteFirst stays
            ' False.
            Case eTables.tblRingnummerHistory
                'Cloud-Datenbank-Tabellen
                'Datentabellen
                'Löschfähige Tabellen (wegen Fremdschlüsseln bei Trigger) (IsDeleteFirst = True
                TableName = "tblRingnummerHistory"
                IsStorageTable = True
                GUIDFieldName = "GUID_RingHistory"

                KeyFieldName = "GUID_RingHistory"
                KeyFieldDataType = Type.GetType("System.Guid")
                KeyFieldNameCloud = "ID_RingHistory"
                KeyFieldDataTypeCloud = Type.GetType("System.Int32")

                IsCloudDBDataTable = True

                IdentityFieldNameCloud = "ID_RingHistory"
                CanEdit = False
                EditableFields = {""}
                CanCheckUnicode = False
            Case eTables.tblRinge
                'Cloud-Datenbank-Tabellen
                'Datentabellen
                'Löschfähige Tabellen (wegen Fremdschlüsseln bei Trigger) (IsDeleteFirst = True
                TableName = "tblRinge"
                IsStorageTable = True
                GUIDFieldName = "GUID_Ring"

                KeyFieldName = "GUID_Ring"
                KeyFieldDataType = Type.GetType("System.Guid")
                KeyFieldNameCloud = "ID_Ring"
                KeyFieldDataTypeCloud = Type.GetType("System.Int32")

                IsCloudDBDataTable = True

                IdentityFieldNameCloud = "ID_Ring"
                CanEdit = True
                EditableFields = {""}
                CanCheckUnicode = False
            Case eTables.tblRingserien
                'Cloud-Datenbank-Tabellen
                'Datentabellen
                'Löschfähige Tabellen (wegen Fremdschlüsseln bei Trigger) (IsDeleteFirst = True)
                TableName = "tblRingserien"
                IsStorageTable = True
                GUIDFieldName = "GUID_Ringserie"

                KeyFieldName = "GUID_Ringserie"
                KeyFieldDataType = Type.GetType("System.Guid")
                KeyFieldNameCloud = "ID_Ringserie"
                KeyFieldDataTypeCloud = Type.GetType("System.Int32")

                IsCloudDBDataTable = True

                IdentityFieldNameCloud = "ID_Ringserie"
                CanEdit = True
                EditableFields = {""}
                CanCheckUnicode = False
            Case eTables.tblSammlung
                'Cloud-Datenbank-Tabellen
                'Datentabellen
                'Sammlung anzeigen (Sammlung)
                'Löschfähige Tabellen (wegen Fremdschlüsseln bei Trigger) (IsDeleteFirst = True)
                TableName = "tblSammlung"
                IsStorageTable = True
                GUIDFieldName = "GUID_Sammlung"

                KeyFieldName = "GUID_Sammlung"
                IDFieldName = "ID_Sammlung"
                KeyFieldDataType = Type.GetType("System.Guid")
                KeyFieldNameCloud = "ID_Sammlung"
                KeyFieldDataTypeCloud = Type.GetType("System.Int32")

                IsCloudDBDataTable = True

                IdentityFieldNameCloud = "ID_Sammlung"
                CanEdit = True
                EditableFields = {"Flag_Visible,Flag_Deleted"}
                CanCheckUnicode = True
                Caption = "Sammlungen"
                'CaptionFieldName definieren
                CaptionFieldName = "Sammlung"
            Case eTables.tblSchichten
                'Cloud-Datenbank-Tabellen
                'Standard-Referenztabellen
                TableName = "tblSchichten"
                GUIDFieldName = ""
                KeyFieldName = "ID_Schicht"
                KeyFieldDataType = Type.GetType("System.Int32")

                CanEdit = False
                EditableFields = {"Flag_Visible"}
                CanCheckUnicode = True
                IsReferenzDBTable = True
                Caption = "Schichten"
                CaptionFields.Add("Schicht")
            Case eTables.tblSpezielleArtengruppen
                'Cloud-Datenbank-Tabellen
                'Standardtabellen
                TableName = "tblSpezielleArtengruppen"
                GUIDFieldName = ""
                KeyFieldName = "ID_SpezielleGruppe"
                KeyFieldDataType = Type.GetType("System.Int32")

                CanEdit = True
                EditableFields = {"Flag_Visible"}
                CanCheckUnicode = True
                Caption = "Spezielle Artengruppen"
            Case eTables.tblSprache
                'Cloud-Datenbank-Tabellen
                'Standard-Referenztabellen
                TableName = "tblSprache"
                GUIDFieldName = ""
                KeyFieldName = "ID_Sprache"
                KeyFieldDataType = Type.GetType("System.Int32")

                CanEdit = False
                EditableFields = {""}
                CanCheckUnicode = True
                IsReferenzDBTable = True
                Caption = "Sprachen"
                CaptionFields.Add("Sprache")
            ' tblSQL is a reference table, so BulkRemoveDoubleQuotes is False through the first
            ' test. tblUserSQL reaches the same result through its own Case.
            Case eTables.tblSQL
                'Cloud-Datenbank-Tabellen
                'Standardtabellen
                TableName = "tblSQL"
                GUIDFieldName = ""
                KeyFieldName = "ID_SQL"
                KeyFieldDataType = Type.GetType("System.Int32")

                CanEdit = False
                EditableFields = {""}
                CanCheckUnicode = False
                IsReferenzDBTable = True
                Caption = "SQL-Statements"
            Case eTables.tblStadium
                'Cloud-Datenbank-Tabellen
                'Standard-Referenztabellen
                TableName = "tblStadium"
                GUIDFieldName = ""
                KeyFieldName = "ID_Stadium"
                KeyFieldDataType = Type.GetType("System.Int32")

                CanEdit = False
                EditableFields = {"Flag_Visible"}
                CanCheckUnicode = True
                IsReferenzDBTable = True
                Caption = "Stadium"
                CaptionFields.Add("Stadium")
            Case eTables.tblSubstrat
                'Cloud-Datenbank-Tabellen
                'Standard-Referenztabellen
                TableName = "tblSubstrat"
                GUIDFieldName = ""
                KeyFieldName = "ID_Substrat"
                KeyFieldDataType = Type.GetType("System.Int32")

                CanEdit = False
                EditableFields = {"Flag_Visible"}
                CanCheckUnicode = True
                IsReferenzDBTable = True
                Caption = "Substrat"
                CaptionFields.Add("Substrat")
            Case eTables.tblSubstratzustand
                'Cloud-Datenbank-Tabellen
                'Standard-Referenztabellen
                TableName = "tblSubstratzustand"
                GUIDFieldName = ""
                KeyFieldName = "ID_Substratzustand"
                KeyFieldDataType = Type.GetType("System.Int32")

                CanEdit = False
                EditableFields = {"Flag_Visible"}
                CanCheckUnicode = True
                IsReferenzDBTable = True
                Caption = "Substratzustand"
                CaptionFields.Add("Substratzustand")
            Case eTables.tblTextbausteine
                'Standardtabellen
                'Textbausteine editieren (Textbausteine)
                TableName = "tblTextbausteine"
                GUIDFieldName = "GUID_Textbaustein"

                KeyFieldName = ""
                KeyFieldDataType = Type.GetType("System.Guid")

                CanEdit = True
                CanCheckUnicode = True
                Caption = "Textbausteine"
            Case eTables.tblToleranz
                'Cloud-Datenbank-Tabellen
                'Standard-Referenztabellen
                TableName = "tblToleranz"
                GUIDFieldName = ""
                KeyFieldName = "ID_Toleranz"
                KeyFieldDataType = Type.GetType("System.Int32")

                CanEdit = False
                EditableFields = {"Flag_Visible"}
                CanCheckUnicode = True
                IsReferenzDBTable = True
                Caption = "Toleranzen"
                CaptionFields.Add("Toleranz")
            ' The integer key ID_Daten comes before the GUID name in the lookup, so both key
            ' definitions give "ID_Daten". No cloud names are set.
            Case eTables.tblTrash
                'Cloud-Datenbank-Tabellen
                'Datentabellen
                'Papierkorb
                TableName = "tblTrash"
                IsStorageTable = True
                GUIDFieldName = "GUID_Daten"

                KeyFieldName = "ID_Daten"
                IDFieldName = "ID_Daten"
                KeyFieldDataType = Type.GetType("System.Int32")

                CanEdit = True
                EditableFields = {""}
                CanCheckUnicode = True
                Caption = "Papierkorb"
            Case eTables.tblUser
                'Cloud-Datenbank-Tabellen
                'Datentabellen
                'Benutzerverwaltung
                'Löschfähige Tabellen (wegen Fremdschlüsseln bei Trigger) (IsDeleteFirst = True)
                TableName = "tblUser"
                GUIDFieldName = "GUID_User"

                KeyFieldName = "GUID_User"
                KeyFieldDataType = Type.GetType("System.Guid")
                KeyFieldNameCloud = "ID_User"
                KeyFieldDataTypeCloud = Type.GetType("System.Int32")

                IsCloudDBDataTable = True

                IdentityFieldNameCloud = "ID_User"
                CanEdit = True
                ' This is one element with a trailing comma. Splitting it on commas gives six
                ' parts: UserName, Login, Abteilung, eMail, Telefon and an empty string.
                EditableFields = {"UserName,Login,Abteilung,eMail,Telefon,"}
                CanCheckUnicode = True
                Caption = "Datenbankbenutzer"
                EscapeDeleteData = True
            Case eTables.tblUserFields
                'Cloud-Datenbank-Tabellen
                'Datentabellen
                TableName = "tblUserFields"
                GUIDFieldName = ""
                KeyFieldName = "ID_UF"
                KeyFieldDataType = Type.GetType("System.Int32")

                CanEdit = False
                EditableFields = {""}
                CanCheckUnicode = True
                IsReferenzDBTable = True
                HasFlagVisible = True
                Caption = "Benutzerdefinierte Felder"
                CaptionFields.Add("UserField")
            Case eTables.tblUserLog
                'Cloud-Datenbank-Tabellen
                'Datentabellen
                TableName = "tblUserLog"
                GUIDFieldName = "GUID_UserLog"
                KeyFieldName = "GUID_UserLog"
                KeyFieldDataType = Type.GetType("System.Guid")

                CanEdit = True
                EditableFields = {""}
                CanCheckUnicode = True
                Caption = "Änderungsprotokoll (Datenbankbenutzer)"
                EscapeDeleteData = True
            Case eTables.tblUserLogin
                'Cloud-Datenbank-Tabellen
                'Datentabellen
                TableName = "tblUserLogin"
                GUIDFieldName = "GUID_UserLogin"

                KeyFieldName = "GUID_UserLogin"
                KeyFieldDataType = Type.GetType("System.Guid")

                CanEdit = True
                EditableFields = {""}
                CanCheckUnicode = True
                Caption = "An- und Abmeldungen (Datenbankbenutzer)"
                EscapeDeleteData = True
            Case eTables.tblUserQuerys
                'Cloud-Datenbank-Tabellen
                'Datentabellen
                TableName = "tblUserQuerys"
                GUIDFieldName = "GUID_Query"
                KeyFieldName = "GUID_Query"
                KeyFieldDataType = Type.GetType("System.Guid")

                CanEdit = False
                EditableFields = {""}
                CanCheckUnicode = True
                Caption = "Gespeicherte Abfragen (Abfragegenerator)"
                EscapeDeleteData = True
            Case eTables.tblUserMaps
                'Cloud-Datenbank-Tabellen
                'Datentabellen
                'Karteneinstellungen (Standorteinstellungen) bei dateibasiertem Projekt
                TableName = "tblUserMaps"
                GUIDFieldName = ""
                KeyFieldName = "ID"
                KeyFieldDataType = Type.GetType("System.Int32")

                CanEdit = False
                EditableFields = {""}
                CanCheckUnicode = False
                Caption = "Konfiguration für dateibasierte Karten"
                EscapeDeleteData = True
            Case eTables.tblUserRefList
                'Cloud-Datenbank-Tabellen
                'Standard-Referenztabellen
                TableName = "tblUserRefList"
                GUIDFieldName = ""
                KeyFieldName = "ID_URef" ' ID_URef<0
                KeyFieldDataType = Type.GetType("System.Int32")

                CanEdit = False
                EditableFields = {""}
                CanCheckUnicode = True
                IsReferenzDBTable = True
                CanEditReferenzData = False
                HasFlagVisible = True
                Caption = "Benutzerdefinierte Referenzlisteneinträge"
                CaptionFields.Add("ItemValue")
            Case eTables.tblUserSettings
                'Cloud-Datenbank-Tabellen
                'Datentabellen
                'Einstellungen der einzelnen Benutzer
                TableName = "tblUserSettings"
                GUIDFieldName = ""
                KeyFieldName = "ID"
                KeyFieldDataType = Type.GetType("System.Int32")

                CanEdit = False
                EditableFields = {""}
                CanCheckUnicode = False
                EscapeDeleteData = True
            ' CanCheckUnicode is not assigned and stays False. The three editable names sit in one
            ' comma-joined element. BulkRemoveDoubleQuotes returns False for this table through
            ' its dedicated Case.
            Case eTables.tblUserSQL
                'Cloud-Datenbank-Tabellen
                'Datentabellen
                'Benutzerdefinierte SQL-Statements
                TableName = "tblUserSQL"
                GUIDFieldName = ""
                KeyFieldName = "ID_SQL"
                KeyFieldDataType = Type.GetType("System.Int32")

                CanEdit = True
                EditableFields = {"SQLName,Description,SQLStatement"}
                Caption = "Benutzerdefinierte SQL-Statements"
                EscapeDeleteData = True
            Case eTables.tblVerhalten
                'Cloud-Datenbank-Tabellen
                'Standard-Referenztabellen
                TableName = "tblVerhalten"
                GUIDFieldName = "GUID_Verhalten"
                KeyFieldName = "ID_Verhalten"
                KeyFieldDataType = Type.GetType("System.Int32")

                CanEdit = False
                EditableFields = {"Flag_Visible"}
                CanCheckUnicode = True
                IsReferenzDBTable = True
                Caption = "Verhalten"
                CaptionFields.Add("Verhalten")
            ' Assigning IsReferenzDBTable False repeats the default. The key column ID is shared
            ' by name with tblUserMaps and tblUserSettings.
            Case eTables.tblVersion
                'Cloud-Datenbank-Tabellen
                'Standardtabellen
                TableName = "tblVersion"
                GUIDFieldName = ""
                KeyFieldName = "ID"
                KeyFieldDataType = Type.GetType("System.Int32")

                CanEdit = False
                EditableFields = {""}
                CanCheckUnicode = False
                IsReferenzDBTable = False
                Caption = "System-Informationen"
                EscapeDeleteData = True
            Case eTables.tblVerwendung
                'Cloud-Datenbank-Tabellen
                'Standard-Referenztabellen
                TableName = "tblVerwendung"
                GUIDFieldName = ""
                KeyFieldName = "ID_Verwendung"
                KeyFieldDataType = Type.GetType("System.Int32")

                CanEdit = False
                EditableFields = {"Flag_Visible"}
                CanCheckUnicode = True
                IsReferenzDBTable = True
                Caption = "Verwendung"
                CaptionFields.Add("Verwendung")
            Case eTables.tblWorkerItems 'Worker-DB-Tabelle (Cache)
                'Na, Import!
                'eWorkerItems
                '-> Exportieren in -> eArtengruppen (Standardtabellen)	
                TableName = "tblWorkerItems"
                GUIDFieldName = "GUID_WorkerItem"
                KeyFieldName = "GUID_WorkerItem"
                KeyFieldDataType = Type.GetType("System.Guid")

                CanEdit = False
                EditableFields = {""}
                CanCheckUnicode = True
                Caption = "Worker-Elemente"
                IsReferenzDBTable = False
            ' This is the last Case. The Has... checks that follow run for every table, including
            ' eTables values that matched no Case.
            Case eTables.tblWuchsstelle
                'Cloud-Datenbank-Tabellen
                'Standard-Referenztabellen
                TableName = "tblWuchsstelle"
                GUIDFieldName = ""
                KeyFieldName = "ID_Wuchsstelle"
                KeyFieldDataType = Type.GetType("System.Int32")

                CanEdit = True
                EditableFields = {"Flag_Visible"}
                CanCheckUnicode = True
                IsReferenzDBTable = True
                Caption = "Wuchsstelle"
                CaptionFields.Add("Wuchsstelle")
        End Select

        'Prüfen ob Felder vorhanden sind (Wichtig!)
        HasFlagVisible = Me.Fields.Contains("Flag_Visible")
        ' These four flags are computed from the field list, not from the Cases, so they replace
        ' any value a Case assigned. The HasFlagVisible check just before is the first read of
        ' Fields, and it is where the clsFields instance is built; by then every property of the
        ' matching Case is already set. A column missing from the list yields False for that flag.
        HasFlagKategorie = Me.Fields.Contains("Flag_1")
        ' The flag is derived only from the field list. The comma-joined EditableFields entries
        ' that name Flag_Deleted play no part in it.
        HasFlagDeleted = Me.Fields.Contains("Flag_Deleted")
        ' No Case assigns HasDateChanged or HasFlagKategorie, so these lines are their only
        ' source.
        HasDateChanged = Me.Fields.Contains("Date_Changed")

    End Sub


    ''' <summary>
    ''' This is the class's only constructor. It requires a table value, so every instance runs
    ''' SetTableData exactly once.
    ''' </summary>
    Sub New(Table As eTables)

        ' Clearing the cache here makes the lazy Fields getter build the field list during
        ' SetTableData, after the Case has assigned the properties.
        _Fields = Nothing

        ' Table must be assigned before SetTableData, because its Select Case reads it. In the
        ' reverse order the Select would run on the declared initial value, the enum's zero value.
        Me.Table = Table
        ' Nothing in this class calls SetTableData again, so later changes to Table do not refresh
        ' names, keys or flags.
        SetTableData()

    End Sub


#End Region

#Region "Weitere Eigenschaften"


    ''' <summary>
    ''' Alle Titlefelder (angewandt für Versionen vor 4.600 und der DB-Vorläufer)
    ''' </summary>
    ReadOnly Property Fields As clsFields
        Get
            ' The field list is built on first access and cached for the life of the instance. The
            ' clsFields constructor receives this instance together with whatever
            ' clsTables.cIsCloudDB holds at that moment. MemoFields, UnicodeFields, their
            ' upper-case variants and FieldsSQL all iterate this same cached object.
            If _Fields Is Nothing Then
                _Fields = New clsFields(Me, clsTables.cIsCloudDB)
            End If
            Return _Fields
        End Get
    End Property


    ''' <summary>
    ''' Tabellen-Memo-Felder
    ''' </summary>
    ReadOnly Property MemoFields As List(Of String)
        Get
            ' A new list is built on every read. A field counts as a memo field when its type is
            ' String and its FieldLength is 0. For example, a String field with length 0 is
            ' listed, one with length 50 is not, and an Int32 field is skipped whatever its
            ' length.
            Dim lst As New List(Of String)
            For intI As Integer = 0 To Me.Fields.Count - 1
                ' The type test compares lower-cased full names, so DataType must be set for every
                ' field: FullName is read without a Nothing check.
                If Me.Fields(intI).DataType.FullName.ToLower = GetType(String).FullName.ToLower Then
                    If Me.Fields(intI).FieldLength = 0 Then
                        lst.Add(Me.Fields(intI).FieldName)
                    End If
                End If
            Next

            ' Names keep the order and casing they have in Fields. A table with no fields yields
            ' an empty list, not Nothing.
            Return lst
        End Get
    End Property


    ''' <summary>
    ''' Tabellen-Memo-Felder in Großschrift
    ''' </summary>
    ReadOnly Property MemoFields_Upper As List(Of String)
        Get
            ' This repeats the tests of MemoFields, so a change to the memo rule must be made in
            ' both places. Names are upper-cased with ToUpper, which follows the current culture.
            Dim lst As New List(Of String)
            For intI As Integer = 0 To Me.Fields.Count - 1
                If Me.Fields(intI).DataType.FullName.ToLower = GetType(String).FullName.ToLower Then
                    If Me.Fields(intI).FieldLength = 0 Then
                        lst.Add(Me.Fields(intI).FieldName.ToUpper)
                    End If
                End If
            Next

            Return lst
        End Get
    End Property

    ''' <summary>
    ''' Tabellen-Unicode-Felder
    ''' </summary>
    ReadOnly Property UnicodeFields As List(Of String)
        Get
            ' This selects String fields whose IsUnicodeField is True. The String test comes
            ' first, so a non-string field flagged as Unicode is not listed. A new list is built
            ' on each read.
            Dim lst As New List(Of String)
            For intI As Integer = 0 To Me.Fields.Count - 1
                If Me.Fields(intI).DataType.FullName.ToLower = GetType(String).FullName.ToLower Then
                    If Me.Fields(intI).IsUnicodeField Then
                        lst.Add(Me.Fields(intI).FieldName)
                    End If
                End If
            Next

            Return lst
        End Get
    End Property


    ''' <summary>
    ''' Tabellen-Unicode-Felder in Großschrift
    ''' </summary>
    ReadOnly Property UnicodeFields_Upper As List(Of String)
        Get
            ' This mirrors UnicodeFields with upper-cased names. As with the memo pair, the two
            ' selection tests have to be kept in step.
            Dim lst As New List(Of String)
            For intI As Integer = 0 To Me.Fields.Count - 1
                If Me.Fields(intI).DataType.FullName.ToLower = GetType(String).FullName.ToLower Then
                    If Me.Fields(intI).IsUnicodeField Then
                        lst.Add(Me.Fields(intI).FieldName.ToUpper)
                    End If
                End If
            Next

            Return lst
        End Get
    End Property

#End Region

#Region "Collectoren"

    ''' <summary>
    ''' Liefert alle Felder (SQL-tauglich [DBWizard zum Beispiel!])
    ''' </summary>
    ''' <param name="Schema">Datenbankschema</param>
    ''' <param name="OnlySQLFields">Nur Felder übergeben, welche für die Syncronisation auch tatsächlich gebraucht werden und relevant sind.</param>
    ''' <param name="ExcludeFieldNames">Felder, welche ausgeklammert werden sollen</param>
    ''' <param name="UseCaption">True = Caption als Spaltenname; sonst eigentlicher Feldname</param>
    ''' <param name="oDBMS">Ziel-DBMS</param>
    ReadOnly Property FieldsSQL(ByVal Schema As String, ByVal OnlySQLFields As Boolean, ByVal UseCaption As Boolean, ByVal oDBMS As NORNERIO.Standard.BaseClasses.Enums.eDBMS, Optional ByVal ExcludeFieldNames As List(Of String) = Nothing) As String
        Get
            ' Builds a comma-separated SELECT column list of the form Schema.Table.Field AS alias,
            ' skipping fields removed by OnlySQLFields or ExcludeFieldNames. Example for SqlServer
            ' with Schema "dbo", table tblAlter and a non-memo field ID_Alter:
            ' "dbo.tblAlter.ID_Alter AS [ID_Alter]".
            Dim sb As New System.Text.StringBuilder
            ' The alias delimiters default to a single quote for any DBMS value not listed below.
            ' Access and SQL Server use square brackets, and MySQL and SQLite use double quotes.
            ' The delimiters wrap only the alias; schema, table and field names are written
            ' unquoted.
            Dim strQuote1 As String = "'"
            Dim strQuote2 As String = "'"

            Select Case oDBMS
                Case NORNERIO.Standard.BaseClasses.Enums.eDBMS.MsAccess, NORNERIO.Standard.BaseClasses.Enums.eDBMS.SqlServer
                    strQuote1 = "["
                    strQuote2 = "]"
                Case NORNERIO.Standard.BaseClasses.Enums.eDBMS.MySQL, NORNERIO.Standard.BaseClasses.Enums.eDBMS.SQLite
                    strQuote1 = """"
                    strQuote2 = """"
            End Select

            ' An empty field list returns "" before Schema is examined.
            If Me.Fields.Count = 0 Then Return ""
            ' Schema is normalised to end with a dot: "dbo" becomes "dbo.", and a blank schema
            ' stays blank and produces Table.Field. A schema that already contains any dot is used
            ' as given, so "db.dbo" must be passed as "db.dbo." to get a separator. Once fields
            ' exist, Schema must not be Nothing, because Trim is called on it.
            If Schema.Trim <> "" AndAlso Not Schema.Contains(".") Then Schema &= "."
            For intI As Integer = 0 To Me.Fields.Count - 1
                ' With OnlySQLFields False every field passes this test; with True, only fields
                ' whose SQLField is True go on.
                If OnlySQLFields And Not Me.Fields(intI).SQLField Then
                    'Ausklammern
                Else
                    ' ExcludeFieldNames is matched with List.Contains, an exact, case-sensitive
                    ' comparison against FieldName, even when captions are used as aliases.
                    ' Nothing means no exclusions.
                    If Not ExcludeFieldNames Is Nothing AndAlso ExcludeFieldNames.Contains(Me.Fields(intI).FieldName) Then
                        'Ausklammern
                    Else
                        ' The field reference is always qualified with the table name, with the
                        ' schema prefix in front when one is given.
                        Dim strSQL As String = Schema & Me.TableName & "." & Me.Fields(intI).FieldName
                        Select Case oDBMS
                            Case NORNERIO.Standard.BaseClasses.Enums.eDBMS.MsAccess
                                'OK, steht schon!
                            Case NORNERIO.Standard.BaseClasses.Enums.eDBMS.SQLite
                                'OK, steht schon!
                            Case NORNERIO.Standard.BaseClasses.Enums.eDBMS.SqlServer
                                'NVARCHAR(4000)
                                If Me.Fields(intI).DataType = GetType(String) AndAlso Me.Fields(intI).FieldLength = 0 Then
                                    ' On SQL Server, String fields with FieldLength 0 (the same
                                    ' test MemoFields uses) are wrapped in a cast to
                                    ' NVARCHAR(4000), which limits the returned text to 4000
                                    ' characters. Example: a String field named Memo in tblDaten
                                    ' with schema "dbo" becomes "CAST (dbo.tblDaten.Memo AS
                                    ' NVARCHAR(4000)) AS [Memo]".
                                    strSQL = "CAST (" & Schema & Me.TableName & "." & Me.Fields(intI).FieldName & " AS NVARCHAR(4000))"
                                End If
                            Case NORNERIO.Standard.BaseClasses.Enums.eDBMS.MySQL
                                'OK, steht schon!
                        End Select
                        ' UseCaption changes only the alias; the selected expression still uses
                        ' FieldName. Example for SQLite with a FieldCaption of Art-Nr on
                        ' tblArten.ID_Art: tblArten.ID_Art AS "Art-Nr".
                        If UseCaption Then
                            strSQL &= " AS " & strQuote1 & Me.Fields(intI).FieldCaption & strQuote2
                        Else
                            strSQL &= " AS " & strQuote1 & Me.Fields(intI).FieldName & strQuote2
                        End If
                        ' The empty-builder test decides whether a separator is needed, so the
                        ' first column gets no leading comma. Skipped fields never reach this
                        ' point, so leading exclusions leave no stray comma.
                        If sb.ToString = "" Then
                            sb.Append(strSQL)
                        Else

                            sb.Append("," & strSQL)
                        End If

                    End If
                End If
            Next

            ' The result is "" when every field was filtered out, the same as for a table with no
            ' fields.
            Return sb.ToString

        End Get

    End Property

#End Region

End Class
