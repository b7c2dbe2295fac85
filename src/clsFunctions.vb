' Turns table and field definitions (clsTable, clsField) into DDL statements and runs them through
' the IDataBaseAccess the caller assigns to DataBaseAccess. It also offers small lookups: whether
' a type name counts as numeric, German state names, index names and a field's Unicode flag.
' CreateTable, CreateField and CreateIndex each fetch the access object via Access, resolve a
' schema prefix and build the SQL in a StringBuilder with branches per eDBMS. Each reports success
' when Execute returns a value above -1. IsUnicodeField keeps its answers in a shared thread-safe
' dictionary and consults clsTables only on a cache miss.
Imports NORNERIO.Standard
Imports NORNERIO.Standard.BaseClasses
Imports NORNERIO.Standard.BaseClasses.Enums
Imports NORNERIO.MultiBaseCS

Public Class clsFunctions
    ''' <summary>Abstraktionsschicht für Datenbankzugriffe. Muss von Aufrufprogramm gesetzt werden.</summary>
    Public Shared Property DataBaseAccess As IDataBaseAccess

    ''' <summary>
    ''' Guard shared by the three Create methods, so an unset DataBaseAccess fails at once with a
    ''' clear message rather than with a NullReferenceException deeper in SQL building.
    ''' </summary>
    Private Shared Function Access() As IDataBaseAccess
        If DataBaseAccess Is Nothing Then
            Throw New InvalidOperationException("clsFunctions.DataBaseAccess wurde nicht gesetzt. Das aufrufende Programm muss beim Start eine Umsetzung von IDataBaseAccess hinterlegen.")
        End If
        Return DataBaseAccess
    End Function

    ''' <summary>
    ''' The name is compared trimmed and lowercased, so " System.Int32 " matches. Booleans count as
    ''' numeric here, Nothing returns False, and every name not listed (strings, dates, objects)
    ''' returns False.
    ''' </summary>
    Public Shared Function IsColumnNumeric(ByVal DataTypeFullName As String) As Boolean
        If DataTypeFullName Is Nothing Then
            Return False
        End If

        Select Case DataTypeFullName.Trim.ToLower()
            Case "system.int", "system.int16", "system.int32", "system.int64",
                 "system.integer", "system.bit", "system.boolean", "system.double",
                 "system.single", "system.decimal", "system.byte"
                Return True
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' D yields "Deutschland". Any value outside the listed members yields an empty string instead
    ''' of raising an error.
    ''' </summary>
    Public Shared Function GetBundeslandName(ByVal Bundesland As eBundeslaender) As String
        Select Case Bundesland
            Case eBundeslaender.BW
                Return "Baden-Württemberg"
            Case eBundeslaender.BY
                Return "Bayern"
            Case eBundeslaender.BER
                Return "Berlin"
            Case eBundeslaender.BB
                Return "Brandenburg"
            Case eBundeslaender.HB
                Return "Bremen"
            Case eBundeslaender.D
                Return "Deutschland"
            Case eBundeslaender.HH
                Return "Hamburg"
            Case eBundeslaender.HE
                Return "Hessen"
            Case eBundeslaender.MV
                Return "Mecklenburg-Vorpommern"
            Case eBundeslaender.NI
                Return "Niedersachsen"
            Case eBundeslaender.NW
                Return "Nordrhein-Westfalen"
            Case eBundeslaender.RP
                Return "Rheinland-Pfalz"
            Case eBundeslaender.SL
                Return "Saarland"
            Case eBundeslaender.SA
                Return "Sachsen"
            Case eBundeslaender.ST
                Return "Sachsen-Anhalt"
            Case eBundeslaender.SH
                Return "Schleswig-Holstein"
            Case eBundeslaender.TH
                Return "Thüringen"
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' Only this class can reach this cache, and no code here removes entries, so an answer, once
    ''' stored, is returned for the life of the process.
    ''' </summary>
    Private Shared ReadOnly _IsUnicodeField As New Concurrent.ConcurrentDictionary(Of String, Boolean)(StringComparer.Ordinal)

    ''' <summary>
    ''' Prüft, ob ein Feld in der Tabellendefinition als Unicode (nVARCHAR)-Feld gekennzeichnet ist.
    ''' </summary>
    ''' <param name="sTableName">Name der enthaltenen Tabelle</param>
    ''' <param name="sFieldName">Name des Feldes</param>
    ''' <returns>Unicode oder nicht Unicode</returns>
    Public Shared Function IsUnicodeField(ByVal sTableName As String, ByVal sFieldName As String) As Boolean
        ' The key is the trimmed, lowercased table and field name plus clsTables.cIsCloudDB, so
        ' cloud and non-cloud answers are cached separately. For example, ("Kunden ", "Name") with
        ' cIsCloudDB False gives "kunden|name|False". Nothing for either name throws here because
        ' Trim is called on it.
        Dim Key As String = sTableName.Trim.ToLower & "|" & sFieldName.Trim.ToLower & "|" & clsTables.cIsCloudDB.ToString
        Dim result As Boolean

        If _IsUnicodeField.TryGetValue(Key, result) Then
            Return result
        End If

        result = IsUnicodeField_Ermitteln(sTableName, sFieldName)
        ' Two threads may both miss and compute the value. TryAdd makes the later insert a no-op
        ' instead of an exception, and each thread returns the result it computed.
        _IsUnicodeField.TryAdd(Key, result)
        Return result
    End Function

    ''' <summary>
    ''' Runs on a cache miss. It builds a fresh clsTables, looks the table up by name and scans its
    ''' fields with a trimmed, case-insensitive comparison. An unknown table or field returns False,
    ''' and IsUnicodeField caches that False as well.
    ''' </summary>
    Private Shared Function IsUnicodeField_Ermitteln(ByVal sTableName As String, ByVal sFieldName As String) As Boolean
        Dim oTable As clsTable
        Dim oField As clsField
        Dim i As Integer

        oTable = New clsTables().TableByName(sTableName)

        If oTable Is Nothing Then
            Return False
        Else
            For i = 0 To oTable.Fields.Count - 1
                oField = oTable.Fields(i)
                If oField.FieldName.Trim.ToLower = sFieldName.Trim.ToLower Then
                    Return oField.IsUnicodeField
                End If
            Next
            Return False
        End If
    End Function

    ''' <summary>
    ''' Builds "I_" + the table name without its first three characters (at most 12 of the rest) +
    ''' "_" + the field name, capped at 30 characters. For example, table "TBLKUNDENSTAMMDATEN" and
    ''' field "PLZ" give "I_KUNDENSTAMMD_PLZ". A table name shorter than three characters makes
    ''' Substring throw.
    ''' </summary>
    Public Shared Function GetIndexName(ByVal sTableName As String, ByVal sFieldName As String) As String
        Dim sbIndexName As New Text.StringBuilder

        sbIndexName.Append("I_")
        ' At exactly 15 characters, Substring(3) also returns 12 characters, so both branches
        ' agree at the boundary.
        If sTableName.Length > 15 Then
            sbIndexName.Append(sTableName.Substring(3, 12) & "_")
        Else
            sbIndexName.Append(sTableName.Substring(3) & "_")
        End If
        sbIndexName.Append(sFieldName)

        ' Names of up to 30 characters are returned whole, and anything longer is cut to its first
        ' 30.
        If sbIndexName.Length < 31 Then
            Return sbIndexName.ToString
        Else
            Return sbIndexName.ToString.Substring(0, 30)
        End If
    End Function

    ''' <summary>
    ''' Emits one CREATE TABLE containing the fields in their list order, followed by an optional
    ''' PRIMARY KEY clause. Whether a failing statement throws or yields -1 is decided by the
    ''' IDataBaseAccess implementation.
    ''' </summary>
    Public Shared Function CreateTable(ByVal oTable As clsTable, ByVal oCnn As Object, Optional ByVal oTrans As Object = Nothing, Optional ByVal CommandTimeOut As Integer = 0,
                                       Optional ByVal Schema As String = "") As Boolean
        Dim ExeAccess As IDataBaseAccess = Access()
        Dim SQL As New Text.StringBuilder

        ' A Schema passed in is used verbatim, so it must already end in a dot. Only a looked-up
        ' name gets the dot appended here.
        If Schema.Trim = "" Then
            Schema = ExeAccess.GetSchemaName(oCnn, "MultiBaseCS", oTrans)
            If Not Schema.Trim = "" Then Schema = Schema & "."
        End If

        Dim oFields As clsFields
        Dim oField As clsField
        Dim DefaultValue As String
        ' On MSSQL any schema, passed or looked up, is replaced by "dbo.". CreateField and
        ' CreateIndex do not do this and keep the resolved schema.
        If ExeAccess.DBMS(oCnn) = eDBMS.MSSQL Then Schema = "dbo."

        SQL.Append("CREATE TABLE ")
        SQL.Append(Schema & oTable.TableName & " (")

        '** Felder anhängen
        oFields = oTable.Fields
        For i As Integer = 0 To oFields.Count - 1
            oField = oFields(i)
            '** Geometrie-Felder werden nur bei MSSQL und Oracle angelegt.
            If oField.FieldSQLType.Trim.ToUpper = "GEOMETRY" Then
                Select Case ExeAccess.DBMS(oCnn)
                    Case eDBMS.MSSQL, eDBMS.Oracle
                    Case Else : Continue For
                End Select
            End If

            Select Case ExeAccess.DBMS(oCnn)
                ' Only SQLite wraps the column name in square brackets; the other systems get the
                ' name bare.
                Case eDBMS.SQLite
                    ' GetSQLDataType receives the CLR type, DBMS, SQL type, length, Unicode flag,
                    ' decimal settings and CLOB option, and returns the column's type text.
                    SQL.Append("[" & oField.FieldName & "] " & ExeAccess.GetSQLDataType(oField.DataType, ExeAccess.DBMS(oCnn), oField.FieldSQLType, oField.FieldLength, oField.IsUnicodeField, oField.Decimal_Length, oField.Decimal_Precision, oField.Oracle_MemoAsCLOB) & " ")
                Case Else
                    SQL.Append(oField.FieldName & " " & ExeAccess.GetSQLDataType(oField.DataType, ExeAccess.DBMS(oCnn), oField.FieldSQLType, oField.FieldLength, oField.IsUnicodeField, oField.Decimal_Length, oField.Decimal_Precision, oField.Oracle_MemoAsCLOB) & " ")
            End Select

            Select Case ExeAccess.DBMS(oCnn)
                ' On Oracle an explicit default wins, and GETDATE() in any case or spacing becomes
                ' SYSDATE. Without a default, a Boolean field gets DEFAULT(0), and the null clause
                ' follows the default.
                Case eDBMS.Oracle
                    If Not oField.DefaultValue.Trim = "" Then
                        DefaultValue = oField.DefaultValue
                        If DefaultValue.Trim.ToUpper = "GETDATE()" Then DefaultValue = "SYSDATE"
                        SQL.Append(" DEFAULT(" & DefaultValue & ")")
                    ElseIf oField.DataType.FullName.ToLower = "system.boolean" Then
                        SQL.Append(" DEFAULT(0)")
                    End If

                    If oField.AllowNull Then
                        SQL.Append(" NULL")
                    Else
                        SQL.Append(" NOT NULL")
                    End If
                ' Same pattern as Oracle, except that GETDATE() becomes NOW().
                Case eDBMS.MySQL
                    If Not oField.DefaultValue.Trim = "" Then
                        DefaultValue = oField.DefaultValue
                        If DefaultValue.Trim.ToUpper = "GETDATE()" Then DefaultValue = "NOW()"
                        SQL.Append(" DEFAULT(" & DefaultValue & ")")
                    ElseIf oField.DataType.FullName.ToLower = "system.boolean" Then
                        SQL.Append(" DEFAULT(0)")
                    End If

                    If oField.AllowNull Then
                        SQL.Append(" NULL")
                    Else
                        SQL.Append(" NOT NULL")
                    End If
                ' On SQLite, Boolean fields are always NOT NULL, even when AllowNull is set. The
                ' null clause comes before DEFAULT, and the default has no parentheses, so
                ' GETDATE() becomes CURRENT_TIMESTAMP.
                Case eDBMS.SQLite
                    If oField.AllowNull AndAlso Not oField.DataType.FullName.ToLower = "system.boolean" Then
                        SQL.Append(" NULL")
                    Else
                        SQL.Append(" NOT NULL")
                    End If

                    DefaultValue = oField.DefaultValue
                    If DefaultValue.Trim.ToUpper = "GETDATE()" Then DefaultValue = "CURRENT_TIMESTAMP"
                    If Not oField.DefaultValue.Trim = "" Then
                        SQL.Append(" DEFAULT " & DefaultValue)
                    ElseIf oField.DataType.FullName.ToLower = "system.boolean" Then
                        SQL.Append(" DEFAULT 0")
                    End If
                ' Covers MSSQL, PostgreSQL and any other value. The default is written verbatim
                ' except on PostgreSQL, so MSSQL keeps GETDATE() as given.
                Case Else
                    DefaultValue = oField.DefaultValue
                    If ExeAccess.DBMS(oCnn) = eDBMS.PostgreSQL AndAlso DefaultValue.Trim.ToUpper = "GETDATE()" Then DefaultValue = "CURRENT_TIMESTAMP"
                    If Not DefaultValue.Trim = "" Then
                        SQL.Append(" DEFAULT(" & DefaultValue & ")")
                    ElseIf oField.DataType.FullName.ToLower = "system.boolean" Then
                        SQL.Append(" DEFAULT(0)")
                    End If

                    If oField.AllowNull Then
                        SQL.Append(" NULL")
                    Else
                        SQL.Append(" NOT NULL")
                    End If
            End Select
            ' The separator is written only between fields, so a skipped last geometry field
            ' leaves a trailing ", ": PRIMARY KEY follows it, or it is cut off below when there is none.
            If i < oFields.Count - 1 Then
                SQL.Append(", ")
            End If
        Next

        '** Primary Key anhängen
        If Not oTable.PrimaryKeyDefinition.Trim = "" Then
            ' The check runs on the trimmed text, so the ", " left by a skipped last field is
            ' recognised and no second comma is added. For example, "[A] INTEGER NOT NULL, "
            ' becomes "[A] INTEGER NOT NULL, PRIMARY KEY (A))".
            If Not SQL.ToString.Trim.EndsWith(",") Then
                SQL.Append(", ")
            End If
            SQL.Append("PRIMARY KEY (" & oTable.PrimaryKeyDefinition.Trim & ")")
        ElseIf SQL.ToString.EndsWith(", ") Then
            SQL.Length -= 2
        End If
        SQL.Append(")")

        ' With every field skipped and no primary key, the statement is "CREATE TABLE name ()",
        ' which is still sent to Execute.
        Return ExeAccess.Execute(oCnn, SQL.ToString, CommandTimeOut, oTrans) > -1
    End Function

    ''' <summary>
    ''' Adds one column with ALTER TABLE ... ADD, using the same type and default rules as
    ''' CreateTable.
    ''' </summary>
    Public Shared Function CreateField(ByVal oTable As clsTable, ByVal oField As clsField, ByVal oCnn As Object, Optional ByVal oTrans As Object = Nothing, Optional ByVal CommandTimeOut As Integer = 0,
                                       Optional ByVal Schema As String = "") As Boolean
        Dim ExeAccess As IDataBaseAccess = Access()
        Dim SQL As New Text.StringBuilder

        If Schema.Trim = "" Then
            Schema = ExeAccess.GetSchemaName(oCnn, "MultiBaseCS", oTrans)
            If Not Schema.Trim = "" Then Schema = Schema & "."
        End If

        Dim DefaultValue As String

        ' Matches only the exact text "GEOMETRY", without the trimming and upper-casing that
        ' CreateTable applies. A skipped geometry field returns True although nothing was
        ' executed.
        Select Case oField.FieldSQLType
            Case "GEOMETRY"
                Select Case ExeAccess.DBMS(oCnn)
                    Case eDBMS.MSSQL, eDBMS.Oracle
                    Case Else
                        '** Geometrie-Felder werden nur bei MSSQL und Oracle angelegt.
                        Return True
                End Select
        End Select

        SQL.Append("ALTER TABLE ")
        SQL.Append(Schema & oTable.TableName & " ")
        SQL.Append("ADD ")
        SQL.Append(oField.FieldName & " ")
        SQL.Append(ExeAccess.GetSQLDataType(oField.DataType, ExeAccess.DBMS(oCnn), oField.FieldSQLType, oField.FieldLength, oField.IsUnicodeField, oField.Decimal_Length, oField.Decimal_Precision, oField.Oracle_MemoAsCLOB) & " ")

        ' SQLite again gets defaults without parentheses. Every other DBMS falls into Case Else,
        ' where the GETDATE() translations are applied one after another.
        Select Case ExeAccess.DBMS(oCnn)
            ' SQLite defaults are written without parentheses, and GETDATE() becomes
            ' CURRENT_TIMESTAMP.
            Case eDBMS.SQLite
                DefaultValue = oField.DefaultValue
                If DefaultValue.Trim.ToUpper = "GETDATE()" Then DefaultValue = "CURRENT_TIMESTAMP"
                If Not oField.DefaultValue.Trim = "" Then
                    SQL.Append(" DEFAULT " & DefaultValue)
                ElseIf oField.DataType.FullName.ToLower = "system.boolean" Then
                    SQL.Append(" DEFAULT 0")
                End If
            Case Else
                DefaultValue = oField.DefaultValue
                If ExeAccess.DBMS(oCnn) = eDBMS.PostgreSQL AndAlso DefaultValue.Trim.ToUpper = "GETDATE()" Then DefaultValue = "CURRENT_TIMESTAMP"
                ' As in CreateTable, Oracle gets SYSDATE and MySQL NOW().
                If ExeAccess.DBMS(oCnn) = eDBMS.Oracle AndAlso DefaultValue.Trim.ToUpper = "GETDATE()" Then DefaultValue = "SYSDATE"
                If ExeAccess.DBMS(oCnn) = eDBMS.MySQL AndAlso DefaultValue.Trim.ToUpper = "GETDATE()" Then DefaultValue = "NOW()"
                If Not DefaultValue.Trim = "" Then
                    SQL.Append(" DEFAULT(" & DefaultValue & ")")
                ElseIf oField.DataType.FullName.ToLower = "system.boolean" Then
                    SQL.Append(" DEFAULT(0)")
                End If
        End Select

        ' Here the null clause comes after the default on every DBMS, SQLite included. Unlike
        ' CreateTable, a SQLite Boolean field may be NULL when AllowNull is set.
        If oField.AllowNull Then
            SQL.Append(" NULL")
        Else
            SQL.Append(" NOT NULL")
        End If

        Return ExeAccess.Execute(oCnn, SQL.ToString, CommandTimeOut, oTrans) > -1
    End Function

    ''' <summary>
    ''' Creates a single-column index named oField.IndexName. It returns True without executing
    ''' anything for geometry fields outside MSSQL and Oracle, for string fields with FieldLength 0
    ''' and for System.Object fields.
    ''' </summary>
    Public Shared Function CreateIndex(ByVal oTable As clsTable, ByVal oField As clsField, ByVal oCnn As Object, Optional ByVal oTrans As Object = Nothing, Optional ByVal CommandTimeOut As Integer = 0,
                                       Optional ByVal Schema As String = "") As Boolean
        Dim ExeAccess As IDataBaseAccess = Access()
        Dim SQL As New Text.StringBuilder
        Dim bIsSpatial, bIsNumeric As Boolean
        Dim DataTypeName As String

        bIsSpatial = False
        bIsNumeric = False

        If oField.FieldSQLType.Trim.ToLower = "geometry" Then
            bIsSpatial = True
        End If

        If bIsSpatial Then
            Select Case ExeAccess.DBMS(oCnn)
                Case eDBMS.MSSQL, eDBMS.Oracle
                Case Else : Return True ' Kein räumlicher Index für die übrigen Datenbanken
            End Select
        End If

        If oField.IsColumnNumeric Then
            bIsNumeric = True
        End If

        ' Applies only to fields that are neither spatial nor numeric according to
        ' oField.IsColumnNumeric. Dates and other types fall through to Case Else and are indexed.
        If Not bIsSpatial And Not bIsNumeric Then
            DataTypeName = oField.DataType.FullName.Trim.ToLower
            Select Case DataTypeName
                Case "system.string"
                    If oField.FieldLength = 0 Then
                        Return True
                    End If
                Case "system.object"
                    Return True
                Case Else
            End Select
        End If

        ' The schema is resolved only after the early exits, so skipped fields cause no schema
        ' lookup.
        If Schema.Trim = "" Then
            Schema = ExeAccess.GetSchemaName(oCnn, "MultiBaseCS", oTrans)
            If Not Schema.Trim = "" Then Schema = Schema & "."
        End If

        SQL.Append("CREATE ")
        If oField.IsUniqueIndex Then SQL.Append("UNIQUE ")

        ' Only MSSQL gets the SPATIAL keyword. Oracle marks a spatial index through the INDEXTYPE
        ' clause further down instead.
        If bIsSpatial And ExeAccess.DBMS(oCnn) = eDBMS.MSSQL Then SQL.Append("SPATIAL  ")
        SQL.Append("INDEX ")
        SQL.Append(oField.IndexName & " ")

        SQL.Append("ON ")
        SQL.Append(Schema & oTable.TableName & " ")

        Select Case ExeAccess.DBMS(oCnn)
            Case eDBMS.Oracle
                If bIsSpatial Then
                    SQL.Append("(" & oField.FieldName & ") INDEXTYPE IS MDSYS.SPATIAL_INDEX")
                Else
                    SQL.Append("(" & oField.FieldName & ")")
                End If
            ' The spatial branch here is reached only on MSSQL, since other systems returned
            ' earlier. Every such index gets the same fixed bounding box from -10000000 to
            ' 10000000 on both axes.
            Case Else
                If bIsSpatial Then
                    SQL.Append("(" & oField.FieldName & ") WITH (BOUNDING_BOX=(-10000000,-10000000,10000000,10000000))")
                Else
                    SQL.Append("(" & oField.FieldName & ")")
                End If
        End Select

        Return ExeAccess.Execute(oCnn, SQL.ToString, CommandTimeOut, oTrans) > -1
    End Function

End Class
