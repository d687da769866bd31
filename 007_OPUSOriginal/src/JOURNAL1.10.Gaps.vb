' Left out: members moved unchanged out of JOURNAL1.10.vb; they wait for members of left-out code DeleteInvoiceAndOtherPayer, TypeOfCoin; what stands nowhere: AboDato, FinnOgResetRenter, HasPatientPaidSioCorrection, Opuslanguage, SumPayments.
' Re-checked s7-T (with today's forms in): 1 wait, none compiles yet; first errors: ReverseInvoice: BC30451 'HasPatientPaidSioCorrection' is not declared.
Imports System.Data.SqlClient
Imports OPUS.Main
Imports OPUS.[Global]
Imports OPUS.UI.General
Imports ADODB
Imports Microsoft.VisualBasic.Compatibility
Imports BL = OPUS.BusinessLogic
Imports GalbemexLink = OPUS.GalbemexLink

Partial Module JOURNAL1
End Module
