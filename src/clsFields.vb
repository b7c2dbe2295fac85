Partial Public Class clsFields


    Private _Table As clsTable

    Public _Fields As List(Of clsField)

    Private _Index As Dictionary(Of String, clsField)
    Private _IndexAnzahl As Integer


    ''' <summary>
    ''' Marks existing columns for autocomplete, matching names ordinally and ignoring case. It must
    ''' run after the columns are added to _Fields. A name with no matching column is skipped
    ''' silently, and a Nothing array does nothing.
    ''' </summary>
    Private Sub SetIntelliSense(ParamArray Feldnamen() As String)
        If Feldnamen Is Nothing = False Then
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

        If IsCloudDB = True Then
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
            _Fields.Add(New clsField(_Table.TableName, "Flag_Service", "Synchronisierung", System.Type.GetType("System.Boolean")) With {
                        .DefaultValue = "0",
                                                      .ExcludeIndex = ExcludeIndex,
                                                      .ExcludeIndexOnAccess = ExcludeIndexOnAccess,
                                                      .ExcludeIndexOnOracle = ExcludeIndexOnOracle})
            _Fields.Add(New clsField(_Table.TableName, "Date_Create", "Erstelldatum", System.Type.GetType("System.DateTime")) With {
                        .ExcludeIndex = ExcludeIndex,
                        .ExcludeIndexOnAccess = ExcludeIndexOnAccess,
                        .ExcludeIndexOnOracle = ExcludeIndexOnOracle})
            _Fields.Add(New clsField(_Table.TableName, "Date_Insert", "Einfügedatum", System.Type.GetType("System.DateTime")) With {
                        .ExcludeIndex = ExcludeIndex,
                        .ExcludeIndexOnAccess = ExcludeIndexOnAccess,
                        .ExcludeIndexOnOracle = ExcludeIndexOnOracle})
            _Fields.Add(New clsField(_Table.TableName, "Date_Changed", "Änderungsdatum", System.Type.GetType("System.DateTime")) With {
                        .ExcludeIndex = ExcludeIndex,
                        .ExcludeIndexOnAccess = ExcludeIndexOnAccess,
                        .ExcludeIndexOnOracle = ExcludeIndexOnOracle})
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
                Case 13 : Caption = "Modul: BatBase"
                Case 14 : Caption = "Modul: BirdBase"
                Case 15 : Caption = "Modul 15"
            End Select

            _Fields.Add(New clsField(_Table.TableName, "Modul_" & i, Caption, System.Type.GetType("System.Boolean")) With {
                        .ExcludeIndex = ExcludeIndex,
                        .ExcludeIndexOnAccess = ExcludeIndexOnAccess,
                        .ExcludeIndexOnOracle = ExcludeIndexOnOracle})
        Next

    End Sub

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

        _Fields.Add(New clsField(_Table.TableName, "Flag_Deleted", "Gelöscht", System.Type.GetType("System.Boolean")) With {
                    .AllowNull = AllowNull,
                    .ExcludeIndex = ExcludeIndex,
                    .ExcludeIndexOnAccess = ExcludeIndexOnAccess,
                    .ExcludeIndexOnOracle = ExcludeIndexOnOracle})

    End Sub

    Private Sub AddField_Deprecated(Optional ByVal ExcludeIndex As Boolean = False,
                                    Optional ByVal ExcludeIndexOnAccess As Boolean = False,
                                    Optional ByVal ExcludeIndexOnOracle As Boolean = False)

        ' Flag_Deprecated keeps the clsField defaults for nullability and default value.
        _Fields.Add(New clsField(_Table.TableName, "Flag_Deprecated", "Veraltet", System.Type.GetType("System.Boolean")) With {
                    .ExcludeIndex = ExcludeIndex,
                    .ExcludeIndexOnAccess = ExcludeIndexOnAccess,
                    .ExcludeIndexOnOracle = ExcludeIndexOnOracle})

    End Sub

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

        _Fields.Add(New clsField(_Table.TableName, sFieldPrefix & "_English", sFieldPrefix & "_English", System.Type.GetType("System.String")) With {
                    .ExcludeIndex = ExcludeIndex,
                    .ExcludeIndexOnAccess = ExcludeIndexOnAccess,
                    .ExcludeIndexOnOracle = ExcludeIndexOnOracle,
                    .FieldLength = FieldLength,
                    .FieldCaption = sFieldPrefix & " (English)"})

        _Fields.Add(New clsField(_Table.TableName, sFieldPrefix & "_French", sFieldPrefix & "_French", System.Type.GetType("System.String")) With {
                    .ExcludeIndex = ExcludeIndex,
                    .ExcludeIndexOnAccess = ExcludeIndexOnAccess,
                    .ExcludeIndexOnOracle = ExcludeIndexOnOracle,
                    .FieldLength = FieldLength,
                    .FieldCaption = sFieldPrefix & " (French)"})

        _Fields.Add(New clsField(_Table.TableName, sFieldPrefix & "_Spanish", sFieldPrefix & "_Spanish", System.Type.GetType("System.String")) With {
                    .ExcludeIndex = ExcludeIndex,
                    .ExcludeIndexOnAccess = ExcludeIndexOnAccess,
                    .ExcludeIndexOnOracle = ExcludeIndexOnOracle,
                    .FieldLength = FieldLength,
                    .FieldCaption = sFieldPrefix & " (Spanish)"})

    End Sub


End Class
