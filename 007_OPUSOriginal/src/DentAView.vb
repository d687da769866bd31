Partial Module DentAView

    Public Function HentAntallBilder(ByVal PID As Integer) As Short

    End Function

End Module
