' Lists the database's tables as an enum and wraps each one in a clsTable on demand, with lookups
' by position, enum value or case-insensitive name, plus counts and name lists filtered by the
' reference and delete flags of each table. Every table access creates a new clsTable, so the only
' shared state is the name dictionary, which is built once on the first name lookup and reused by
' all instances. The trigger classes are plain records tagged with a table version and a DBMS.
' clsTriggerProcedures fills its list in the constructor with PostgreSQL procedure bodies: two
' clear derived geometry rows when coordinates change, and the others reject changes to locked
' items.
Imports System.Text
Imports NORNERIO.Standard.BaseClasses

#Region "Tables"

''' <summary>
''' Tabellendefinitionen der MultiBaseCS-Datenbankversion
''' </summary>
''' <remarks></remarks>
Public Class clsTables

    ''' <summary>
    ''' Aktuelle Tabellenversion der Datenbank
    ''' </summary>
    ''' <remarks></remarks>
    Public Const cTableVersion As Integer = 436

    ''' <summary>
    ''' Shared, so a value set here is seen by every clsTables instance and by shared code alike.
    ''' </summary>
    Public Shared Property cIsCloudDB As Boolean = False

    ''' <summary>
    ''' Tabellenversion
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property TableVersion As Integer
        Get
            Return cTableVersion
        End Get
    End Property

    ''' <summary>
    ''' Liefert eine Datenbank-Tabelle zurück nach Index
    ''' </summary>
    ''' <param name="Index">Index der Tabelle</param>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>Indexzugriff bietet keine Gewähr, daß eine vorhandene Tabelle zurückgeliefert wird!</remarks>
    Default Public ReadOnly Property Table(ByVal Index As Integer) As clsTable
        Get

            ' Index is a zero-based position in the enum's member list, not an enum value: Index 0
            ' gives tblAlter (1), and Index 17 gives tblAtlas (19) because the enum has no member
            ' 18.
            If Index > Count - 1 Or Index < 0 Then
                Return Nothing
            Else
                ' A new value array and a new clsTable are created on every call, so the loops
                ' below that call Table(i) several times per index build several objects for the
                ' same table.
                Dim TableValues() As eTables = System.Enum.GetValues(GetType(eTables))
                Return New clsTable(TableValues(Index))
            End If

        End Get
    End Property

    ''' <summary>
    ''' VB picks this overload only for an eTables argument, while an Integer argument goes to the
    ''' position overload above; no range check is made here, so an undefined value goes straight to
    ''' clsTable.
    ''' </summary>
    Default Public ReadOnly Property Table(ByVal Index As eTables) As clsTable
        Get
            Return New clsTable(Index)
        End Get
    End Property

    ''' <summary>
    ''' Maps the lowercased, trimmed table name to its enum member; it stays Nothing until the first
    ''' TableByName call and is then shared by all instances.
    ''' </summary>
    Private Shared _TabelleNachName As Dictionary(Of String, eTables)
    Private Shared ReadOnly _TabelleNachNameSperre As New Object

    ''' <summary>
    ''' Double-checked locking: once built, the dictionary is returned without locking; otherwise
    ''' the check is repeated inside the lock so only one thread builds it.
    ''' </summary>
    Private Shared Function TabelleNachName() As Dictionary(Of String, eTables)

        If _TabelleNachName IsNot Nothing Then
            Return _TabelleNachName
        End If

        SyncLock _TabelleNachNameSperre
            If _TabelleNachName Is Nothing Then
                ' Keys are lowercased before they are stored and before lookup, so matching
                ' ignores case through that normalization even though the comparer is ordinal.
                Dim names As New Dictionary(Of String, eTables)(StringComparer.Ordinal)

                For Each tbl As eTables In System.Enum.GetValues(GetType(eTables))

                    Dim name As String = New clsTable(tbl).TableName.ToLower.Trim

                    ' If two members report the same name, the one that comes first in GetValues
                    ' order (the lower value) keeps the name.
                    If Not names.ContainsKey(name) Then
                        names.Add(name, tbl)
                    End If

                Next

                ' Assigned only after the loop has finished, so a thread taking the unlocked path
                ' never sees a half-filled dictionary.
                _TabelleNachName = names
            End If
        End SyncLock
        Return _TabelleNachName
    End Function

    ''' <summary>
    ''' Liefert eine Datenbank-Tabelle zurück nach Name
    ''' </summary>
    ''' <param name="TableName">Name der angeforderten Tabelle</param>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property TableByName(ByVal TableName As String) As clsTable
        Get
            Dim tbl As eTables
            ' The caller's name gets the same ToLower and Trim as the keys, so " TblDaten " finds
            ' tblDaten; a Nothing name throws a NullReferenceException at ToLower.
            If TabelleNachName.TryGetValue(TableName.ToLower.Trim, tbl) Then
                Return New clsTable(tbl)
            End If
            ' Unknown names give Nothing rather than an exception.
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' Liefert die Anzahl der MultiBaseCS-Tabellen im Klassenmodell zurück
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property Count() As Integer
        Get
            ' This is the number of members, not the highest value; because of gaps in the
            ' numbering, the last valid position is Count - 1, not the last enum value.
            Return System.Enum.GetValues(GetType(eTables)).Length
        End Get
    End Property

    ''' <summary>
    ''' Liefert die Anzahl der Referenztabellen zurück
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property CountReferenceTables() As Integer
        Get
            ' Goes through positions 0 to Count - 1, so each enum member is checked exactly once.
            Dim n As Integer = 0
            For i As Integer = 0 To Count - 1
                If Table(i).IsReferenzDBTable Then
                    n += 1
                End If
            Next
            Return n
        End Get
    End Property

    ''' <summary>
    ''' Liefert die Namen der bearbeitbaren Referenztabellen zurück
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property EditReferenceTables() As List(Of String)
        Get
            Dim liTables As New List(Of String)
            For i As Integer = 0 To Count - 1
                ' AndAlso skips CanEditReferenzData for tables that are not reference tables;
                ' names are added in enum order.
                If Table(i).IsReferenzDBTable AndAlso Table(i).CanEditReferenzData Then
                    liTables.Add(Table(i).TableName)
                End If
            Next
            Return liTables
        End Get
    End Property

    ''' <summary>
    ''' Liefert die Anzahl der Datentabellen zurück, deren Daten gelöscht werden
    ''' </summary>
    ''' <param name="IsDeleteFirst"></param>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property CountDeleteDataTables(ByVal IsDeleteFirst As Boolean) As Integer
        Get
            Dim n As Integer = 0
            For i As Integer = 0 To Count - 1
                ' A data table that is not excluded by EscapeDeleteData is counted under either
                ' True or False, so calls with both values split the deletable data tables between
                ' them.
                If Not Table(i).IsReferenzDBTable AndAlso Not Table(i).EscapeDeleteData AndAlso IsDeleteFirst = Table(i).IsDeleteFirst Then
                    n += 1
                End If
            Next
            Return n
        End Get
    End Property

    ''' <summary>
    ''' Liefert die Namen der Datentabellen zurück, deren Daten gelöscht werden
    ''' </summary>
    ''' <param name="IsDeleteFirst"></param>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property DeleteDataTables(ByVal IsDeleteFirst As Boolean) As List(Of String)
        Get
            Dim liTables As New List(Of String)
            For i As Integer = 0 To Count - 1
                ' Uses the same filter as CountDeleteDataTables, so that count always equals this
                ' list's Count; any change to one condition must be made in both.
                If Not Table(i).IsReferenzDBTable AndAlso Not Table(i).EscapeDeleteData AndAlso IsDeleteFirst = Table(i).IsDeleteFirst Then
                    liTables.Add(Table(i).TableName)
                End If
            Next
            Return liTables
        End Get
    End Property

    ''' <summary>
    ''' Values are not contiguous, so positions used by Table(Integer) drift away from the numeric
    ''' values, and new members change the positions of any members with higher values.
    ''' </summary>
    Public Enum eTables As Integer

