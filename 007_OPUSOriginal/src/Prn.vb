''' <summary>
''' Declares the type Prn; this declaration adds no members of its own.
''' </summary>
Class Prn

End Class
