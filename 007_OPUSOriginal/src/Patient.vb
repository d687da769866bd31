''' <summary>
''' This declaration adds no members or behaviour to Patient.
''' </summary>
Friend Class Patient

End Class