#Region "Aus tblImporte ab HO_Exporte"

        tblAlter = 1
        tblArten = 2
        tblArtenDetailGruppen = 3
        tblArtenDetailReferenz = 4
        tblArtenDetails = 5
        tblArtenDetailTyp = 6
        tblArtengruppen = 7
        tblArtengruppenMapping = 8
        tblArtenIDMapping = 9
        tblArtenMemos = 10
        tblArtenPhaenogramm = 11
        tblArtenPhaenogrammTyp = 12
        tblArtenRegion = 13
        tblArtenRegionMapping = 14
        tblArtenRegionTyp = 15
        tblArtenSecundum = 16
        tblArtenTyp = 17
        tblAtlas = 19
        tblAufnahme = 20
        tblAufnahmeDetails = 21
        tblBeobachter = 22
        tblBeobachterMapping = 23
        tblBeobachterLizenzen = 24
        tblBesatz = 25
        tblBiotop = 26
        tblBiotopReferenz = 27
        tblConfigWMS = 28
        tblDaten = 30
        tblDatenbankherkunft = 31
        tblDatenLog = 32
        tblDatenZusatz = 33
        tblDeckungsgrad = 34
        tblDeletedArten = 35
        tblDeletedRecords = 36
        tblDetails = 37
        tblEinheiten = 38
        tblErrorLog = 39
        tblFFHBewertung = 40
        tblFFHKBS = 42
        tblFiles = 44
        tblFlaechendeckung = 45
        tblGeometrie = 46
        tblGeometrieDetails = 48
        tblGeometrieOrtstypen = 49
        tblGeometrieReferenzen = 50
        tblGeometrieRegionMapping = 51
        tblGeometrieShapeData = 52
        tblGeometrieTimeLine = 53
        tblGeometrieZusatzinfo = 54
        tblGewaessertyp = 55
        tblHabitat = 56
        tblHangplatz = 57
        tblHerausgabegenauigkeit = 58
        tblHerkunft = 59
        tblImporte = 60

