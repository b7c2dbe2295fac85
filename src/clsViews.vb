' Holds a fixed catalogue of SQL view definitions that the constructor builds once, registering
' each as one clsView entry per DBMS (Access, ODBC, Oracle). Most views add the same SQL text for
' several DBMS values, with a different leading number per entry; viewGISDaten has a separate text
' for ODBC. Callers read entries by position through the default indexer, bounded by Count.
' viewGISDaten joins viewDatenGeometrie_31468, and that geometry view comes earlier in the list.
Imports NORNERIO.MultiBaseCS.Basis.Targets.Base
Imports NORNERIO.Standard.BaseClasses.Enums

Public Class clsViews
    ''' <summary>
    ''' Public field, so code outside the class can add or remove entries, which changes what Count
    ''' and the indexer report.
    ''' </summary>
    Public _Views As List(Of clsView)

    Public Sub New()
        _Views = New List(Of clsView)

        ' One builder is reused for every view, and each block starts with Clear so text from the
        ' previous view is not carried into the next.
        Dim sbView As New Text.StringBuilder

        _Views.Clear()

        sbView.Clear()
        sbView.Append("SELECT tblArten.ID_Art, tblArten.Art_deutsch, tblArten.Art_wissenschaftlich, tblArten.Autor, tblArten.SysCode, tblArtenMemos.Synonyme, ")
        sbView.Append("tblArten.FFH AS Natura2000, tblArten.BNatSchG, tblArten.RL20001 AS RoteListe_BW, tblArten.RL20002 AS RoteListe_BY, tblArten.RL20003 AS RoteListe_BB, ")
        sbView.Append("tblArten.RL20004 AS RoteListe_HB, tblArten.RL20005 AS RoteListe_HH, tblArten.RL20006 AS RoteListe_HE, tblArten.RL20007 AS RoteListe_MV, ")
        sbView.Append("tblArten.RL20008 AS RoteListe_NS, tblArten.RL20009 AS RoteListe_NRW, tblArten.RL20010 AS RoteListe_RP, tblArten.RL20011 AS RoteListe_SL, ")
        sbView.Append("tblArten.RL20012 AS RoteListe_SN, tblArten.RL20013 AS RoteListe_SA, tblArten.RL20014 AS RoteListe_SH, tblArten.RL20015 AS RoteListe_TH, ")
        ' Artenuntergruppe is a constant empty-string column, so the view still exposes that
        ' column although no joined table supplies it.
        sbView.Append("tblArten.RL20016 AS RoteListe_D, tblArtenMemos.Bemerkung, tblArtengruppen.Gruppe AS Artengruppe, '' AS Artenuntergruppe, ")
        sbView.Append("tblKategorie.Kategorie ")
        sbView.Append("FROM tblArten ")
        ' LEFT OUTER JOINs keep every tblArten row even when the group, category or memo row is
        ' missing; those columns then come back null.
        sbView.Append("LEFT OUTER JOIN tblArtengruppen ON tblArten.ID_Gruppe = tblArtengruppen.ID_Gruppe ")
        sbView.Append("LEFT OUTER JOIN tblKategorie ON tblArten.ID_Kategorie = tblKategorie.ID_Kategorie ")
        sbView.Append("LEFT OUTER JOIN tblArtenMemos ON tblArten.ID_Art = tblArtenMemos.ID_Art")
        ' Only the viewArten entries set IsDeleteViewOnCheck. The three entries share the same SQL
        ' and differ only in DBMS and the leading number: 206 for Access and ODBC, 318 for Oracle.
        _Views.Add(New clsView(206, "viewArten", sbView.ToString, eDBMS.Access) With {.IsDeleteViewOnCheck = True})
        _Views.Add(New clsView(206, "viewArten", sbView.ToString, eDBMS.ODBC) With {.IsDeleteViewOnCheck = True})
        _Views.Add(New clsView(318, "viewArten", sbView.ToString, eDBMS.Oracle) With {.IsDeleteViewOnCheck = True})


        sbView.Clear()
        ' The two geometry views have identical column lists and differ only in the EPSG value in
        ' the WHERE clause. For example, a row with EPSG 31468 appears only in
        ' viewDatenGeometrie_31468, never in the 25833 view.
        sbView.Append("SELECT GUID_Daten, EPSG, X, Y, sFeature, RasterItem, RasterName, Raster, Raster_0_X, Raster_0_Y, Raster_1_X, Raster_1_Y, Raster_2_X, ")
        sbView.Append("Raster_2_Y, Raster_3_X, Raster_3_Y, Raster_4_X, Raster_4_Y, Raster_5_X, Raster_5_Y ")
        sbView.Append("FROM tblDatenGeometrie ")
        sbView.Append("WHERE EPSG = 25833")
        _Views.Add(New clsView(301, "viewDatenGeometrie_25833", sbView.ToString, eDBMS.Access))
        _Views.Add(New clsView(301, "viewDatenGeometrie_25833", sbView.ToString, eDBMS.ODBC))
        _Views.Add(New clsView(318, "viewDatenGeometrie_25833", sbView.ToString, eDBMS.Oracle))


        sbView.Clear()
        sbView.Append("SELECT GUID_Daten, EPSG, X, Y, sFeature, RasterItem, RasterName, Raster, Raster_0_X, Raster_0_Y, Raster_1_X, Raster_1_Y, Raster_2_X, ")
        sbView.Append("Raster_2_Y, Raster_3_X, Raster_3_Y, Raster_4_X, Raster_4_Y, Raster_5_X, Raster_5_Y ")
        sbView.Append("FROM tblDatenGeometrie ")
        sbView.Append("WHERE EPSG = 31468")
        _Views.Add(New clsView(301, "viewDatenGeometrie_31468", sbView.ToString, eDBMS.Access))
        _Views.Add(New clsView(301, "viewDatenGeometrie_31468", sbView.ToString, eDBMS.ODBC))
        _Views.Add(New clsView(318, "viewDatenGeometrie_31468", sbView.ToString, eDBMS.Oracle))


        sbView.Clear()
        ' Reads coordinates from viewDatenGeometrie_31468 rather than from tblDatenGeometrie, so
        ' that view must exist in the database for this one to work. Its X and Y are exposed as
        ' Rechtswert and Hochwert.
        sbView.Append("SELECT tblDaten.ID_Daten, tblDaten.ID_Art, tblArten.Art_deutsch, tblArten.Art_wissenschaftlich, tblDaten.Datum, tblDaten.Monat, ")
        sbView.Append("tblDaten.Jahr, tblDaten.MTB, tblDaten.MTBQ, tblToleranz.Toleranz, tblDaten.Ortsbezeichnung, tblDaten.Anzahl, tblDaten.Details, ")
        sbView.Append("tblDaten.Bemerkung, tblArten.FFH, tblDaten.Biotop, tblDaten.Raster, tblDaten.Region, tblDaten.Hoehe, tblDaten.Quelle, tblDaten.Merkmal, ")
        sbView.Append("tblDaten.GUID_Datenbankherkunft, tblBestimmer.Beobachter AS Bestimmer, tblBeobachter.Beobachter, tblVerhalten.Verhalten, ")
        sbView.Append("tblQualitaet.Qualitaet, tblEinheiten.Einheit, tblHerkunft.Herkunft, tblKategorie.Kategorie, tblNachweistyp.Nachweistyp, ")
        sbView.Append("tblReproduktion.Reproduktion, tblAtlas.Atlas, viewDatenGeometrie_31468.X AS Rechtswert, viewDatenGeometrie_31468.Y AS Hochwert ")
        sbView.Append("FROM tblDaten ")
        ' The INNER JOIN drops any tblDaten row that has no geometry row with EPSG 31468. The LEFT
        ' OUTER JOINs below keep rows whose lookup keys have no match and return null for those
        ' columns.
        sbView.Append("INNER JOIN viewDatenGeometrie_31468 ON tblDaten.GUID_Daten = viewDatenGeometrie_31468.GUID_Daten ")
        sbView.Append("LEFT OUTER JOIN tblBeobachter ON tblDaten.GUID_Beobachter = tblBeobachter.GUID_Beobachter ")
        sbView.Append("LEFT OUTER JOIN tblEinheiten ON tblDaten.ID_Einheit = tblEinheiten.ID_Einheit ")
        sbView.Append("LEFT OUTER JOIN tblHerkunft ON tblDaten.GUID_Herkunft = tblHerkunft.GUID_Herkunft ")
        sbView.Append("LEFT OUTER JOIN tblAtlas ON tblDaten.GUID_Atlas = tblAtlas.GUID_Atlas ")
        sbView.Append("LEFT OUTER JOIN tblKategorie ON tblDaten.ID_Kategorie = tblKategorie.ID_Kategorie ")
        sbView.Append("LEFT OUTER JOIN tblNachweistyp ON tblDaten.ID_Nachweistyp = tblNachweistyp.ID_Nachweistyp ")
        sbView.Append("LEFT OUTER JOIN tblQualitaet ON tblDaten.ID_Qualitaet = tblQualitaet.ID_Qualitaet ")
        sbView.Append("LEFT OUTER JOIN tblReproduktion ON tblDaten.ID_Reproduktion = tblReproduktion.ID_Reproduktion ")
        sbView.Append("LEFT OUTER JOIN tblVerhalten ON tblDaten.ID_Verhalten = tblVerhalten.ID_Verhalten ")
        sbView.Append("LEFT OUTER JOIN tblToleranz ON tblDaten.ID_Toleranz = tblToleranz.ID_Toleranz ")
        ' tblBeobachter is joined twice. This second copy, aliased tblBestimmer, resolves
        ' GUID_Bestimmer, so each row carries both the observer name and the Bestimmer name.
        sbView.Append("LEFT OUTER JOIN tblBeobachter AS tblBestimmer ON tblDaten.GUID_Bestimmer = tblBestimmer.GUID_Beobachter ")
        sbView.Append("LEFT OUTER JOIN tblArten ON tblDaten.ID_Art = tblArten.ID_Art")

        ' This text is registered for Access and Oracle only; ODBC gets the block that follows.
        _Views.Add(New clsView(206, "viewGISDaten", sbView.ToString, eDBMS.Access))
        _Views.Add(New clsView(318, "viewGISDaten", sbView.ToString, eDBMS.Oracle))


        sbView.Clear()
        ' Same query as the previous block, except that the tblBestimmer alias is written without
        ' AS. This variant is registered for ODBC only.
        sbView.Append("SELECT tblDaten.ID_Daten, tblDaten.ID_Art, tblArten.Art_deutsch, tblArten.Art_wissenschaftlich, tblDaten.Datum, tblDaten.Monat, ")
        sbView.Append("tblDaten.Jahr, tblDaten.MTB, tblDaten.MTBQ, tblToleranz.Toleranz, tblDaten.Ortsbezeichnung, tblDaten.Anzahl, tblDaten.Details, ")
        sbView.Append("tblDaten.Bemerkung, tblArten.FFH, tblDaten.Biotop, tblDaten.Raster, tblDaten.Region, tblDaten.Hoehe, tblDaten.Quelle, tblDaten.Merkmal, ")
        sbView.Append("tblDaten.GUID_Datenbankherkunft, tblBestimmer.Beobachter AS Bestimmer, tblBeobachter.Beobachter, tblVerhalten.Verhalten, ")
        sbView.Append("tblQualitaet.Qualitaet, tblEinheiten.Einheit, tblHerkunft.Herkunft, tblKategorie.Kategorie, tblNachweistyp.Nachweistyp, ")
        sbView.Append("tblReproduktion.Reproduktion, tblAtlas.Atlas, viewDatenGeometrie_31468.X AS Rechtswert, viewDatenGeometrie_31468.Y AS Hochwert ")
        sbView.Append("FROM tblDaten ")
        sbView.Append("INNER JOIN viewDatenGeometrie_31468 ON tblDaten.GUID_Daten = viewDatenGeometrie_31468.GUID_Daten ")
        sbView.Append("LEFT OUTER JOIN tblBeobachter ON tblDaten.GUID_Beobachter = tblBeobachter.GUID_Beobachter ")
        sbView.Append("LEFT OUTER JOIN tblEinheiten ON tblDaten.ID_Einheit = tblEinheiten.ID_Einheit ")
        sbView.Append("LEFT OUTER JOIN tblHerkunft ON tblDaten.GUID_Herkunft = tblHerkunft.GUID_Herkunft ")
        sbView.Append("LEFT OUTER JOIN tblAtlas ON tblDaten.GUID_Atlas = tblAtlas.GUID_Atlas ")
        sbView.Append("LEFT OUTER JOIN tblKategorie ON tblDaten.ID_Kategorie = tblKategorie.ID_Kategorie ")
        sbView.Append("LEFT OUTER JOIN tblNachweistyp ON tblDaten.ID_Nachweistyp = tblNachweistyp.ID_Nachweistyp ")
        sbView.Append("LEFT OUTER JOIN tblQualitaet ON tblDaten.ID_Qualitaet = tblQualitaet.ID_Qualitaet ")
        sbView.Append("LEFT OUTER JOIN tblReproduktion ON tblDaten.ID_Reproduktion = tblReproduktion.ID_Reproduktion ")
        sbView.Append("LEFT OUTER JOIN tblVerhalten ON tblDaten.ID_Verhalten = tblVerhalten.ID_Verhalten ")
        sbView.Append("LEFT OUTER JOIN tblToleranz ON tblDaten.ID_Toleranz = tblToleranz.ID_Toleranz ")
        sbView.Append("LEFT OUTER JOIN tblBeobachter tblBestimmer ON tblDaten.GUID_Bestimmer = tblBestimmer.GUID_Beobachter ")
        sbView.Append("LEFT OUTER JOIN tblArten ON tblDaten.ID_Art = tblArten.ID_Art")

        _Views.Add(New clsView(206, "viewGISDaten", sbView.ToString, eDBMS.ODBC))
    End Sub

    ''' <summary>
    ''' Default property, so callers can write views(i) to fetch the entry at position i.
    ''' </summary>
    Default Public ReadOnly Property View(ByVal Index As Integer) As clsView
        Get
            ' An out-of-range index returns Nothing instead of raising. With the 12 entries the
            ' constructor adds, indices 0 to 11 return entries, and 12 or -1 return Nothing. Or
            ' evaluates both comparisons, which has no side effects here.
            If Index > (Me.Count - 1) Or Index < 0 Then
                Return Nothing
            Else
                Return _Views(Index)
            End If
        End Get
    End Property

    ''' <summary>
    ''' Reads the live list, so the count reflects any changes made through the public _Views field.
    ''' </summary>
    Public ReadOnly Property Count As Integer
        Get
            Return _Views.Count
        End Get
    End Property
End Class
