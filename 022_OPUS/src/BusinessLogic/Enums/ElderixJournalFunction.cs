namespace OPUS.BusinessLogic.Enums
{
    public enum ElderixJournalFunction
    {
        /// <summary>
        /// None is zero, the default for an unset value. Members are numbered in list order, so
        /// inserting one shifts every value after it.
        /// </summary>
        None
        , CommunicationDocument
        , CommunicationTemplate
        , CommunicationTemplates
        , CommunicationTemplatesEdit
        , DentalJournalPrintout
        , Epicrisis
        , EpicrisisEndodontics
        , EpicrisisGeneral
        , EpicrisisParodBarGraph
        , EpicrisisParodVisibleTeeth
        , EpicrisisReceived
        , EpicrisisSurgery
        , EpicrisisTrauma
        , Epidemiology
        , ExaminationAndTreatmentRecommendations
        , ExportedInvoiceHistory
        , ExternalRemitanceResponse
        , GetReferal
        , NewDeviation
        , OpenDeviation
        , PerioChartNew
        , PrintPatientLetter
        , PrintReceiptOrInvoice
        , PrintReceipOrInvoicetDetailed
        , ReceivedReferal
        , SendReferal
        , Xray
        // 056's main window opens the record under these names: the plain view, the record for its printout, the detailed
        // receipt or invoice (the names above under another spelling).
        , View = None
        , OpenJournalForPrint = DentalJournalPrintout
        , PrintReceiptOrInvoiceDetailed = PrintReceipOrInvoicetDetailed
    }
}
