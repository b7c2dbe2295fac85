''' <summary>
''' Creates the tables named on the command line (all tables when none is named) in a PostgreSQL
''' database, or adds the columns that an existing table lacks, then indexes the new columns.
''' "--cloud" writes the cloud layout. The connection string comes from CONNECTION_STRING.
''' </summary>
Module Program

    ''' <summary>
    ''' Returns 1 if any named table is unknown or any create, add or index step fails, otherwise 0.
    ''' A failure only sets bFailed, so the loop still goes on to the tables after it.
    ''' </summary>
    Function Main(ByVal args As String()) As Integer
        ' If CONNECTION_STRING is not set, a local default connection is used.
        Dim sConnection As String = If(Environment.GetEnvironmentVariable("CONNECTION_STRING"), "Host=127.0.0.1;Username=postgres;Database=postgres")
        ' "--cloud" is a switch, not a table name, so it is taken out before the names are looked
        ' up.
        Dim liNames As List(Of String) = args.Where(Function(s) s <> "--cloud").ToList
        Dim oTables As New clsTables
        Dim bFailed As Boolean = False

        ' Sets the shared layout flag of clsTables before any table below is looked up, so the
        ' fields it hands out follow the chosen layout.
        If args.Contains("--cloud") Then clsTables.cIsCloudDB = True
        ' With no names given, every table of oTables is processed in index order.
        If liNames.Count = 0 Then liNames = Enumerable.Range(0, oTables.Count).Select(Function(i) oTables(i).TableName).ToList

        ' clsFunctions sends all of its SQL through this shared object, which must be set before
        ' CreateTable, CreateField or CreateIndex. The tests show these throw
        ' InvalidOperationException while it is Nothing.
        clsFunctions.DataBaseAccess = New PostgreSQLAccess
        Using oCnn As New NpgsqlConnection(sConnection)
            oCnn.Open()
            For Each sName As String In liNames
                Dim oTable As clsTable = oTables.TableByName(sName)
                If oTable Is Nothing Then
                    Console.WriteLine(sName & ": no such table")
                    bFailed = True
                    Continue For
                End If

                ' Nothing means the table is missing. An empty list means the table exists but has
                ' no columns.
                Dim liColumns As List(Of String) = ExistingColumns(oCnn, oTable.TableName)
                Dim liCreated As New List(Of clsField)
                Dim sDone As String
                If liColumns Is Nothing Then
                    If clsFunctions.CreateTable(oTable, oCnn) Then
                        ' Every field of a new table counts as created, so all of them can get
                        ' indexes below.
                        liCreated.AddRange(Enumerable.Range(0, oTable.Fields.Count).Select(Function(i) oTable.Fields(i)))
                        sDone = "table created"
                    Else
                        sDone = "table not created"
                        bFailed = True
                    End If
                Else
                    For i As Integer = 0 To oTable.Fields.Count - 1
                        ' ExistingColumns returns lower-case names, so the field name is lowered
                        ' before comparing; "GUID_Daten" matches "guid_daten". A column that fails
                        ' is not added to liCreated and so gets no index.
                        If liColumns.Contains(oTable.Fields(i).FieldName.ToLower) Then Continue For
                        If clsFunctions.CreateField(oTable, oTable.Fields(i), oCnn) Then
                            liCreated.Add(oTable.Fields(i))
                        Else
                            bFailed = True
                        End If
                    Next
                    sDone = If(liCreated.Count = 0, "nothing to do", "columns added: " & String.Join(", ", liCreated.Select(Function(f) f.FieldName)))
                End If

                Dim nIndexes As Integer = 0
                ' Only the columns created in this run are indexed, and fields marked ExcludeIndex
                ' are skipped.
                For Each oField As clsField In liCreated.Where(Function(f) Not f.ExcludeIndex)
                    If clsFunctions.CreateIndex(oTable, oField, oCnn) Then
                        nIndexes += 1
                    Else
                        bFailed = True
                    End If
                Next
                Console.WriteLine(oTable.TableName & ": " & sDone & If(liCreated.Count > 0, ", " & nIndexes & " indexes", ""))
            Next
        End Using

        Return If(bFailed, 1, 0)
    End Function

    ''' <summary>
    ''' The lower-case column names of the table in the current schema, or Nothing where the
    ''' table does not exist.
    ''' </summary>
    Private Function ExistingColumns(ByVal oCnn As NpgsqlConnection, ByVal sTableName As String) As List(Of String)
        ' The LEFT JOIN still yields one row, with a NULL attname, for a table without user
        ' columns. attnum > 0 leaves out system columns, the attisdropped test leaves out dropped
        ' ones, and relkind 'r' keeps ordinary tables only.
        Using oCommand As New NpgsqlCommand("SELECT a.attname FROM pg_class c JOIN pg_namespace n ON n.oid = c.relnamespace " &
                                            "LEFT JOIN pg_attribute a ON a.attrelid = c.oid AND a.attnum > 0 AND NOT a.attisdropped " &
                                            "WHERE n.nspname = current_schema() AND c.relname = @table AND c.relkind = 'r'", oCnn)
            ' PostgreSQL folds unquoted identifiers to lower case, so the name is lowered before
            ' it is matched against relname.
            oCommand.Parameters.AddWithValue("table", sTableName.ToLower)
            Using oReader As NpgsqlDataReader = oCommand.ExecuteReader()
                ' Stays Nothing when no row is read, which tells the caller the table does not
                ' exist.
                Dim liColumns As List(Of String) = Nothing
                While oReader.Read()
                    If liColumns Is Nothing Then liColumns = New List(Of String)
                    If Not oReader.IsDBNull(0) Then liColumns.Add(oReader.GetString(0))
                End While
                Return liColumns
            End Using
        End Using
    End Function

End Module
