' ImpKontroll: the answer of the patient import's check windows (frmFRImpKontroll, frmImpKontroll2), which
' leave their answer in it for the import that opened them: Imp_New (register the imported patient as new), Imp_Update
' (update the existing patient the window's ID names); both False skips the patient.
Friend Module ImpKontrollAnswer
    Friend Structure ImpKontrollType
        Public Imp_New As Boolean
        Public Imp_Update As Boolean
    End Structure

    Friend ImpKontroll As ImpKontrollType
End Module
