' Plain data holder for one multi-index definition: name, table name, the index SQL text, target
' DBMS and table version, plus the flags IsUnique and IsDeleteIndexOnCheck, which both start as
' False. No member here builds or runs SQL; the properties only store and return what callers set.
' All values except TableVersion can be changed after construction.
Imports NORNERIO.Standard
Imports NORNERIO.Standard.BaseClasses
Imports NORNERIO.Standard.BaseClasses.Enums
Imports NORNERIO.MultiBaseCS

Public Class clsMultiIndex
    Private _DBMS As eDBMS
    Private _Name As String = ""
    Private _TableName As String = ""
    Private _MultiIndexSQL As String = ""
    Private _IsDeleteIndexOnCheck As Boolean = False
    Private _IsUnique As Boolean = False
    Private _TableVersion As Integer = 0

    Property DBMS As eDBMS
        Get
            Return Me._DBMS
        End Get
        Set(ByVal value As eDBMS)
            Me._DBMS = value
        End Set
    End Property

    Property Name As String
        Get
            Return Me._Name
        End Get
        Set(ByVal value As String)
            Me._Name = value
        End Set
    End Property

    Property TableName As String
        Get
            Return Me._TableName
        End Get
        Set(ByVal value As String)
            Me._TableName = value
        End Set
    End Property

    Property MultiIndexSQL As String
        Get
            Return Me._MultiIndexSQL
        End Get
        Set(ByVal value As String)
            Me._MultiIndexSQL = value
        End Set
    End Property

    Property IsDeleteIndexOnCheck As Boolean
        Get
            Return Me._IsDeleteIndexOnCheck
        End Get
        Set(ByVal value As Boolean)
            Me._IsDeleteIndexOnCheck = value
        End Set
    End Property

    Property IsUnique As Boolean
        Get
            Return Me._IsUnique
        End Get
        Set(ByVal Value As Boolean)
            Me._IsUnique = Value
        End Set
    End Property

    ''' <summary>
    ''' There is no setter, so the version is fixed once the constructor has run, and a different
    ''' version needs a new instance.
    ''' </summary>
    ReadOnly Property TableVersion As Integer
        Get
            Return Me._TableVersion
        End Get
    End Property


    ''' <summary>
    ''' Omitting DBMS leaves it at eDBMS.Null. Passing Nothing for the strings replaces
    ''' their empty-string defaults, because no check is made.
    ''' </summary>
    Public Sub New(ByVal TableVersion As Integer, ByVal Name As String, ByVal TableName As String, ByVal MultiIndexSQL As String, Optional ByVal DBMS As eDBMS = eDBMS.Null)
        ' The backing field is written directly because TableVersion is read-only. The other
        ' values go through their property setters, which store them unchanged.
        Me._TableVersion = TableVersion
        Me.Name = Name
        Me.TableName = TableName
        Me.MultiIndexSQL = MultiIndexSQL
        Me.DBMS = DBMS
    End Sub
End Class
