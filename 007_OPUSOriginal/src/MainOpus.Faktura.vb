' MainOpus.DKIsYdernrOK and modFaktura.EDIFakturaType, for MainOpus.StartFakturering and StartBetaling ("Dansk versjon -
' kontroll av at yderperson er satt": in Denmark they stop before any window when the active provider has no yder
' number, which the provider's ProviderID holds, "YderNo in Denmark" in 070's EmployeeActor) and the invoicing window
' frmFaktKont's FakturaType (the 90-account's single bills of a scheme year from 2009 on, once without and once with an
' electronic settlement).
Imports OPUS.UI.General

Partial Public Module MainOpus
    Public Function DKIsYdernrOK() As Boolean
        If Trim(objWkr.ProviderID & "") <> "" Then Return True
        UserMessage.ShowWarning("Ydernummer mangler for behandleren.")
        Return False
    End Function
End Module

Partial Public Module modFaktura
    ' new: the two kinds of single bill StartFakturering opens frmFaktKont for
    Public Enum EDIFakturaType As Integer
        Vanlig = 0 ' new: without an electronic settlement (TKassen.RegningGuid null)
        EDI = 1 ' new: with an electronic settlement
    End Enum
End Module
