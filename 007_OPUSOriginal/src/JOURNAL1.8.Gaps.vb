' Left out: members moved unchanged out of JOURNAL1.8.vb; they wait for members of left-out code CheckDeleteEconomicSoftware, CheckDeleteInvoice, CheckDeletePayments, ReCalculateRestAmount, RolledBackRecord; what stands nowhere: EKSTERN_AVREGNING, FORSKUDDSBETALING.
' Re-checked s7-T (with today's forms in): 1 wait, none compiles yet; first errors: DeletePartialInvoice: BC30451 'EKSTERN_AVREGNING' is not declared.
Imports Microsoft.VisualBasic.Compatibility

Partial Module JOURNAL1
End Module
