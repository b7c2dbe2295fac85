Imports NORNERIO.Standard
Imports NORNERIO.Standard.BaseClasses
Imports NORNERIO.MultiBaseCS

Partial Public Class clsFields

    Default Public ReadOnly Property Field(ByVal Index As Integer) As clsField
        Get
            ' An out-of-range index returns Nothing instead of throwing.
            If Index > Count - 1 Or Index < 0 Then
                Return Nothing
            Else
                Return _Fields(Index)
            End If
        End Get
    End Property

#Region "Index-Beschleunigung für Feldnamenzugriff"

    ''' <summary>
    ''' Keys are trimmed and lower case. With duplicate names, the first field wins. A Nothing
    ''' FieldName throws NullReferenceException.
    ''' </summary>
    Private Function FeldImIndex(ByVal FieldName As String) As clsField
        Dim oField As clsField = Nothing

        ' The cached index is rebuilt only when it does not exist yet or the field count differs
        ' from the count recorded at the last build, so repeated lookups cost one dictionary
        ' probe.
        If _Index Is Nothing OrElse _IndexAnzahl <> _Fields.Count Then
            Dim oIndex As New Dictionary(Of String, clsField)(StringComparer.Ordinal)
            For i As Integer = 0 To _Fields.Count - 1
                ' Normalizing here and again in the lookup below makes matching ignore surrounding
                ' spaces and case, e.g. " Kunde " and "KUNDE" both become "kunde".
                Dim Key As String = _Fields(i).FieldName.Trim.ToLower
                If Not oIndex.ContainsKey(Key) Then
                    oIndex.Add(Key, _Fields(i))
                End If
            Next
            _Index = oIndex
            ' Recording the count ties the cache to the list size checked above.
            _IndexAnzahl = _Fields.Count
        End If

        ' On a miss TryGetValue leaves oField as Nothing, so callers get Nothing rather than an
        ' exception.
        _Index.TryGetValue(FieldName.Trim.ToLower, oField)
        Return oField
    End Function
#End Region

    Default Public ReadOnly Property Field(ByVal FieldName As String) As clsField
        Get
            Return FeldImIndex(FieldName)
        End Get
    End Property

    Public ReadOnly Property Count As Integer
        Get
            Return _Fields.Count
        End Get
    End Property

    Public ReadOnly Property Contains(ByVal FieldName As String) As Boolean
        Get
            ' Goes through the same normalized index, so this check may trigger a rebuild.
            Return FeldImIndex(FieldName) IsNot Nothing
        End Get
    End Property
End Class
