namespace OPUS.Main
{
    /// <summary>
    /// Powers of two so corrections can be combined; Correction1 and Correction3 together are 5.
    /// </summary>
    public enum SeClaimCorrectionType
    {
        None = 0,
        Correction1 = 1,
        Correction2 = 2,
        Correction3 = 4,
        // 018's frmPaymentSpecification shows the third correction ("Korr. 3") under this name.
        Correction10 = Correction3,
        // 018's frmTVR2008List shows the first, second and third correction under these names.
        First = Correction1,
        Second = Correction2,
        Third = Correction3
    }

    public enum SeClaimMessageType
    {
        None = 0,
        Claim = 1,
        CorrectionCase = 2,
        ReverseClaim = 3,
        Reversed = 4,
        AfterCheck = 5,
        ClaimSTB = 6,
        // 018's frmTVR2008List: the correction case, and the STB pre-assessment (its grid shows ClaimType 6 as "STB")
        CorrectionTreatment = CorrectionCase,
        PreAssessmentClaimSTB = ClaimSTB,
        // 006's frmPreAssessmentSTB builds its STB pre-assessment under this name; frmTVR2008List opens ClaimType 6 in it
        PreAssessment = ClaimSTB
    }

    /// <summary>
    /// Groups are spaced by 100, leaving room for values inside each group.
    /// </summary>
    public enum SeTVR2008Groups
    {
        US = 100,

        SjukdomForebygg = 200,
        SjukdomBehandlande = 300,

        Kirurgi = 400,
        Rotbehandling = 500,

        Bettfysiologiska = 600,
        Reparativa = 700,
        Protetik = 800,
        Tandreglering = 900
    }

    // Its one use: the attachment pass of ProcessClaimResponses_V3 (TandenFacade.V3.ConnectivityAndTestRoundTrip.cs) with a request id
    // registers the FK file item under (IntegrationSystemEnum.Tandlakarforbundet, FKFileItemTypeEnum.RaintgenAttachment);
    // the same pass in the other facade versions (the _V6, _V8, _V5 and _V7 ProcessClaimResponses) passes 2 and 1000.
    public enum IntegrationSystemEnum
    {
        Tandlakarforbundet = 2
    }

    public enum FKFileItemTypeEnum
    {
        RaintgenAttachment = 1000
    }

    // For 018's frmSubscription2008List: a care contract message's ReceivedStatus, which the facade writes as the
    // FKResponseResultType numbers of the claims (ProcessDentalCareContractResponses_Vn: 1 answered, NotOk 2 for an
    // error answer; reset to 0 unanswered); manual settlement as the claims' manual handling (4).
    public enum SeDentalCareContractStatus
    {
        New = 0,
        Confirmed = 1,
        BasicError = 2,
        ManualSettlement = 4
    }

    // 018's frmSubscription2008List reads the contract's ReceivedStatus/RfrStatus 1 as yes and 0 as no.
    public enum YesNo
    {
        No = 0,
        Yes = 1
    }

    // The FKResponse a sent request is stored with (the V7 statistical visit of TandenFacade.V7.ReverseAndPreAssessmentRequests.cs); OK is 1, as the V5/V8
    // statistical visits store a receipt.
    public enum SERequestResponse
    {
        OK = 1
    }
}
