Imports NORNERIO.Standard.BaseClasses.Enums

Public Class clsDeletedObject

    ''' <summary>
    ''' Name des gelöschten Objektes in der Datenbank
    ''' </summary>
    Property Name As String = ""

    ''' <summary>
    ''' Tabellenname zu dem das gelöschte Element gehört.
    ''' </summary>
    Property TableName As String = ""

    ''' <summary>
    ''' Datenbanksystem, in dem das Objekt gelöscht werden soll.
    ''' </summary>
    Property DBMS As eDBMS = eDBMS.Null

    Enum eType
        Table = 1
        Field = 2
        Index = 3
        View = 4
		Constraint = 5
		Trigger = 6
	End Enum

	''' <summary>
	''' The update phase is numbered 1 to 3. WorkTime defaults to AfterSpecialFunctions (2).
	''' </summary>
	Enum eWorkTime
		BeforeTableStructure = 1
		AfterSpecialFunctions = 2
		AfterTableStructure = 3
	End Enum

	''' <summary>
	''' In welcher Phase des Versions-Updates soll das Objekt gelöscht werden?
	''' </summary>
	Property WorkTime As eWorkTime = eWorkTime.AfterSpecialFunctions

	ReadOnly Property Type As eType
	ReadOnly Property TableVersion As Integer = 0

    ''' <summary>
    ''' TableVersion and Type can only be set here. If omitted, TableName stays "" and DBMS stays eDBMS.Null.
    ''' WorkTime keeps AfterSpecialFunctions unless it is set after construction.
    ''' </summary>
    Sub New(TableVersion As Integer, Type As eType, Name As String, Optional TableName As String = "", Optional DBMS As eDBMS = eDBMS.Null)
        _TableVersion = TableVersion
        _Type = Type
        Me.Name = Name
        Me.TableName = TableName
        Me.DBMS = DBMS
    End Sub
End Class
