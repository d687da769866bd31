namespace OPUS.Main
{
    public enum  FKClaimMode
    {
        RegularValidateSubmit = 1,
        ValidatePreAssessment = 2,
        PreAssessmentValidateSubmit = 3,
        ValidateCostEstimate = 4,
        ValidateOnly = 5,
        AfterCheck = 6,
        PreAssessmentSTBValidateSubmit = 7,
        LiveMode = 8
    }

    /// <summary>
    /// Negative values are problem states and positive values are OK states; each OK variant at n
    /// pairs with the problem at -n.
    /// </summary>
    public enum FKClaimTreatedType
    {
        MissingPaymentSpec = -3,
        AlreadyInvoiced = -2,
        None = -1,
        OK = 1,
        OK_AlreadyInvoiced = 2,
        OK_MissingPaymentSpec = 3
    }

    /// <summary>
    /// 221, 321 and 327, 427 pair the same problem across groups of response codes, so the numbers
    /// are kept rather than renumbered.
    /// </summary>
    public enum FKErrorResponseCode
    {
        None = -1,
        Unknown = 0,
        PatientNotFound = 221,
        PatientNotFoundValidation = 321,
        NotEnoughABTValidation = 327,
        NotEnoughABTSubmit = 427
    }

    public enum FKResoponseType
    {
        None = 0,
        Payment = 1,
        PreAssessment = 2,
        Claim = 3,
        Subscription = 4,
        TestRoundTrip = 5,
        Error = 6,
        ReverseClaim = 7,
        SendAttachmentResponse = 8,
        PreAssessmentSTB = 9,
        ReverseClaim2 = 10
    }

    public enum FKResponseResultType
    {
        None = 0,
        OK = 1,
        NotOk = 2,
        TechnicalError = 3,
        ManualHandling = 4,
        PartiallyApproved = 5,
        PartOfSubscription = 6,
        OKByManual = 7,
        FKInternalError = 8,
        StatusLDeclinedDueToLateSubmission = 9
    }

    public enum FKRfrStatus
    {
        Approved = 1,
        Declined = 2,
        ManualHandling = 3
    }

    /// <summary>
    /// Powers of two so several fields can be requested at once, although the enum carries no Flags
    /// attribute; 0 is no field.
    /// </summary>
    public enum MaterialData
    {
        None = 0,
        ArticleID = 1,
        ArticleNumber = 2,
        ArticleName = 4,
        RegDate = 8,
        ManufacturerDate = 16,
        ExpireDate = 32,
        BatchID = 64,
        Manufacturer = 128
    }

    public enum PreAssessmentClaimStatusType
    {
        None = 0,
        Saved = 1,
        Submitted = 2,
        SavedAsTVR = 3
    }

    public enum ReportAlternateType
    {
        None = 0,
        Color = 1,
        Line = 2,
        // The names 067's rptDynamicDataset callers (007, 018, 006) set; they stood nowhere, values new:
        // UseColor and AlternateRow shade every other row, AlternateALine draws a line under each row,
        // Horizontal2 under every second row.
        UseColor = 3,
        AlternateRow = 4,
        AlternateALine = 5,
        Horizontal2 = 6
    }
}
