''' <summary>
''' Holds a single name string exposed through a read-write Name property.
''' </summary>
Class Wkr
    Private vName As String

    Public Property Name() As String
        Get
            Return vName
        End Get
        Set(ByVal Value As String)
            vName = Value
        End Set
    End Property

End Class
