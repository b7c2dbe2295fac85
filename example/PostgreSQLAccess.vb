''' <summary>
''' The part a calling program supplies: IDataBaseAccess for PostgreSQL through Npgsql. The
''' connection and transaction that the library hands on are an NpgsqlConnection and an
''' NpgsqlTransaction (or Nothing).
''' </summary>
Public Class PostgreSQLAccess
    Implements IDataBaseAccess

    Public Function DBMS(ByVal Connection As Object) As eDBMS Implements IDataBaseAccess.DBMS
        Return eDBMS.PostgreSQL
    End Function

    Public Function GetDataSet(ByVal Connection As Object, ByVal sSQL As String, Optional ByVal nCommandTimeout As Integer = 0, Optional ByVal Transaction As Object = Nothing) As DataSet Implements IDataBaseAccess.GetDataSet
        Dim oDataSet As New DataSet
        Using oAdapter As New NpgsqlDataAdapter(NewCommand(Connection, sSQL, nCommandTimeout, Transaction))
            oAdapter.Fill(oDataSet)
        End Using
        Return oDataSet
    End Function

    ''' <summary>
    ''' Returns the number of rows affected, 0 for DDL, and -1 (the library's failure) after
    ''' printing the provider's error.
    ''' </summary>
    Public Function Execute(ByVal Connection As Object, ByVal sSQL As String, Optional ByVal nCommandTimeout As Integer = 0, Optional ByVal Transaction As Object = Nothing) As Integer Implements IDataBaseAccess.Execute
        Try
            Using oCommand As NpgsqlCommand = NewCommand(Connection, sSQL, nCommandTimeout, Transaction)
                Return Math.Max(oCommand.ExecuteNonQuery(), 0)
            End Using
        Catch ex As NpgsqlException
            Console.WriteLine("  error: " & ex.Message & " [" & sSQL & "]")
            Return -1
        End Try
    End Function

    Public Function GetSchemaName(ByVal Connection As Object, Optional ByVal sTable As String = "", Optional ByVal Transaction As Object = Nothing) As String Implements IDataBaseAccess.GetSchemaName
        Using oCommand As NpgsqlCommand = NewCommand(Connection, "SELECT current_schema()", 0, Transaction)
            Return CStr(oCommand.ExecuteScalar())
        End Using
    End Function

    Public Function GetSQLDataType(ByVal DataType As System.Type, ByVal DBMS As eDBMS, Optional ByVal SQLFieldType As String = "", Optional ByVal TextField_Length As Integer = 255, Optional ByVal TextField_UseUniCodeText As Boolean = False, Optional ByVal NumberField_Length As Integer = 18, Optional ByVal NumberField_Precision As Integer = 8, Optional ByVal Oracle_MemoAsCLOB As Boolean = True) As String Implements IDataBaseAccess.GetSQLDataType
        Select Case DataType.FullName
            Case "System.Guid" : Return "uuid"
            Case "System.Int32" : Return "integer"
            ' smallint, because the library writes DEFAULT(0) and DEFAULT(1) for Boolean columns.
            Case "System.Boolean" : Return "smallint"
            Case "System.DateTime" : Return "timestamp"
            Case "System.Double" : Return "double precision"
            Case "System.Decimal" : Return If(NumberField_Length > 0, "numeric(" & NumberField_Length & "," & NumberField_Precision & ")", "numeric")
            ' PostgreSQL stores all text as Unicode, so TextField_UseUniCodeText changes nothing.
            Case "System.String" : Return If(TextField_Length > 0, "varchar(" & TextField_Length & ")", "text")
            Case Else : Throw New NotSupportedException("No PostgreSQL column type for " & DataType.FullName)
        End Select
    End Function

    Private Shared Function NewCommand(ByVal Connection As Object, ByVal sSQL As String, ByVal nCommandTimeout As Integer, ByVal Transaction As Object) As NpgsqlCommand
        Return New NpgsqlCommand(sSQL, CType(Connection, NpgsqlConnection), CType(Transaction, NpgsqlTransaction)) With {.CommandTimeout = nCommandTimeout}
    End Function

End Class
