''' <summary>
''' Keeps a fixed list of foreign-key definitions, filled by the constructor with two constraints
''' for table version 206, and exposes them by index and count.
''' </summary>
Public Class clsConstraints

    Public _Constraints As New List(Of clsConstraint)

    Public Sub New()
        _Constraints.Clear()
        _Constraints.Add(New clsConstraint(206, "tblAufnahme", "GUID_Aufnahme", "tblAufnahmeDetails", "GUID_Aufnahme"))
        _Constraints.Add(New clsConstraint(206, "tblGeometrie", "GUID_Ort", "tblGeometrieDetails", "GUID_Ort"))
    End Sub

    Default ReadOnly Property Constraint(Index As Integer) As clsConstraint
        Get
            ' Any index outside 0 to Count - 1 returns Nothing instead of throwing.
            If Index > Count - 1 Or Index < 0 Then Return Nothing
            Return _Constraints.Item(Index)
        End Get
    End Property

    ReadOnly Property Count As Integer
        Get
            Return _Constraints.Count
        End Get
    End Property
End Class
