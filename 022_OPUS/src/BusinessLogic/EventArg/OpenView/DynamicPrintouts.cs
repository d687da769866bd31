namespace OPUS.BusinessLogic.EventArg.OpenView
{
    /// <summary>
    /// Numbering starts at 1, so a default zero matches no printout. Keep the explicit values if
    /// they are stored.
    /// </summary>
    public enum DynamicPrintouts
    {
        IMPLANT_REPORT_FIN = 1,
        ADVERSE_REPORT_NO = 2,
        // 007's Journal asks for the implant report and the new adverse report under these names.
        CreateImplantPrintout = IMPLANT_REPORT_FIN,
        CreateNewAdverseReport = ADVERSE_REPORT_NO,
        // 006's frmDynamicPrintouts (stored as the number in DynamicPrintouts.ReportType) names them so.
        ImplantReport = IMPLANT_REPORT_FIN,
        AdverseReaction = ADVERSE_REPORT_NO
    }
}
