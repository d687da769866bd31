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
        LiveMode = 8,
        // The names 018's frmTVR2008 pieces use for the same modes (the same claim screen layout:
        // SetRegularValidateSubmitGUI, SetPreAssessmentValidateSubmitGUI, SetAfterCheckGUI; New and Plan/PlanSend
        // send the treatment date resp. the planned treatment date, as 022's facades do for RegularValidateSubmit
        // resp. the pre-assessment modes)
        SendAll = RegularValidateSubmit,
        New = RegularValidateSubmit,
        Plan = ValidatePreAssessment,
        PlanSend = PreAssessmentValidateSubmit,
        PreAssessmentSendAll = PreAssessmentValidateSubmit,
        ViewForgetout = AfterCheck,
        // new: modes frmTVR2008's pieces test that have no counterpart here (a correction opened from the
        // correction tab, the first sent pre-assessment, the report kinds DA/AP/EU/TP, central assessment,
        // reminder, pre-assessment opened from the claim list)
        Correction = 9,
        CorrectionSend = 10,
        PA = 11,
        AP = 12,
        TP = 13,
        EU = 14,
        DA = 15,
        CentralAssessment = 16,
        Reminder = 17,
        PreAssessment = 18,
        // new: the modes the openers of a stored claim pass (018 frmSeFKPatientActor: View, ViewCorrected for a
        // claim with a pre-assessment status; frmPaymentSpecification: V1); frmTVR2008 keeps its default layout for them
        View = 19,
        ViewCorrected = 20,
        V1 = 21,
        // The modes 018's frmTVR2008List opens a stored claim in: a correction case (the correction mode) and a
        // claim without pre-assessment (the view mode frmSeFKPatientActor opens such a claim in)
        TreatmentCorrection = Correction,
        DeliveredReceived = View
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
        OK_MissingPaymentSpec = 3,
        // The names 018's frmTVR2008List uses: its menus set -2 (existing payment specification) and -3 (missing);
        // the invoice run handles -3 rows "setting the flag to 3" (AlreadyHandledNoTwice) and -2 rows to 2
        // (AlreadyHandledNo); the grid shows KN/MN for the open ones, KJ/MJ for the handled ones and J for a handled
        // claim (Created, TotalTreated as a payment specification marks it)
        ArchiveKeep = AlreadyInvoiced,
        ArchiveRemove = MissingPaymentSpec,
        ArcivedJ = OK_AlreadyInvoiced,
        ArcivedDelete = OK_MissingPaymentSpec,
        AlreadyHandledNo = OK_AlreadyInvoiced,
        AlreadyHandledNoTwice = OK_MissingPaymentSpec,
        Created = OK,
        TotalTreated = OK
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
        NotEnoughABTSubmit = 427,
        // The names 018's frmTVR2008 pieces use: getError maps 221/321 to IncorrectSubmitter and 327 to
        // IncorrectDiagnosisCode; ResetATB_InForm reads 327 as No_ATB ("Tandvårdsbidrag går ej att använda")
        Undefined = Unknown,
        fkUnknown = Unknown,
        IncorrectSubmitter = PatientNotFound,
        IncorrectDiagnosisCode = NotEnoughABTValidation,
        No_ATB = NotEnoughABTValidation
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
        ReverseClaim2 = 10,
        // The names 022's TandenGetMessage_V5 (TandenFacade.V5.ConnectivityAndContracts.cs) stores the answer kinds under; the
        // readers (GetSubmitClaimResponse_V4, GetAttachmentResponse_V4 ...) read the same answers under these
        SubmitClaim = Claim,
        PreAssesmentClaim = PreAssessment,
        SubscriptionDentalCare = Subscription,
        PaymentSpecification = Payment,
        // The names 022's first-generation GetMessage (TandenFacade.FirstGeneration.ContractsAndGetMessage.cs) stores the answer kinds under
        PaymetSpecification = Payment,
        ErrorMessage = Error,
        ReverseClaimOrTransferClaim = ReverseClaim2,
        SendAttachment = SendAttachmentResponse,
        PreAssessmentSTBP = PreAssessmentSTB,
        // The same kinds under the names 022's TandenGetMessage_V3 (TandenFacade.V3.GetMessage.cs) stores them with
        PreAssessmentClaim = PreAssessment,
        SubscriptionCareNotificationResponse = Subscription,
        ErrorResponse = Error,
        ReversalClaim = ReverseClaim,
        ReversalClaim2 = ReverseClaim2,
        PreAssessmentStb = PreAssessmentSTB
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
        StatusLDeclinedDueToLateSubmission = 9,
        // The names 018's frmTVR2008 uses (GetResponseMessageText: approved, manual handling, denied,
        // technical error, the status-L text; GetMessage: an accepted answer is not fetched again)
        Undefined = None,
        Approved = OK,
        Accepted = OK,
        Subscribed = PartOfSubscription,
        Processed = ManualHandling,
        Denied = NotOk,
        Error = TechnicalError,
        Submitted = StatusLDeclinedDueToLateSubmission,
        // new: frmTVR2008 shows a "d" row as sent ("Skickad") while the claim's result is Sent, and treats
        // AcceptedWithSuspicion as an accepted answer; neither stands here
        Sent = 10,
        AcceptedWithSuspicion = 11,
        // The names 018's frmTVR2008List gives the claim's FKResponse column (022 writes this type there). Its
        // cell formatting: OK for Success, DELVIS for PartialApproval, FEL for Refused/InternalError, and for
        // DifferencesFound the status-L text it also shows for 9. Its status filter: NONE unanswered, the approved
        // box VB/VF/ORIGINALBILLFINAL = the OK results (OK, OKByManual, PartOfSubscription), the error box
        // NB/NF/ERROR_ = the three error results the facade writes (NotOk, FKInternalError, TechnicalError),
        // MANUALHANDLE manual handling.
        Success = OK,
        PartialApproval = PartiallyApproved,
        Refused = NotOk,
        InternalError = FKInternalError,
        DifferencesFound = StatusLDeclinedDueToLateSubmission,
        NONE = None,
        VB = OK,
        VF = OKByManual,
        ORIGINALBILLFINAL = PartOfSubscription,
        NB = NotOk,
        NF = FKInternalError,
        ERROR_ = TechnicalError,
        MANUALHANDLE = ManualHandling,
        // The names 022's ProcessClaimResponses_V4 (TandenFacade.V4.ProcessClaimResponses.cs) gives the FK claim statuses; its
        // siblings _V2/_V3/_V6/_V7 store the same statuses as numbers: A/1 -> 1, M -> 4, P -> 5, S -> 6
        Ok = OK,
        Makulated = ManualHandling,
        Published = PartiallyApproved,
        NoStatusFound = PartOfSubscription,
        // The names 022's GetFKResponseResultType_V8 (TandenFacade.V8.ConnectivityAndGetMessage.cs) gives the statuses "3", "S" and "L",
        // with the numbers its siblings _V6/_V7 store for them
        PartOk = 3,
        PreAssessmentDenied = PartOfSubscription,
        PreAssessmentOk = StatusLDeclinedDueToLateSubmission,
        // 007's JOURNAL1.RollBackTVR: a partly approved answer under another name.
        SemiAccepted = PartiallyApproved,
        // 018's frmSubscription2008List: a contract's answer fetch (TandenGetMessage_Vn) gives None for an empty
        // queue (sent, no answer); a rejection is an answer as an acceptance is
        SubmittedNoAnswer = None,
        AutomaticRejection = NotOk,
        // 018's frmTVR2008List status change: an answer under manual handling (Processed) keeps the claim's status
        IsProcessed = ManualHandling,
        // 018's frmMunicipalityTypeSupport: its "approved" box takes these with Accepted (an answer after the
        // officer's individual handling, VF, and a partial approval) and shows each as approved/partly approved
        AcceptedIndividual = OKByManual,
        PartiallyApprovedIndividual = PartiallyApproved,
        // The names 022's GetFKResponseResultType_V5 (TandenFacade.V5.ConnectivityAndContracts.cs) gives the statuses, with the numbers its
        // twin _V6 (TandenFacade.V6.ConnectivityAndGetMessage.cs) stores: A/1 -> 1, D/2 -> 2, 3 -> 3, P -> 5, S -> 6, L -> 9
        AuthorisationMessageSent = OK,
        Disapproved = NotOk,
        OtherInsurance = TechnicalError,
        PayDentist = PartiallyApproved,
        StopFromFK = PartOfSubscription,
        VITAL = StatusLDeclinedDueToLateSubmission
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
        SavedAsTVR = 3,
        // The names 018's frmTVR2008 pieces use: a claim without pre-assessment (None/NoValue/New), a sent
        // pre-assessment request (Sent, as SeClaimMessage.SaveDataAsPreAssessmentRequest sets Submitted), a
        // pre-assessment whose claim record is created (Connected in the V7/V8 copies, Cancelled in V2-V6)
        NoValue = None,
        New = None,
        Sent = Submitted,
        Connected = SavedAsTVR,
        Cancelled = SavedAsTVR,
        // new: a denied pre-assessment, whose row frmTVR2008.SaveClaim_V8 reuses
        Denied = 4,
        // 006's frmPreAssessmentSTB: the STB pre-assessment request it saves, marked as frmTVR2008 marks its own (Sent)
        Request = Submitted
    }

    public enum ReportAlternateType
    {
        None = 0,
        Color = 1,
        Line = 2,
        // The names 067's rptDynamicDataset callers (007, 018, 006) set, values new: UseColor and AlternateRow shade
        // every other row, AlternateALine draws a line under each row, Horizontal2 under every second row.
        UseColor = 3,
        AlternateRow = 4,
        AlternateALine = 5,
        Horizontal2 = 6
    }
}
