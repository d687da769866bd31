Option Strict Off
Option Explicit On
' Left out: members moved unchanged out of JOURNAL1.2.vb; they wait for members of left-out code UserID; what stands nowhere: DoRefreshDentalForms, GetRightText, SetRefundRateOrthoIs (ShowFordelningText's Icelandic orthodontic rate: no
' Icelandic orthodontic refund rate stands anywhere, so it is not written; modIslandsk's SetRefundRateIs, OpusIsTRRefundText and
' OpusIsTRRefundOrthoText stand since s7-L, and a scratch build with a rate in place builds ShowFordelningText, ProcessJournalRow
' and IterateJournalRows).
' Re-checked s7-T (with today's forms in): 3 wait, none compiles yet; first errors: GetISO3950SiteText: BC30451 'GetRightText' is not declared; SetNewTooth: BC30455 Argument not specified for parameter 'sender' of 'Public Overloads Sub DoRefreshDentalForms(sender As Object,; ShowFordelningText: BC30451 'SetRefundRateOrthoIs' is not declared.
Imports OPUS.General
Imports System.Reflection
Imports OPUS.Global
Imports OPUS.BusinessLogic.Migrated.OPUS.General
Imports Microsoft.VisualBasic.Compatibility

Partial Module JOURNAL1
End Module
