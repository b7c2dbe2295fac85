' Declares the contract a database back end must meet. It reports which DBMS a connection belongs
' to, runs a query into a DataSet or a statement returning an Integer, resolves a schema name, and
' maps a .NET type to a column type string for a given DBMS. Connections and transactions are
' passed as Object.
Imports NORNERIO.Standard.BaseClasses.Enums

Public Interface IDataBaseAccess
    Function DBMS(ByVal Connection As Object) As eDBMS
    Function GetDataSet(ByVal Connection As Object, ByVal sSQL As String, Optional ByVal nCommandTimeout As Integer = 0, Optional ByVal Transaction As Object = Nothing) As DataSet
    Function Execute(ByVal Connection As Object, ByVal sSQL As String, Optional ByVal nCommandTimeout As Integer = 0, Optional ByVal Transaction As Object = Nothing) As Integer
    Function GetSchemaName(ByVal Connection As Object, Optional ByVal sTable As String = "", Optional ByVal Transaction As Object = Nothing) As String
    Function GetSQLDataType(ByVal DataType As System.Type, ByVal DBMS As eDBMS, Optional ByVal SQLFieldType As String = "", Optional ByVal TextField_Length As Integer = 255, Optional ByVal TextField_UseUniCodeText As Boolean = False, Optional ByVal NumberField_Length As Integer = 18, Optional ByVal NumberField_Precision As Integer = 8, Optional ByVal Oracle_MemoAsCLOB As Boolean = True) As String
End Interface
