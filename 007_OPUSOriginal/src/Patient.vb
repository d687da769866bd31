''' <summary>
''' Holds the sex values Onyx compares with a patient's Sex.
''' </summary>
Friend Class Patient

    ' Onyx reads it: the values are those of MainActor.Sex (022's Functions.SetSex:
    ' 1 = man, 2 = woman).
    Public Enum SexEnum As Byte
        Male = 1
        Female = 2
    End Enum

End Class