#End Region

#Region "Aus HO_Exporte"

        tblKastentyp = 61
        tblKategorie = 62
        tblKorrekturInformationen = 63
        tblLage = 64
        tblLandschaftstyp = 65
        tblLiteratur = 66
        tblLiteraturMapping = 67
        tblLockStatus = 68
        tblLog = 69
        tblMaterial = 70
        tblMerkmal = 71
        tblNestVerweise = 72
        tblMonitoringDaten = 73
        tblMonitoringParameter = 74
        tblMonitoringReferenz = 75
        tblMonitoringTyp = 76
        tblNachweistyp = 77
        tblOrtstyp = 78
        tblParameter = 79
        tblProtokoll = 80
        tblQualitaet = 82
        tblQuartiertyp = 83
        tblRegionen = 85
        tblReplaceChar = 86
        tblReproduktion = 87
        tblRevierstatus = 88
        tblRingausgabe = 89
        tblRingnummerHistory = 90
        tblRingnummerAlias = 91
        tblRinge = 92
        tblRingserien = 93
        tblSammlung = 94
        tblSchichten = 95
        tblSpezielleArtengruppen = 96
        tblSprache = 97
        tblSQL = 98
        tblStadium = 99
        tblSubstrat = 100
        tblSubstratzustand = 101
        tblToleranz = 103
        tblTrash = 104
        tblUser = 105
        tblUserFields = 106
        tblUserMaps = 107
        tblUserRefList = 108
        tblUserSettings = 109
        tblUserSQL = 110
        tblVerhalten = 111
        tblVersion = 112
        tblVerwendung = 113
        tblWuchsstelle = 114
        tblDatenGeometrie = 115
        tblGeometrieGeometrie = 116
        tblFilesMapping = 117
        tblArtenImages = 118
        tblDatenRegionen = 119
        tblTextbausteine = 120
        tblBriefe = 121
        tblExporte = 122
        tblExporteMapping = 123
        tblInterfaceMapping = 124
        tblApplicationConfig = 125
        tblGeographicItems = 126
        tblInvalidRefListItems = 127
        tblKorrekturElemente = 128
        tblOrtssuche = 129
        tblDescriptionRefListItems = 130
        tblConfigWMTS = 131

#End Region

