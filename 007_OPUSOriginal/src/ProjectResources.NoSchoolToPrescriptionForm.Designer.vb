Partial Public Class ProjectResources

    Public Shared ReadOnly Property NoSchool() As String
        Get
            Return ResourceManager.GetString("NoSchool", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property Notat_chkPopupNotes_Text() As String
        Get
            Return ResourceManager.GetString("Notat_chkPopupNotes_Text", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property NYJRREG_Caries3Green() As String
        Get
            Return ResourceManager.GetString("NYJRREG_Caries3Green", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property NYJRREG_Caries3Red() As String
        Get
            Return ResourceManager.GetString("NYJRREG_Caries3Red", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property NYJRREG_Caries4Green() As String
        Get
            Return ResourceManager.GetString("NYJRREG_Caries4Green", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property NYJRREG_Caries4Red() As String
        Get
            Return ResourceManager.GetString("NYJRREG_Caries4Red", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property NYJRREG_Caries5Green() As String
        Get
            Return ResourceManager.GetString("NYJRREG_Caries5Green", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property NYJRREG_Caries5Red() As String
        Get
            Return ResourceManager.GetString("NYJRREG_Caries5Red", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property NYJRREG_EeaFillInPersonalia() As String
        Get
            Return ResourceManager.GetString("NYJRREG_EeaFillInPersonalia", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property NYJRREG_FluorineCoatingNoToothSelected() As String
        Get
            Return ResourceManager.GetString("NYJRREG_FluorineCoatingNoToothSelected", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property NYJRREG_IncreasedCompensation67() As String
        Get
            Return ResourceManager.GetString("NYJRREG_IncreasedCompensation67", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property NYJRREG_MissingAccessToChangeAmount() As String
        Get
            Return ResourceManager.GetString("NYJRREG_MissingAccessToChangeAmount", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property NYJRREG_MissingAccessToChangeDiscount() As String
        Get
            Return ResourceManager.GetString("NYJRREG_MissingAccessToChangeDiscount", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property NYJRREG_MissingAccessToChangePricelist() As String
        Get
            Return ResourceManager.GetString("NYJRREG_MissingAccessToChangePricelist", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property NYJRREG_PrescriptionDateLaterThanTreatmentDate() As String
        Get
            Return ResourceManager.GetString("NYJRREG_PrescriptionDateLaterThanTreatmentDate", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property NYJRREG_TreatmentCodeRequires1Or2Teeth() As String
        Get
            Return ResourceManager.GetString("NYJRREG_TreatmentCodeRequires1Or2Teeth", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property NYJRREG_TreatmentCodeRequiresExactlyOneSurface() As String
        Get
            Return ResourceManager.GetString("NYJRREG_TreatmentCodeRequiresExactlyOneSurface", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property NYJRREG_TreatmentCodeRequiresExactlyTwoOrMoreSurfaces() As String
        Get
            Return ResourceManager.GetString("NYJRREG_TreatmentCodeRequiresExactlyTwoOrMoreSurfaces", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property NYJRREG_TreatmentCodeRequiresMultipleTeeth() As String
        Get
            Return ResourceManager.GetString("NYJRREG_TreatmentCodeRequiresMultipleTeeth", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property OpusPosPay_Aborted() As String
        Get
            Return ResourceManager.GetString("OpusPosPay_Aborted", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property OpusPosPay_CancelingTransaction() As String
        Get
            Return ResourceManager.GetString("OpusPosPay_CancelingTransaction", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property OpusPosPay_CmdCancel() As String
        Get
            Return ResourceManager.GetString("OpusPosPay_CmdCancel", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property OpusPosPay_CmdClose() As String
        Get
            Return ResourceManager.GetString("OpusPosPay_CmdClose", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property OpusPosPay_CmdVoid() As String
        Get
            Return ResourceManager.GetString("OpusPosPay_CmdVoid", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property OpusPosPay_EnterAuthorizationNumber() As String
        Get
            Return ResourceManager.GetString("OpusPosPay_EnterAuthorizationNumber", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property OpusPosPay_Error() As String
        Get
            Return ResourceManager.GetString("OpusPosPay_Error", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property OpusPosPay_PosPayNotReady() As String
        Get
            Return ResourceManager.GetString("OpusPosPay_PosPayNotReady", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property OpusPosPay_QuestionCancelTransaction() As String
        Get
            Return ResourceManager.GetString("OpusPosPay_QuestionCancelTransaction", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property OpusPosPay_Rejected() As String
        Get
            Return ResourceManager.GetString("OpusPosPay_Rejected", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property OpusPosPay_ReversalRejected() As String
        Get
            Return ResourceManager.GetString("OpusPosPay_ReversalRejected", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property OpusPosPay_Voided() As String
        Get
            Return ResourceManager.GetString("OpusPosPay_Voided", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_101() As String
        Get
            Return ResourceManager.GetString("parod_101", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_102() As String
        Get
            Return ResourceManager.GetString("parod_102", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_103() As String
        Get
            Return ResourceManager.GetString("parod_103", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_104() As String
        Get
            Return ResourceManager.GetString("parod_104", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_105() As String
        Get
            Return ResourceManager.GetString("parod_105", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_106() As String
        Get
            Return ResourceManager.GetString("parod_106", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_107() As String
        Get
            Return ResourceManager.GetString("parod_107", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_108() As String
        Get
            Return ResourceManager.GetString("parod_108", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_109() As String
        Get
            Return ResourceManager.GetString("parod_109", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_110() As String
        Get
            Return ResourceManager.GetString("parod_110", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_111() As String
        Get
            Return ResourceManager.GetString("parod_111", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_112() As String
        Get
            Return ResourceManager.GetString("parod_112", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_113() As String
        Get
            Return ResourceManager.GetString("parod_113", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_114() As String
        Get
            Return ResourceManager.GetString("parod_114", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_115() As String
        Get
            Return ResourceManager.GetString("parod_115", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_116() As String
        Get
            Return ResourceManager.GetString("parod_116", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_117() As String
        Get
            Return ResourceManager.GetString("parod_117", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_118() As String
        Get
            Return ResourceManager.GetString("parod_118", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_200() As String
        Get
            Return ResourceManager.GetString("parod_200", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_201() As String
        Get
            Return ResourceManager.GetString("parod_201", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_202() As String
        Get
            Return ResourceManager.GetString("parod_202", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_203() As String
        Get
            Return ResourceManager.GetString("parod_203", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_204() As String
        Get
            Return ResourceManager.GetString("parod_204", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_205() As String
        Get
            Return ResourceManager.GetString("parod_205", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_206() As String
        Get
            Return ResourceManager.GetString("parod_206", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_207() As String
        Get
            Return ResourceManager.GetString("parod_207", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_208() As String
        Get
            Return ResourceManager.GetString("parod_208", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_209() As String
        Get
            Return ResourceManager.GetString("parod_209", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_210() As String
        Get
            Return ResourceManager.GetString("parod_210", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_211() As String
        Get
            Return ResourceManager.GetString("parod_211", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_212() As String
        Get
            Return ResourceManager.GetString("parod_212", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_213() As String
        Get
            Return ResourceManager.GetString("parod_213", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_214() As String
        Get
            Return ResourceManager.GetString("parod_214", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_215() As String
        Get
            Return ResourceManager.GetString("parod_215", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_216() As String
        Get
            Return ResourceManager.GetString("parod_216", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_217() As String
        Get
            Return ResourceManager.GetString("parod_217", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_218() As String
        Get
            Return ResourceManager.GetString("parod_218", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_219() As String
        Get
            Return ResourceManager.GetString("parod_219", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_220() As String
        Get
            Return ResourceManager.GetString("parod_220", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_221() As String
        Get
            Return ResourceManager.GetString("parod_221", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_222() As String
        Get
            Return ResourceManager.GetString("parod_222", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_223() As String
        Get
            Return ResourceManager.GetString("parod_223", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_224() As String
        Get
            Return ResourceManager.GetString("parod_224", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_225() As String
        Get
            Return ResourceManager.GetString("parod_225", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_226() As String
        Get
            Return ResourceManager.GetString("parod_226", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_227() As String
        Get
            Return ResourceManager.GetString("parod_227", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_228() As String
        Get
            Return ResourceManager.GetString("parod_228", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_229() As String
        Get
            Return ResourceManager.GetString("parod_229", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_230() As String
        Get
            Return ResourceManager.GetString("parod_230", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_231() As String
        Get
            Return ResourceManager.GetString("parod_231", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_232() As String
        Get
            Return ResourceManager.GetString("parod_232", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_233() As String
        Get
            Return ResourceManager.GetString("parod_233", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_234() As String
        Get
            Return ResourceManager.GetString("parod_234", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_235() As String
        Get
            Return ResourceManager.GetString("parod_235", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_236() As String
        Get
            Return ResourceManager.GetString("parod_236", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_237() As String
        Get
            Return ResourceManager.GetString("parod_237", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_238() As String
        Get
            Return ResourceManager.GetString("parod_238", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_239() As String
        Get
            Return ResourceManager.GetString("parod_239", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_240() As String
        Get
            Return ResourceManager.GetString("parod_240", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_241() As String
        Get
            Return ResourceManager.GetString("parod_241", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_242() As String
        Get
            Return ResourceManager.GetString("parod_242", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_243() As String
        Get
            Return ResourceManager.GetString("parod_243", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_244() As String
        Get
            Return ResourceManager.GetString("parod_244", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_245() As String
        Get
            Return ResourceManager.GetString("parod_245", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_246() As String
        Get
            Return ResourceManager.GetString("parod_246", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_247() As String
        Get
            Return ResourceManager.GetString("parod_247", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_248() As String
        Get
            Return ResourceManager.GetString("parod_248", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_249() As String
        Get
            Return ResourceManager.GetString("parod_249", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_250() As String
        Get
            Return ResourceManager.GetString("parod_250", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_251() As String
        Get
            Return ResourceManager.GetString("parod_251", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_252() As String
        Get
            Return ResourceManager.GetString("parod_252", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_253() As String
        Get
            Return ResourceManager.GetString("parod_253", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_254() As String
        Get
            Return ResourceManager.GetString("parod_254", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_255() As String
        Get
            Return ResourceManager.GetString("parod_255", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_256() As String
        Get
            Return ResourceManager.GetString("parod_256", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_257() As String
        Get
            Return ResourceManager.GetString("parod_257", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_258() As String
        Get
            Return ResourceManager.GetString("parod_258", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_259() As String
        Get
            Return ResourceManager.GetString("parod_259", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_260() As String
        Get
            Return ResourceManager.GetString("parod_260", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_261() As String
        Get
            Return ResourceManager.GetString("parod_261", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_262() As String
        Get
            Return ResourceManager.GetString("parod_262", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_263() As String
        Get
            Return ResourceManager.GetString("parod_263", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_264() As String
        Get
            Return ResourceManager.GetString("parod_264", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_265() As String
        Get
            Return ResourceManager.GetString("parod_265", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_266() As String
        Get
            Return ResourceManager.GetString("parod_266", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_267() As String
        Get
            Return ResourceManager.GetString("parod_267", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_268() As String
        Get
            Return ResourceManager.GetString("parod_268", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_269() As String
        Get
            Return ResourceManager.GetString("parod_269", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_270() As String
        Get
            Return ResourceManager.GetString("parod_270", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_271() As String
        Get
            Return ResourceManager.GetString("parod_271", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_272() As String
        Get
            Return ResourceManager.GetString("parod_272", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_273() As String
        Get
            Return ResourceManager.GetString("parod_273", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_274() As String
        Get
            Return ResourceManager.GetString("parod_274", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_275() As String
        Get
            Return ResourceManager.GetString("parod_275", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_276() As String
        Get
            Return ResourceManager.GetString("parod_276", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_277() As String
        Get
            Return ResourceManager.GetString("parod_277", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_278() As String
        Get
            Return ResourceManager.GetString("parod_278", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_279() As String
        Get
            Return ResourceManager.GetString("parod_279", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_280() As String
        Get
            Return ResourceManager.GetString("parod_280", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_281() As String
        Get
            Return ResourceManager.GetString("parod_281", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_282() As String
        Get
            Return ResourceManager.GetString("parod_282", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_283() As String
        Get
            Return ResourceManager.GetString("parod_283", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_284() As String
        Get
            Return ResourceManager.GetString("parod_284", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_285() As String
        Get
            Return ResourceManager.GetString("parod_285", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_286() As String
        Get
            Return ResourceManager.GetString("parod_286", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_287() As String
        Get
            Return ResourceManager.GetString("parod_287", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_288() As String
        Get
            Return ResourceManager.GetString("parod_288", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_289() As String
        Get
            Return ResourceManager.GetString("parod_289", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_290() As String
        Get
            Return ResourceManager.GetString("parod_290", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_291() As String
        Get
            Return ResourceManager.GetString("parod_291", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_292() As String
        Get
            Return ResourceManager.GetString("parod_292", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_293() As String
        Get
            Return ResourceManager.GetString("parod_293", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_294() As String
        Get
            Return ResourceManager.GetString("parod_294", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_295() As String
        Get
            Return ResourceManager.GetString("parod_295", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_296() As String
        Get
            Return ResourceManager.GetString("parod_296", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_297() As String
        Get
            Return ResourceManager.GetString("parod_297", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_298() As String
        Get
            Return ResourceManager.GetString("parod_298", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_299() As String
        Get
            Return ResourceManager.GetString("parod_299", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_300() As String
        Get
            Return ResourceManager.GetString("parod_300", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_301() As String
        Get
            Return ResourceManager.GetString("parod_301", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_302() As String
        Get
            Return ResourceManager.GetString("parod_302", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_303() As String
        Get
            Return ResourceManager.GetString("parod_303", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_304() As String
        Get
            Return ResourceManager.GetString("parod_304", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_305() As String
        Get
            Return ResourceManager.GetString("parod_305", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_306() As String
        Get
            Return ResourceManager.GetString("parod_306", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_307() As String
        Get
            Return ResourceManager.GetString("parod_307", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_308() As String
        Get
            Return ResourceManager.GetString("parod_308", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_309() As String
        Get
            Return ResourceManager.GetString("parod_309", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_310() As String
        Get
            Return ResourceManager.GetString("parod_310", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_311() As String
        Get
            Return ResourceManager.GetString("parod_311", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_312() As String
        Get
            Return ResourceManager.GetString("parod_312", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_314() As String
        Get
            Return ResourceManager.GetString("parod_314", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_315() As String
        Get
            Return ResourceManager.GetString("parod_315", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_316() As String
        Get
            Return ResourceManager.GetString("parod_316", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_317() As String
        Get
            Return ResourceManager.GetString("parod_317", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_318() As String
        Get
            Return ResourceManager.GetString("parod_318", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_319() As String
        Get
            Return ResourceManager.GetString("parod_319", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_320() As String
        Get
            Return ResourceManager.GetString("parod_320", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_321() As String
        Get
            Return ResourceManager.GetString("parod_321", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_322() As String
        Get
            Return ResourceManager.GetString("parod_322", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_323() As String
        Get
            Return ResourceManager.GetString("parod_323", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_325() As String
        Get
            Return ResourceManager.GetString("parod_325", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_326() As String
        Get
            Return ResourceManager.GetString("parod_326", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_350() As String
        Get
            Return ResourceManager.GetString("parod_350", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_351() As String
        Get
            Return ResourceManager.GetString("parod_351", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_352() As String
        Get
            Return ResourceManager.GetString("parod_352", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_375() As String
        Get
            Return ResourceManager.GetString("parod_375", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_376() As String
        Get
            Return ResourceManager.GetString("parod_376", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_377() As String
        Get
            Return ResourceManager.GetString("parod_377", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_378() As String
        Get
            Return ResourceManager.GetString("parod_378", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_379() As String
        Get
            Return ResourceManager.GetString("parod_379", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_380() As String
        Get
            Return ResourceManager.GetString("parod_380", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_381() As String
        Get
            Return ResourceManager.GetString("parod_381", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_382() As String
        Get
            Return ResourceManager.GetString("parod_382", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_383() As String
        Get
            Return ResourceManager.GetString("parod_383", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_384() As String
        Get
            Return ResourceManager.GetString("parod_384", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_385() As String
        Get
            Return ResourceManager.GetString("parod_385", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_386() As String
        Get
            Return ResourceManager.GetString("parod_386", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_400() As String
        Get
            Return ResourceManager.GetString("parod_400", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_401() As String
        Get
            Return ResourceManager.GetString("parod_401", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_402() As String
        Get
            Return ResourceManager.GetString("parod_402", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_403() As String
        Get
            Return ResourceManager.GetString("parod_403", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_404() As String
        Get
            Return ResourceManager.GetString("parod_404", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_405() As String
        Get
            Return ResourceManager.GetString("parod_405", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_406() As String
        Get
            Return ResourceManager.GetString("parod_406", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_425() As String
        Get
            Return ResourceManager.GetString("parod_425", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_426() As String
        Get
            Return ResourceManager.GetString("parod_426", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_427() As String
        Get
            Return ResourceManager.GetString("parod_427", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_428() As String
        Get
            Return ResourceManager.GetString("parod_428", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_429() As String
        Get
            Return ResourceManager.GetString("parod_429", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_430() As String
        Get
            Return ResourceManager.GetString("parod_430", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_431() As String
        Get
            Return ResourceManager.GetString("parod_431", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_432() As String
        Get
            Return ResourceManager.GetString("parod_432", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_433() As String
        Get
            Return ResourceManager.GetString("parod_433", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_434() As String
        Get
            Return ResourceManager.GetString("parod_434", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_435() As String
        Get
            Return ResourceManager.GetString("parod_435", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_436() As String
        Get
            Return ResourceManager.GetString("parod_436", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_437() As String
        Get
            Return ResourceManager.GetString("parod_437", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_438() As String
        Get
            Return ResourceManager.GetString("parod_438", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_439() As String
        Get
            Return ResourceManager.GetString("parod_439", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_440() As String
        Get
            Return ResourceManager.GetString("parod_440", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_441() As String
        Get
            Return ResourceManager.GetString("parod_441", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_442() As String
        Get
            Return ResourceManager.GetString("parod_442", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_443() As String
        Get
            Return ResourceManager.GetString("parod_443", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_444() As String
        Get
            Return ResourceManager.GetString("parod_444", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_445() As String
        Get
            Return ResourceManager.GetString("parod_445", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_446() As String
        Get
            Return ResourceManager.GetString("parod_446", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_447() As String
        Get
            Return ResourceManager.GetString("parod_447", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_448() As String
        Get
            Return ResourceManager.GetString("parod_448", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_449() As String
        Get
            Return ResourceManager.GetString("parod_449", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_450() As String
        Get
            Return ResourceManager.GetString("parod_450", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_451() As String
        Get
            Return ResourceManager.GetString("parod_451", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_452() As String
        Get
            Return ResourceManager.GetString("parod_452", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_453() As String
        Get
            Return ResourceManager.GetString("parod_453", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_454() As String
        Get
            Return ResourceManager.GetString("parod_454", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_455() As String
        Get
            Return ResourceManager.GetString("parod_455", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_456() As String
        Get
            Return ResourceManager.GetString("parod_456", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_457() As String
        Get
            Return ResourceManager.GetString("parod_457", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_458() As String
        Get
            Return ResourceManager.GetString("parod_458", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_475() As String
        Get
            Return ResourceManager.GetString("parod_475", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_476() As String
        Get
            Return ResourceManager.GetString("parod_476", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_477() As String
        Get
            Return ResourceManager.GetString("parod_477", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_500() As String
        Get
            Return ResourceManager.GetString("parod_500", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property parod_501() As String
        Get
            Return ResourceManager.GetString("parod_501", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property Parod_ToolTipText_Print() As String
        Get
            Return ResourceManager.GetString("Parod_ToolTipText_Print", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property Parod_ToolTipText_Save() As String
        Get
            Return ResourceManager.GetString("Parod_ToolTipText_Save", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property Payterminal_ErrMsg1_Text() As String
        Get
            Return ResourceManager.GetString("Payterminal_ErrMsg1_Text", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property Payterminal_ErrMsg2_Text() As String
        Get
            Return ResourceManager.GetString("Payterminal_ErrMsg2_Text", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property PayTerminal_ErrorConnectingToConfiguredPayTerminal() As String
        Get
            Return ResourceManager.GetString("PayTerminal_ErrorConnectingToConfiguredPayTerminal", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property Payterminal_PaymentReversed_Text() As String
        Get
            Return ResourceManager.GetString("Payterminal_PaymentReversed_Text", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property Payterminal_StartTransactionInfo_Text() As String
        Get
            Return ResourceManager.GetString("Payterminal_StartTransactionInfo_Text", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property PrescriptionForm_chkFiReasonOtherCause() As String
        Get
            Return ResourceManager.GetString("PrescriptionForm_chkFiReasonOtherCause", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property PrescriptionForm_chkFiReasonSpecialPermit() As String
        Get
            Return ResourceManager.GetString("PrescriptionForm_chkFiReasonSpecialPermit", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property PrescriptionForm_chkFiReasonTechnicalDisturbance() As String
        Get
            Return ResourceManager.GetString("PrescriptionForm_chkFiReasonTechnicalDisturbance", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property PrescriptionForm_chkFiReasonUrgentTreatment() As String
        Get
            Return ResourceManager.GetString("PrescriptionForm_chkFiReasonUrgentTreatment", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property PrescriptionForm_lblFiAbout() As String
        Get
            Return ResourceManager.GetString("PrescriptionForm_lblFiAbout", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property PrescriptionForm_lblFiAboutBanOnReplacement() As String
        Get
            Return ResourceManager.GetString("PrescriptionForm_lblFiAboutBanOnReplacement", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property PrescriptionForm_lblFiAboutContinousMedication() As String
        Get
            Return ResourceManager.GetString("PrescriptionForm_lblFiAboutContinousMedication", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property PrescriptionForm_lblFiAboutDoseDispensing() As String
        Get
            Return ResourceManager.GetString("PrescriptionForm_lblFiAboutDoseDispensing", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property PrescriptionForm_lblFiAboutNoteSIC() As String
        Get
            Return ResourceManager.GetString("PrescriptionForm_lblFiAboutNoteSIC", resourceCulture)
        End Get
    End Property
End Class
