''' <summary>
''' A recording IDataBaseAccess for the tests: it answers the DBMS, the schema name and a column
''' type (the .NET type's name), keeps every SQL text that Execute receives and returns Result.
''' </summary>
Public Class RecordingDataBaseAccess
    Implements IDataBaseAccess

    ''' <summary>
    ''' Returned by DBMS whatever connection is passed, so a test chooses the dialect the code under
    ''' test sees just by setting this property.
    ''' </summary>
    Public Property TargetDBMS As eDBMS
    Public Property Schema As String = ""
    Public Property Result As Integer = 0
    ''' <summary>
    ''' Created once per instance and never cleared here, so it keeps statements in call order
    ''' across every Execute call on that object.
    ''' </summary>
    Public ReadOnly Property Executed As New List(Of String)
    ''' <summary>
    ''' Raised by one on each GetSchemaName call, so a test can check how often the schema was
    ''' looked up.
    ''' </summary>
    Public Property SchemaQueries As Integer = 0

    Public Function DBMS(ByVal Connection As Object) As eDBMS Implements IDataBaseAccess.DBMS
        Return TargetDBMS
    End Function

    Public Function GetDataSet(ByVal Connection As Object, ByVal sSQL As String, Optional ByVal nCommandTimeout As Integer = 0, Optional ByVal Transaction As Object = Nothing) As System.Data.DataSet Implements IDataBaseAccess.GetDataSet
        ' Any path that reads data fails the test with an exception rather than working on an
        ' empty result.
        Throw New NotSupportedException()
    End Function

    Public Function Execute(ByVal Connection As Object, ByVal sSQL As String, Optional ByVal nCommandTimeout As Integer = 0, Optional ByVal Transaction As Object = Nothing) As Integer Implements IDataBaseAccess.Execute
        Executed.Add(sSQL)
        ' Result defaults to 0, which the caller sees as zero affected rows.
        Return Result
    End Function

    Public Function GetSchemaName(ByVal Connection As Object, Optional ByVal sTable As String = "", Optional ByVal Transaction As Object = Nothing) As String Implements IDataBaseAccess.GetSchemaName
        SchemaQueries += 1
        Return Schema
    End Function

    Public Function GetSQLDataType(ByVal DataType As System.Type, ByVal DBMS As eDBMS, Optional ByVal SQLFieldType As String = "", Optional ByVal TextField_Length As Integer = 255, Optional ByVal TextField_UseUniCodeText As Boolean = False, Optional ByVal NumberField_Length As Integer = 18, Optional ByVal NumberField_Precision As Integer = 8, Optional ByVal Oracle_MemoAsCLOB As Boolean = True) As String Implements IDataBaseAccess.GetSQLDataType
        ' The DBMS and all length, precision and Unicode options are ignored: System.String gives
        ' "String" and Integer gives "Int32", so generated DDL holds plain .NET type names.
        Return DataType.Name
    End Function

End Class
