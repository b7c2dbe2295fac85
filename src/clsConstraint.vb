''' <summary>
''' Holds one foreign-key link from a primary table field to a foreign table field, together with
''' the table version it belongs to and delete and update cascade flags, both on by default.
''' </summary>
Public Class clsConstraint

    Property PrimaryTableName As String = ""
    Property PrimaryFieldName As String = ""
    Property ForeignTableName As String = ""
    Property ForeignFieldName As String = ""
    Property OnDeleteCascade As Boolean = True
    Property OnUpdateCascade As Boolean = True

    ReadOnly Property ConstraintName As String = ""
	ReadOnly Property TableVersion As Integer = 0

	Sub New(TableVersion As Integer, PrimaryTableName As String, PrimaryFieldName As String, ForeignTableName As String, ForeignFieldName As String, Optional OnDeleteCascade As Boolean = True, Optional OnUpdateCascade As Boolean = True, Optional ConstraintName As String = "")
		_TableVersion = TableVersion
		Me.PrimaryTableName = PrimaryTableName
		Me.PrimaryFieldName = PrimaryFieldName
		Me.ForeignFieldName = ForeignFieldName
		Me.ForeignTableName = ForeignTableName
		Me.OnDeleteCascade = OnDeleteCascade
		Me.OnUpdateCascade = OnUpdateCascade

		If Not ConstraintName.Trim = "" Then
			_ConstraintName = ConstraintName.Trim
		Else
			' A blank or whitespace-only name falls back to FK_ plus the primary table and field,
			' so tblAufnahme and GUID_Aufnahme give FK_tblAufnahme_GUID_Aufnahme.
			_ConstraintName = "FK_" & PrimaryTableName & "_" & PrimaryFieldName
		End If

	End Sub
End Class