#Region "übernommene Objekte aus einer Access-Datenbank-Version"

        tblDatenAnzahl = 132
        tblDatenDuplikate = 133
        tblGeometrieJournal = 134
        tblFFHKBSLRT = 135
        tblFFHLRTArten = 136
        tblFFHLRTArtenListen = 137
        tblFFHKBSLog = 138
        tblFFHKBSLRTLog = 139
        tblFFHLRT = 140
        tblFFHLRTBewertung = 141
        tblFFHLRTBewertungArten = 142
        tblUserLog = 143
        tblUserLogin = 144
        tblCheckGroups = 145
        tblCheckItems = 146
        tblArtenMemosBundesland = 147
        tblWorkerItems = 148
        tblArtenRLStand = 149
        tblDatenWetter = 150

        tblIndexNutzung = 151

        tblUserQuerys = 152

#End Region

    End Enum

End Class

#End Region

#Region "Triggers"

''' <summary>
''' Stores one trigger definition; TableVersion can be set only through the constructor.
''' </summary>
Public Class clsTrigger

    Private _TableVersion As Integer = 0

    Public Property Name As String = ""
    Public Property TableName As String = ""
    Public Property SQLStatement As String = ""
    Public Property DBMS As Enums.eDBMS = Enums.eDBMS.Null
    Public Property IsDeleteTriggerOnCheck As Boolean = False

    Public ReadOnly Property TableVersion As Integer
        Get
            Return _TableVersion
        End Get
    End Property

    ''' <summary>
    ''' IsDeleteTriggerOnCheck is not a constructor parameter and stays False unless it is set
    ''' afterwards.
    ''' </summary>
    Public Sub New(ByVal TableVersion As Integer, ByVal Name As String,
                                                  ByVal TableName As String,
                                                  ByVal SQLStatement As String,
                                          Optional ByVal DBMS As Enums.eDBMS = Enums.eDBMS.Null)
        _TableVersion = TableVersion
        Me.Name = Name
        Me.TableName = TableName
        Me.SQLStatement = SQLStatement
        Me.DBMS = DBMS
    End Sub

End Class

''' <summary>
''' Stores one trigger procedure body; DeclareSQL is not set by the constructor and stays empty in
''' all the procedures built below.
''' </summary>
Public Class clsTriggerProcedure

    Private _TableVersion As Integer = 0

    Public Property DBMS As Enums.eDBMS = Enums.eDBMS.Null
    Public Property Name As String = ""
    Public Property TriggerProcedureSQL As String = ""
    Public Property DeclareSQL As String = ""

    Public ReadOnly Property TableVersion As Integer
        Get
            Return _TableVersion
        End Get
    End Property

    Public Sub New(ByVal TableVersion As Integer, ByVal Name As String,
                                                  ByVal TriggerProcedureSQL As String,
                                          Optional ByVal DBMS As Enums.eDBMS = Enums.eDBMS.Null)
        _TableVersion = TableVersion
        Me.Name = Name
        Me.TriggerProcedureSQL = TriggerProcedureSQL
        Me.DBMS = DBMS
    End Sub

End Class

Public Class clsTriggerProcedures

    ''' <summary>
    ''' The list is a public field, so callers can change it directly without going through the
    ''' range check in the indexer.
    ''' </summary>
    Public _TriggerProcedures As New List(Of clsTriggerProcedure)

    Public Sub New()

        Dim sb As New StringBuilder
        Dim liFeldNamen As New List(Of String)

        Dim sFeldName As String

        _TriggerProcedures.Clear()
        sb.Clear()
        ' Only the statement body of a PL/pgSQL trigger function, using TG_OP, OLD and NEW; for
        ' operations other than UPDATE it just returns NEW.
        sb.Append("IF TG_OP = 'UPDATE' THEN ")
        ' IS DISTINCT FROM treats NULL as a comparable value, so a change from NULL to 5 counts as
        ' a change, while NULL to NULL does not.
        sb.Append("IF OLD.xWGS84 IS DISTINCT FROM NEW.xWGS84 OR OLD.yWGS84 IS DISTINCT FROM NEW.yWGS84 OR OLD.ID_Herausgabegenauigkeit IS DISTINCT FROM NEW.ID_Herausgabegenauigkeit OR OLD.ID_Toleranz IS DISTINCT FROM NEW.ID_Toleranz THEN ")
        ' Deletes the tblDatenGeometrie and tblDatenRegionen rows for that record whenever its
        ' position, publication accuracy or tolerance changes; RETURN NEW lets the update go
        ' through.
        sb.Append("DELETE FROM tblDatenGeometrie WHERE tblDatenGeometrie.GUID_Daten=NEW.GUID_Daten; ")
        sb.Append("DELETE FROM tblDatenRegionen WHERE tblDatenRegionen.GUID_Daten=NEW.GUID_Daten; ")
        sb.Append("END IF; END IF; RETURN NEW;")
        _TriggerProcedures.Add(New clsTriggerProcedure(318, "MBCS_Update_Coords_Daten", sb.ToString, Enums.eDBMS.PostgreSQL))

        sb.Clear()
        sb.Append("IF TG_OP = 'UPDATE' THEN ")
        ' Same pattern for tblGeometrie, keyed by GUID_Ort: any change to WKB removes the
        ' tblGeometrieGeometrie rows for that location.
        sb.Append("IF OLD.WKB IS DISTINCT FROM NEW.WKB THEN ")
        sb.Append("DELETE FROM tblGeometrieGeometrie WHERE tblGeometrieGeometrie.GUID_Ort=NEW.GUID_Ort; ")
        sb.Append("END IF; END IF; RETURN NEW;")
        _TriggerProcedures.Add(New clsTriggerProcedure(318, "MBCS_Update_Coords_Geometrie", sb.ToString, Enums.eDBMS.PostgreSQL))

        ' Each of these four key fields produces one NEW and one OLD procedure, so together with
        ' the two above the list holds ten entries.
        liFeldNamen.Clear()
        liFeldNamen.Add("GUID_Daten")
        liFeldNamen.Add("GUID_Ort")
        liFeldNamen.Add("GUID_Herkunft")
        liFeldNamen.Add("GUID_Beobachter")

        For Each sFeldName In liFeldNamen
            sb.Clear()
            ' If no tblLockStatus row exists, the subquery yields NULL and NULL > 0 is not true,
            ' so unlocked items pass; a positive ID_LockType raises an exception and aborts the
            ' statement; if several rows match, PostgreSQL raises its own subquery error instead.
            sb.Append("IF (SELECT ID_LockType FROM tblLockStatus WHERE tblLockStatus.GUID_Item = NEW." & sFeldName & ") > 0 THEN ")
            sb.Append("RAISE EXCEPTION 'Datensatz im Änderungsschutz';")
            sb.Append("END IF; RETURN NEW;")
            _TriggerProcedures.Add(New clsTriggerProcedure(318, "MBCS_LockStatus_New_" & sFeldName, sb.ToString, Enums.eDBMS.PostgreSQL))
            sb.Clear()
            ' This variant reads and returns OLD, so it can check rows where only the old values
            ' exist, such as deletes, and still lets the operation go on when nothing is locked.
            sb.Append("IF (SELECT ID_LockType FROM tblLockStatus WHERE tblLockStatus.GUID_Item = OLD." & sFeldName & ") > 0 THEN ")
            sb.Append("RAISE EXCEPTION 'Datensatz im Änderungsschutz';")
            sb.Append("END IF; RETURN OLD;")
            _TriggerProcedures.Add(New clsTriggerProcedure(318, "MBCS_LockStatus_Old_" & sFeldName, sb.ToString, Enums.eDBMS.PostgreSQL))
        Next
    End Sub

    ''' <summary>
    ''' Indexes outside 0 to Count - 1 give Nothing instead of the ArgumentOutOfRangeException the
    ''' list would throw.
    ''' </summary>
    Default Public ReadOnly Property TriggerProcedure(ByVal Index As Integer) As clsTriggerProcedure
        Get

            If Index > Count() - 1 Or Index < 0 Then
                Return Nothing
            Else
                Return _TriggerProcedures(Index)
            End If

        End Get
    End Property

    Public ReadOnly Property Count() As Integer
        Get
            Return _TriggerProcedures.Count
        End Get
    End Property

End Class

#End Region
