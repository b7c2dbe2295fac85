' Builds a fixed catalogue of multi-column index definitions. Each entry pairs a number, an index
' name, a table, an ordered column list with ASC or DESC per column, and a database system. The
' constructor fills the list once, in a set order, and it alone chooses between the cloud and
' non-cloud additions. Afterwards the class exposes only a count and a read-only indexer by
' position, so callers walk the entries from 0 to Count - 1.
Imports NORNERIO.Standard.BaseClasses.Enums

Public Class clsMultiIndexes

#Region "Declarations"

  ''' <summary>
  ''' Holds the entries in insertion order. Only the constructor fills it, and no member shown adds
  ''' or removes entries later, so Count stays fixed for the life of the object.
  ''' </summary>
  Private _MultiIndexes As List(Of clsMultiIndex)

#End Region

#Region "Constructor"

  ''' <summary>
  ''' neue Instanz von <see cref="clsMultiIndexes"/> erzeugen
  ''' </summary>
  Public Sub New(IsCloudDB As Boolean)

    _MultiIndexes = New List(Of clsMultiIndex)
    _MultiIndexes.Clear()

    ' This is the only entry in the list that sets IsDeleteIndexOnCheck; every other entry keeps
    ' that property's default. Column order in the string matters: Ringnummer leads, and
    ' Flag_Beringung is sorted descending.
    _MultiIndexes.Add(New clsMultiIndex(206, "Index_Ringnummer_Flag_Beringung", "tblDaten", "Ringnummer ASC, Flag_Beringung DESC", eDBMS.MySQL) With {.IsDeleteIndexOnCheck = True})
    _MultiIndexes.Add(New clsMultiIndex(206, "Index_ID_Daten_GUID_Group", "tblDaten", "ID_Daten ASC, GUID_Group ASC", eDBMS.MySQL))
    _MultiIndexes.Add(New clsMultiIndex(206, "Index_ID_Daten_GUID_Group_AddIn", "tblDaten", "ID_Daten ASC, GUID_Group ASC, ID_AddIn ASC", eDBMS.MySQL))
    _MultiIndexes.Add(New clsMultiIndex(206, "Index_GUID_Ort_ID_Zusatzinfo", "tblGeometrieDetails", "ID_Zusatzinfo ASC, GUID_Ort ASC", eDBMS.MySQL))
    _MultiIndexes.Add(New clsMultiIndex(206, "Index_GUID_Daten_ID_UF", "tblDetails", "ID_UF ASC, GUID_Daten ASC", eDBMS.MySQL))
    _MultiIndexes.Add(New clsMultiIndex(206, "Index_GUID_Daten_UserItem", "tblDetails", "GUID_Daten ASC, UserItem ASC", eDBMS.MySQL))
    _MultiIndexes.Add(New clsMultiIndex(206, "Index_ID_UF_UserItem", "tblDetails", "ID_UF ASC, UserItem ASC", eDBMS.MySQL))
    _MultiIndexes.Add(New clsMultiIndex(206, "Index_Kombi_Daten", "tblFFHBewertung", "ID_Art ASC, GUID_Ort ASC, Jahr ASC, Flag_Zeitraum ASC", eDBMS.MySQL))
    _MultiIndexes.Add(New clsMultiIndex(206, "Index_ID_Entity_ID_LockType", "tblLockStatus", "ID_Entity ASC, ID_LockType ASC", eDBMS.MySQL))
    _MultiIndexes.Add(New clsMultiIndex(206, "Index_GUID_Item_ID_Entity", "tblLockStatus", "GUID_Item ASC, ID_Entity ASC", eDBMS.MySQL))
    _MultiIndexes.Add(New clsMultiIndex(206, "I_GUID_Item_ID_Entity_LockType", "tblLockStatus", "GUID_Item ASC, ID_Entity ASC, ID_LockType ASC", eDBMS.MySQL))


    ' The entries below reuse index names on different tables and systems. For example,
    ' Index_RingnummerText appears for tblDaten and tblRingnummerAlias under both Access and
    ' SQLite, so a name alone does not identify an entry; table and DBMS are needed too.
    _MultiIndexes.Add(New clsMultiIndex(206, "Index_RingnummerText", "tblDaten", "Zentrale ASC, Ringserie ASC, Ringnummer ASC", eDBMS.Access))
    _MultiIndexes.Add(New clsMultiIndex(250, "Index_RingnummerText", "tblRingnummerAlias", "Zentrale ASC, Ringserie ASC, Ringnummer ASC", eDBMS.Access))
    _MultiIndexes.Add(New clsMultiIndex(250, "Index_RingnummerAliasText", "tblRingnummerAlias", "Alias_Zentrale ASC, Alias_Ringserie ASC, Alias_Ringnummer ASC", eDBMS.Access))

    _MultiIndexes.Add(New clsMultiIndex(301, "Index_Daten_RingnummerText", "tblDaten", "Zentrale ASC, Ringserie ASC, Ringnummer ASC", eDBMS.SQLServer))
    _MultiIndexes.Add(New clsMultiIndex(301, "Index_Alias_RingnummerText", "tblRingnummerAlias", "Zentrale ASC, Ringserie ASC, Ringnummer ASC", eDBMS.SQLServer))
    _MultiIndexes.Add(New clsMultiIndex(301, "Index_Alias_RingnummerAliasText", "tblRingnummerAlias", "Alias_Zentrale ASC, Alias_Ringserie ASC, Alias_Ringnummer ASC", eDBMS.SQLServer))

    _MultiIndexes.Add(New clsMultiIndex(318, "Index_RingnummerText", "tblDaten", "Zentrale ASC, Ringserie ASC, Ringnummer ASC", eDBMS.SQLite))
    _MultiIndexes.Add(New clsMultiIndex(318, "Index_RingnummerText", "tblRingnummerAlias", "Zentrale ASC, Ringserie ASC, Ringnummer ASC", eDBMS.SQLite))
    _MultiIndexes.Add(New clsMultiIndex(318, "Index_RingnummerAliasText", "tblRingnummerAlias", "Alias_Zentrale ASC, Alias_Ringserie ASC, Alias_Ringnummer ASC", eDBMS.SQLite))

    _MultiIndexes.Add(New clsMultiIndex(400, "Index_DatenAnzahl_Typ", "tblDatenAnzahl", "GUID_Daten ASC, ID_AnzahlTyp ASC", eDBMS.MySQL))

    ' The two branches exclude each other, so the 21 entries added above always sit at positions 0
    ' to 20. The list then grows to 23 entries for a non-cloud database or 37 for a cloud
    ' database, and positions from 21 onward refer to different entries depending on IsCloudDB.
    If IsCloudDB = False Then
      ' These two entries differ only in their leading number; the name, table and columns are
      ' identical.
      _MultiIndexes.Add(New clsMultiIndex(310, "Index_Error", "tblErrorLog", "AppVersion ASC, ErrDescription ASC, ErrSource ASC, Procedur ASC", eDBMS.MySQL))
      _MultiIndexes.Add(New clsMultiIndex(337, "Index_Error", "tblErrorLog", "AppVersion ASC, ErrDescription ASC, ErrSource ASC, Procedur ASC", eDBMS.MySQL))
    End If

    If IsCloudDB Then
      _MultiIndexes.Add(New clsMultiIndex(400, "Idx_Date_Changed_ID_Cloud", "tblDaten", "ID_Cloud ASC, Date_Changed ASC", eDBMS.MySQL))
      _MultiIndexes.Add(New clsMultiIndex(400, "Idx_Date_Service_ID_Cloud", "tblDaten", "ID_Cloud ASC, Date_Service ASC", eDBMS.MySQL))
      _MultiIndexes.Add(New clsMultiIndex(400, "Idx_ID_Cloud_Flag_Deleted_Flag_Trash", "tblDaten", "ID_Cloud ASC, Flag_Deleted ASC, Flag_Trash ASC", eDBMS.MySQL))
      ' From here on each cloud entry sets IsUnique and pairs a table's GUID column with ID_Cloud.
      ' The three tblDaten entries just above leave IsUnique at its default.
      _MultiIndexes.Add(New clsMultiIndex(435, "Idx_GUID_Atlas_ID_Cloud", "tblAtlas", "GUID_Atlas ASC, ID_Cloud ASC", eDBMS.MySQL) With {.IsUnique = True})
      _MultiIndexes.Add(New clsMultiIndex(435, "Idx_GUID_Aufnahme_ID_Cloud", "tblAufnahme", "GUID_Aufnahme ASC, ID_Cloud ASC", eDBMS.MySQL) With {.IsUnique = True})
      _MultiIndexes.Add(New clsMultiIndex(435, "Idx_GUID_Beobachter_ID_Cloud", "tblBeobachter", "GUID_Beobachter ASC, ID_Cloud ASC", eDBMS.MySQL) With {.IsUnique = True})
      _MultiIndexes.Add(New clsMultiIndex(435, "Idx_GUID_Daten_ID_Cloud", "tblDaten", "GUID_Daten ASC, ID_Cloud ASC", eDBMS.MySQL) With {.IsUnique = True})
      _MultiIndexes.Add(New clsMultiIndex(435, "Idx_DatenZusatz_GUID_Daten_ID_Cloud", "tblDatenZusatz", "GUID_Daten ASC, ID_Cloud ASC", eDBMS.MySQL) With {.IsUnique = True})
      _MultiIndexes.Add(New clsMultiIndex(435, "Idx_GUID_Details_ID_Cloud", "tblDetails", "GUID_Details ASC, ID_Cloud ASC", eDBMS.MySQL) With {.IsUnique = True})
      _MultiIndexes.Add(New clsMultiIndex(435, "Idx_GUID_Bewertung_ID_Cloud", "tblFFHBewertung", "GUID_Bewertung ASC, ID_Cloud ASC", eDBMS.MySQL) With {.IsUnique = True})
      _MultiIndexes.Add(New clsMultiIndex(435, "Idx_GUID_Ort_ID_Cloud", "tblGeometrie", "GUID_Ort ASC, ID_Cloud ASC", eDBMS.MySQL) With {.IsUnique = True})
      _MultiIndexes.Add(New clsMultiIndex(435, "Idx_GUID_Detail_ID_Cloud", "tblGeometrieDetails", "GUID_Detail ASC, ID_Cloud ASC", eDBMS.MySQL) With {.IsUnique = True})
      _MultiIndexes.Add(New clsMultiIndex(435, "Idx_GUID_Herkunft_ID_Cloud", "tblHerkunft", "GUID_Herkunft ASC, ID_Cloud ASC", eDBMS.MySQL) With {.IsUnique = True})
      _MultiIndexes.Add(New clsMultiIndex(435, "Idx_GUID_Import_ID_Cloud", "tblImporte", "GUID_Import ASC, ID_Cloud ASC", eDBMS.MySQL) With {.IsUnique = True})
      _MultiIndexes.Add(New clsMultiIndex(435, "Idx_GUID_Literatur_ID_Cloud", "tblLiteratur", "GUID_Literatur ASC, ID_Cloud ASC", eDBMS.MySQL) With {.IsUnique = True})
      _MultiIndexes.Add(New clsMultiIndex(435, "Idx_GUID_Sammlung_ID_Cloud", "tblSammlung", "GUID_Sammlung ASC, ID_Cloud ASC", eDBMS.MySQL) With {.IsUnique = True})

    End If

  End Sub

#End Region

#Region "Properties"

  ''' <summary>
  ''' liefert das Objekt mit dem Index <paramref name="Index"/>
  ''' </summary>
  ''' <param name="Index">Index des gewünschten Objektes</param>
  ''' <returns>Objekt</returns>
  Default Public ReadOnly Property MultiIndex(ByVal Index As Integer) As clsMultiIndex
    Get
      ' Out-of-range positions return Nothing rather than raising an exception. With 23 entries,
      ' Index 22 returns the last entry, while 23 or -1 return Nothing, so callers must check the
      ' result.
      If Index > Me.Count - 1 Or Index < 0 Then
        Return Nothing
      Else
        Return _MultiIndexes(Index)
      End If
    End Get
  End Property

  ''' <summary>
  ''' Anzahl aller Objekte
  ''' </summary>
  ''' <returns>Anzahl</returns>
  Public ReadOnly Property Count As Integer
    Get
      Return _MultiIndexes.Count
    End Get
  End Property

#End Region

End Class
