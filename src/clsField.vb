' Describes one table column: its table, name, caption and .NET type, plus flags for visibility,
' nullability, indexing, Unicode and SQL typing. Several getters derive their result from DataType
' instead of returning the stored value, and when DataType is Nothing they return False, 0 or an
' empty string.
Option Explicit On
Option Strict On

Imports NORNERIO.MultiBaseCS

Public Class clsField

    'Base Informations
    Public Property TableName As String = ""
    Public Property FieldName As String = ""
    Public Property FieldCaption As String = ""
    Public Property DataType As Type = Nothing

    'Properties
    Public Property DefaultVisible As Boolean = False
    Public Property SQLField As Boolean = True
    Public Property IsIntelliSense As Boolean = False
    Public Property AllowNull As Boolean = True
    Public Property ExcludeIndex As Boolean = False
    Public Property ExcludeIndexOnAccess As Boolean = False
    Public Property ExcludeIndexOnOracle As Boolean = False
    Public Property IsUniqueIndex As Boolean = False
    Public Property IsDeleteIndexOnCheck As Boolean = False
    Public Property IsUnicodeField As Boolean = False
    Public Property Decimal_Length As Integer = 0
    Public Property Decimal_Precision As Integer = 0
    Public Property Oracle_MemoAsCLOB As Boolean = True
    Public Property FieldSQLType As String = ""

    Public ReadOnly Property IsColumnNumeric As Boolean
        Get
            If DataType Is Nothing Then Return False
            ' The type is passed by its full name, such as "System.Int32".
            Return clsFunctions.IsColumnNumeric(DataType.FullName)
        End Get
    End Property

    'Infos frame Properties
    Public Property FieldLength As Integer
        Get
            If DataType Is Nothing Then Return 0
            ' The stored length, 255 by default, is returned only for System.String; any other
            ' type reports 0 even after a value has been set.
            Select Case DataType.FullName.ToLower.Trim
                Case "system.string"
                    Return _FieldLength
                Case Else
                    Return 0
            End Select
        End Get
        Set(ByVal value As Integer)
            _FieldLength = value
        End Set
    End Property
    Private _FieldLength As Integer = 255

    Public Property IndexName As String
        Get
            ' A blank stored name falls back to the name built from TableName and FieldName, and
            ' that name is not shortened. A stored name of 35 characters comes back as its first
            ' 30.
            If _IndexName.Trim = "" Then
                Return clsFunctions.GetIndexName(Me.TableName, Me.FieldName)
            Else
                If _IndexName.Length < 31 Then
                    Return _IndexName
                Else
                    Return _IndexName.Substring(0, 30)
                End If
            End If
        End Get
        Set(ByVal value As String)
            _IndexName = value
        End Set
    End Property

    Private _IndexName As String = ""

    Public Property DefaultValue As String
        Get
            ' An explicit value wins and is returned trimmed.
            If _DefaultValue.Trim <> "" Then Return _DefaultValue.Trim
            If DataType Is Nothing Then Return ""
            Select Case DataType.FullName.ToLower.Trim
                Case "system.boolean"
                    Return "0"
                Case "system.int32", "system.int64"
                    ' Only Int32 or Int64 fields whose name starts with "ID_" in any case default
                    ' to "0", so "id_order" gives "0" and "Amount" gives "".
                    If Me.FieldName.ToUpper.Trim.StartsWith("ID_") Then
                        Return "0"
                    Else
                        Return ""
                    End If
                Case Else
                    Return ""
            End Select
        End Get
        Set(ByVal value As String)
            _DefaultValue = value
        End Set
    End Property

    Private _DefaultValue As String = ""

    'Constructors
    Public Sub New(ByVal TableName As String, ByVal FieldName As String, ByVal FieldCaption As String, ByVal DataType As Type)
        ' Every other property keeps its initializer.
        Me.FieldName = FieldName
        Me.FieldCaption = FieldCaption
        Me.DataType = DataType
        Me.TableName = TableName
    End Sub

End Class
