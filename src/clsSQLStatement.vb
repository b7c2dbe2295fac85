' Holds one SQL statement together with its table version, an optional table name, the target
' database system (MySQL unless given) and a stage from eWorkTime. All values come from the
' constructors or properties, and the class executes nothing itself.
Imports NORNERIO.Standard.BaseClasses.Enums

Public Class clsSQLStatement

#Region "Declarations"

  Private _DBMS As eDBMS = eDBMS.MySQL
  Private _SQLStatement As String = ""
  Private _TableName As String = ""
  ''' <summary>
  ''' Neither constructor sets this, so every new statement starts at AfterSpecialFunctions until
  ''' WorkTime is assigned.
  ''' </summary>
  Private _WorkTime As eWorkTime = eWorkTime.AfterSpecialFunctions
  Private _TableVersion As Integer = 0

#End Region

#Region "Constructor"

  Public Sub New(ByVal TableVersion As Integer, ByVal SQLStatement As String, Optional DBMS As eDBMS = eDBMS.MySQL)
    Me._TableVersion = TableVersion
    Me._SQLStatement = SQLStatement
    Me._DBMS = DBMS
  End Sub

  ''' <summary>
  ''' Only this overload sets TableName; the other one leaves it as an empty string.
  ''' </summary>
  Public Sub New(ByVal TableVersion As Integer, ByVal SQLStatement As String, ByVal TableName As String, Optional DBMS As eDBMS = eDBMS.MySQL)
    Me._TableVersion = TableVersion
    Me._SQLStatement = SQLStatement
    Me._TableName = TableName
    Me._DBMS = DBMS
  End Sub

#End Region

#Region "Properties"

  Public Enum eWorkTime
    BeforeTableStructure = 1
    AfterTableStructure = 2
    BeforeSpecialFunctions = 3
    AfterSpecialFunctions = 4
  End Enum

  Public Property DBMS As eDBMS
    Get
      Return _DBMS
    End Get
    Set(value As eDBMS)
      _DBMS = value
    End Set
  End Property

  Public Property SQLStatement As String
    Get
      Return _SQLStatement
    End Get
    Set(value As String)
      _SQLStatement = value
    End Set
  End Property

  Public Property TableName As String
    Get
      Return _TableName
    End Get
    Set(value As String)
      _TableName = value
    End Set
  End Property

  Public Property WorkTime As eWorkTime
    Get
      Return _WorkTime
    End Get
    Set(value As eWorkTime)
      _WorkTime = value
    End Set
  End Property

  ''' <summary>
  ''' Read-only, so the version is fixed by the constructor and cannot change afterwards.
  ''' </summary>
  Public ReadOnly Property TableVersion As Integer
    Get
      Return _TableVersion
    End Get
  End Property

#End Region

End Class
