Option Strict Off
Option Explicit On
' Journal's members and names for the Swedish subscription's
' STB row that CreateSeDentalCareContractSTBRecord's menu handler makes (Journal.Procedures.vb), and the edition code UtgK
' that mnuChangeEHFReference_Click compares objNet.Utg1 with (Journal.Helpers.vb).
Imports OPUS.Global

Partial Public Class Journal
    Inherits OPUS.UI.General.frmBase

    ''' <summary>
    ''' The subscription's STB row: the special dental-care subsidy (STB) the found journal row used (its RefTB, as the
    ''' row menu's EndreSTB sets it) is written on the patient's dental care contract, as frmJrLinje's ATB sibling
    ''' CreateSeDentalCareContractATBRecord writes the ATB: through the dental service's CreateSeSubscriptionATBRecord, with
    ''' no ATB, on the claim patient (FinnTVRPID) of the contract message and subscription (Abonnement) given.
    ''' </summary>
    Private Function CreateSeDentalCareContractSTBRecord(ByVal patientID As Integer, ByVal seDentalCareContractMessageID As Integer, ByVal abonnementID As Integer) As Boolean
        Dim globalInstance As OpusGlobal = OpusGlobal.Instance()
        Dim stbAmount As Decimal = CDec(DataKonv.IkkeNullTall(objJr.rs.Fields("RefTB").Value))
        Dim recordText As String = "Ersättningsbegäran abonnemang, STB " & stbAmount & " utnyttjat"
        Dim ASID As Integer = Svensk.FinnTVRPID(-32000)
        Dim ok As Boolean = globalInstance.DentalWebService.CreateSeSubscriptionATBRecord(pubWID, pubCID, patientID, ASID, recordText, recordText, globalInstance.ActiveUser.UserID,
                                                                                           0, 0, seDentalCareContractMessageID, abonnementID, stbAmount)
        VelgFraBase(True, False)
        Return ok
    End Function

End Class

''' <summary>
''' Edition codes of objNet.Utg1 (049's Application.Utg1) that Journal names. No file gives Ledsaga_uten_utgutter's code:
''' the EHF reference (the electronic invoice between organisations) is the organisation edition's, the code Application.Utg1
''' gives Norway's V2 (the edition whose invoices print the organisation number, Norsk.SkrivNoSamleregning14.vb).
''' </summary>
Public Enum UtgK As Short
    Ledsaga_uten_utgutter = 2
End Enum
