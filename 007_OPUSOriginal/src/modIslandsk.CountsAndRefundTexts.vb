Option Strict Off
Option Explicit On
' modIslandsk's members that Journal calls, beside the module's Icelandic siblings: the orthodontic refund rate (read
' where the rates are read: the record settings, group 5000, beside ISSjukraName/ISSjukraPass; no file gives a number),
' the counters of the settle button (over the same journal lines as Norsk's) and the two checks of
' ValidateIsCompensation.
Partial Module modIslandsk

    ''' <summary>
    ''' The Icelandic applications the settle button offers: the same journal lines as Norsk.AntallTSoknader.
    ''' </summary>
    Public Function AntallTSoknaderIs(ByRef tillegg As Boolean, ByVal b1 As Boolean, ByVal b2 As Boolean, ByVal b3 As Boolean, ByVal RID As Integer, ByVal PID As Integer, ByVal refType As Norsk.OpusNRefType, ByVal b4 As Boolean, ByVal b5 As Boolean) As Integer
        Return Norsk.AntallTSoknader(tillegg, b1, b2, b3, RID, PID, refType, b4, b5)
    End Function

    ''' <summary>
    ''' The Icelandic settlements (oppgjor True) or claims the settle button offers: the same journal lines as
    ''' Norsk.AntallTRegninger, reversed lines left out.
    ''' </summary>
    Public Function AntallTRegningerIs(ByRef delvis As Boolean, ByVal oppgjor As Boolean, ByVal b1 As Boolean, ByVal RID As Integer, ByVal PID As Integer, ByVal b2 As Boolean, ByVal b3 As Boolean) As Integer
        Return Norsk.AntallTRegninger(delvis, oppgjor, b1, RID, PID, b2, b3, Norsk.LinjeTyper.IkkeTilbakefort)
    End Function

    ''' <summary>
    ''' Sjukra refused the line (not approved, nothing granted) while it asks for a refund: it becomes a line without
    ''' Sjukra cover, without asking.
    ''' </summary>
    Public Function NeedsNoSjukraAdjustment(ByVal result As OPUS.BusinessLogic.Entities.Sjukra.SjukraValidationResult, ByVal row As OPUS.BusinessLogic.Entities.Sjukra.SjukraTreatment) As Boolean
        Return Not result.IsApproved AndAlso result.ApprovedAmount = 0 AndAlso row.RequestedCompensation > 0
    End Function

    ''' <summary>
    ''' Sjukra approved another amount than the line asks for (or says the compensation needs adjusting): the user is
    ''' asked whether to take Sjukra's amount.
    ''' </summary>
    Public Function NeedsAdjustment(ByVal result As OPUS.BusinessLogic.Entities.Sjukra.SjukraValidationResult, ByVal row As OPUS.BusinessLogic.Entities.Sjukra.SjukraTreatment) As Boolean
        Return result.CompensationAdjustmentNeeded OrElse (result.IsApproved AndAlso result.ApprovedAmount <> row.RequestedCompensation)
    End Function

    ''' <summary>
    ''' rptJournal's legend of the Icelandic refund classes (1-12): a class's short and long text. No text of the
    ''' classes stands anywhere, so both are its name, as OpusIsTRRefundText gives it.
    ''' </summary>
    Public Function OpusIsShortRefundText(ByVal RefClass As OPUS.BusinessLogic.Migrated.OPUS.General.PatientClassIs) As String
        Return OpusIsTRRefundText(RefClass)
    End Function

    Public Function OpusIsRefundText(ByVal RefClass As OPUS.BusinessLogic.Migrated.OPUS.General.PatientClassIs) As String
        Return OpusIsTRRefundText(RefClass)
    End Function

End Module
