''' <summary>
''' Holds one ADODB recordset and creates an empty one on first read if none has been assigned.
''' </summary>
Class Jr
    Private _rs As ADODB.Recordset
    Public Property rs() As ADODB.Recordset
        Get
            If _rs Is Nothing Then
                _rs = New ADODB.Recordset
            End If
            Return _rs
        End Get
        Set(ByVal value As ADODB.Recordset)
            _rs = value
        End Set
    End Property
End Class
