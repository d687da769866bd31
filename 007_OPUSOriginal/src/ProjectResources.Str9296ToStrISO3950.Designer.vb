Partial Public Class ProjectResources
    
    Public Shared ReadOnly Property str9296() As String
        Get
            Return ResourceManager.GetString("str9296", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9297() As String
        Get
            Return ResourceManager.GetString("str9297", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9298() As String
        Get
            Return ResourceManager.GetString("str9298", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9299() As String
        Get
            Return ResourceManager.GetString("str9299", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str93() As String
        Get
            Return ResourceManager.GetString("str93", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str930() As String
        Get
            Return ResourceManager.GetString("str930", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9300() As String
        Get
            Return ResourceManager.GetString("str9300", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9301() As String
        Get
            Return ResourceManager.GetString("str9301", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9302() As String
        Get
            Return ResourceManager.GetString("str9302", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9303() As String
        Get
            Return ResourceManager.GetString("str9303", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9304() As String
        Get
            Return ResourceManager.GetString("str9304", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9305() As String
        Get
            Return ResourceManager.GetString("str9305", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9306() As String
        Get
            Return ResourceManager.GetString("str9306", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9307() As String
        Get
            Return ResourceManager.GetString("str9307", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9308() As String
        Get
            Return ResourceManager.GetString("str9308", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9309() As String
        Get
            Return ResourceManager.GetString("str9309", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str931() As String
        Get
            Return ResourceManager.GetString("str931", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9310() As String
        Get
            Return ResourceManager.GetString("str9310", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9311() As String
        Get
            Return ResourceManager.GetString("str9311", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9312() As String
        Get
            Return ResourceManager.GetString("str9312", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9313() As String
        Get
            Return ResourceManager.GetString("str9313", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9314() As String
        Get
            Return ResourceManager.GetString("str9314", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9315() As String
        Get
            Return ResourceManager.GetString("str9315", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9316() As String
        Get
            Return ResourceManager.GetString("str9316", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9317() As String
        Get
            Return ResourceManager.GetString("str9317", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9318() As String
        Get
            Return ResourceManager.GetString("str9318", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9319() As String
        Get
            Return ResourceManager.GetString("str9319", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str932() As String
        Get
            Return ResourceManager.GetString("str932", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9320() As String
        Get
            Return ResourceManager.GetString("str9320", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9321() As String
        Get
            Return ResourceManager.GetString("str9321", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9322() As String
        Get
            Return ResourceManager.GetString("str9322", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str933() As String
        Get
            Return ResourceManager.GetString("str933", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9330() As String
        Get
            Return ResourceManager.GetString("str9330", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str934() As String
        Get
            Return ResourceManager.GetString("str934", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9340() As String
        Get
            Return ResourceManager.GetString("str9340", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9341() As String
        Get
            Return ResourceManager.GetString("str9341", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9342() As String
        Get
            Return ResourceManager.GetString("str9342", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9343() As String
        Get
            Return ResourceManager.GetString("str9343", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9344() As String
        Get
            Return ResourceManager.GetString("str9344", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9345() As String
        Get
            Return ResourceManager.GetString("str9345", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9346() As String
        Get
            Return ResourceManager.GetString("str9346", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9347() As String
        Get
            Return ResourceManager.GetString("str9347", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9348() As String
        Get
            Return ResourceManager.GetString("str9348", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9349() As String
        Get
            Return ResourceManager.GetString("str9349", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str935() As String
        Get
            Return ResourceManager.GetString("str935", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9350() As String
        Get
            Return ResourceManager.GetString("str9350", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str936() As String
        Get
            Return ResourceManager.GetString("str936", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str937() As String
        Get
            Return ResourceManager.GetString("str937", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9375() As String
        Get
            Return ResourceManager.GetString("str9375", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9376() As String
        Get
            Return ResourceManager.GetString("str9376", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9377() As String
        Get
            Return ResourceManager.GetString("str9377", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9378() As String
        Get
            Return ResourceManager.GetString("str9378", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9379() As String
        Get
            Return ResourceManager.GetString("str9379", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str938() As String
        Get
            Return ResourceManager.GetString("str938", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9380() As String
        Get
            Return ResourceManager.GetString("str9380", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9381() As String
        Get
            Return ResourceManager.GetString("str9381", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9382() As String
        Get
            Return ResourceManager.GetString("str9382", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9383() As String
        Get
            Return ResourceManager.GetString("str9383", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9384() As String
        Get
            Return ResourceManager.GetString("str9384", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9385() As String
        Get
            Return ResourceManager.GetString("str9385", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9386() As String
        Get
            Return ResourceManager.GetString("str9386", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9387() As String
        Get
            Return ResourceManager.GetString("str9387", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9388() As String
        Get
            Return ResourceManager.GetString("str9388", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str939() As String
        Get
            Return ResourceManager.GetString("str939", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str94() As String
        Get
            Return ResourceManager.GetString("str94", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str940() As String
        Get
            Return ResourceManager.GetString("str940", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str941() As String
        Get
            Return ResourceManager.GetString("str941", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str942() As String
        Get
            Return ResourceManager.GetString("str942", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9425() As String
        Get
            Return ResourceManager.GetString("str9425", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9426() As String
        Get
            Return ResourceManager.GetString("str9426", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9427() As String
        Get
            Return ResourceManager.GetString("str9427", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9428() As String
        Get
            Return ResourceManager.GetString("str9428", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9429() As String
        Get
            Return ResourceManager.GetString("str9429", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str943() As String
        Get
            Return ResourceManager.GetString("str943", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str944() As String
        Get
            Return ResourceManager.GetString("str944", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str945() As String
        Get
            Return ResourceManager.GetString("str945", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9450() As String
        Get
            Return ResourceManager.GetString("str9450", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9451() As String
        Get
            Return ResourceManager.GetString("str9451", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str946() As String
        Get
            Return ResourceManager.GetString("str946", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9461() As String
        Get
            Return ResourceManager.GetString("str9461", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9462() As String
        Get
            Return ResourceManager.GetString("str9462", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9463() As String
        Get
            Return ResourceManager.GetString("str9463", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9464() As String
        Get
            Return ResourceManager.GetString("str9464", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str947() As String
        Get
            Return ResourceManager.GetString("str947", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9470() As String
        Get
            Return ResourceManager.GetString("str9470", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9471() As String
        Get
            Return ResourceManager.GetString("str9471", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9472() As String
        Get
            Return ResourceManager.GetString("str9472", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9473() As String
        Get
            Return ResourceManager.GetString("str9473", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9474() As String
        Get
            Return ResourceManager.GetString("str9474", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9475() As String
        Get
            Return ResourceManager.GetString("str9475", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9476() As String
        Get
            Return ResourceManager.GetString("str9476", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9477() As String
        Get
            Return ResourceManager.GetString("str9477", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9478() As String
        Get
            Return ResourceManager.GetString("str9478", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9479() As String
        Get
            Return ResourceManager.GetString("str9479", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str948() As String
        Get
            Return ResourceManager.GetString("str948", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str949() As String
        Get
            Return ResourceManager.GetString("str949", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9498() As String
        Get
            Return ResourceManager.GetString("str9498", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9499() As String
        Get
            Return ResourceManager.GetString("str9499", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str95() As String
        Get
            Return ResourceManager.GetString("str95", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str950() As String
        Get
            Return ResourceManager.GetString("str950", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9500() As String
        Get
            Return ResourceManager.GetString("str9500", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9501() As String
        Get
            Return ResourceManager.GetString("str9501", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9502() As String
        Get
            Return ResourceManager.GetString("str9502", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9503() As String
        Get
            Return ResourceManager.GetString("str9503", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9504() As String
        Get
            Return ResourceManager.GetString("str9504", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str951() As String
        Get
            Return ResourceManager.GetString("str951", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str952() As String
        Get
            Return ResourceManager.GetString("str952", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str953() As String
        Get
            Return ResourceManager.GetString("str953", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str954() As String
        Get
            Return ResourceManager.GetString("str954", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str955() As String
        Get
            Return ResourceManager.GetString("str955", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str956() As String
        Get
            Return ResourceManager.GetString("str956", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9565() As String
        Get
            Return ResourceManager.GetString("str9565", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9566() As String
        Get
            Return ResourceManager.GetString("str9566", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9567() As String
        Get
            Return ResourceManager.GetString("str9567", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9568() As String
        Get
            Return ResourceManager.GetString("str9568", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9569() As String
        Get
            Return ResourceManager.GetString("str9569", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str957() As String
        Get
            Return ResourceManager.GetString("str957", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9570() As String
        Get
            Return ResourceManager.GetString("str9570", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9571() As String
        Get
            Return ResourceManager.GetString("str9571", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9572() As String
        Get
            Return ResourceManager.GetString("str9572", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9573() As String
        Get
            Return ResourceManager.GetString("str9573", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9574() As String
        Get
            Return ResourceManager.GetString("str9574", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9575() As String
        Get
            Return ResourceManager.GetString("str9575", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9576() As String
        Get
            Return ResourceManager.GetString("str9576", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9577() As String
        Get
            Return ResourceManager.GetString("str9577", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str958() As String
        Get
            Return ResourceManager.GetString("str958", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str959() As String
        Get
            Return ResourceManager.GetString("str959", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str960() As String
        Get
            Return ResourceManager.GetString("str960", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str961() As String
        Get
            Return ResourceManager.GetString("str961", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str962() As String
        Get
            Return ResourceManager.GetString("str962", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str963() As String
        Get
            Return ResourceManager.GetString("str963", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str964() As String
        Get
            Return ResourceManager.GetString("str964", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str965() As String
        Get
            Return ResourceManager.GetString("str965", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str966() As String
        Get
            Return ResourceManager.GetString("str966", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str967() As String
        Get
            Return ResourceManager.GetString("str967", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str968() As String
        Get
            Return ResourceManager.GetString("str968", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str969() As String
        Get
            Return ResourceManager.GetString("str969", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str970() As String
        Get
            Return ResourceManager.GetString("str970", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str971() As String
        Get
            Return ResourceManager.GetString("str971", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str972() As String
        Get
            Return ResourceManager.GetString("str972", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str973() As String
        Get
            Return ResourceManager.GetString("str973", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str974() As String
        Get
            Return ResourceManager.GetString("str974", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str979() As String
        Get
            Return ResourceManager.GetString("str979", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str98() As String
        Get
            Return ResourceManager.GetString("str98", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str980() As String
        Get
            Return ResourceManager.GetString("str980", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str981() As String
        Get
            Return ResourceManager.GetString("str981", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str982() As String
        Get
            Return ResourceManager.GetString("str982", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str983() As String
        Get
            Return ResourceManager.GetString("str983", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str984() As String
        Get
            Return ResourceManager.GetString("str984", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str985() As String
        Get
            Return ResourceManager.GetString("str985", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str986() As String
        Get
            Return ResourceManager.GetString("str986", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str987() As String
        Get
            Return ResourceManager.GetString("str987", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str988() As String
        Get
            Return ResourceManager.GetString("str988", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str989() As String
        Get
            Return ResourceManager.GetString("str989", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str99() As String
        Get
            Return ResourceManager.GetString("str99", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str990() As String
        Get
            Return ResourceManager.GetString("str990", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str991() As String
        Get
            Return ResourceManager.GetString("str991", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str992() As String
        Get
            Return ResourceManager.GetString("str992", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str993() As String
        Get
            Return ResourceManager.GetString("str993", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str994() As String
        Get
            Return ResourceManager.GetString("str994", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str995() As String
        Get
            Return ResourceManager.GetString("str995", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str996() As String
        Get
            Return ResourceManager.GetString("str996", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str997() As String
        Get
            Return ResourceManager.GetString("str997", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str998() As String
        Get
            Return ResourceManager.GetString("str998", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str999() As String
        Get
            Return ResourceManager.GetString("str999", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9999() As String
        Get
            Return ResourceManager.GetString("str9999", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strAbrasjon() As String
        Get
            Return ResourceManager.GetString("strAbrasjon", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strAbutm() As String
        Get
            Return ResourceManager.GetString("strAbutm", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strAddNewPrompt() As String
        Get
            Return ResourceManager.GetString("strAddNewPrompt", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strAdmin() As String
        Get
            Return ResourceManager.GetString("strAdmin", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strAdverseReportMenu() As String
        Get
            Return ResourceManager.GetString("strAdverseReportMenu", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strAlertXray() As String
        Get
            Return ResourceManager.GetString("strAlertXray", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strAlertXrayChooseWeeksMessage() As String
        Get
            Return ResourceManager.GetString("strAlertXrayChooseWeeksMessage", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strAlertXrayWeeks() As String
        Get
            Return ResourceManager.GetString("strAlertXrayWeeks", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strAlertXrayWrongFormatMessage() As String
        Get
            Return ResourceManager.GetString("strAlertXrayWrongFormatMessage", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strAmalg() As String
        Get
            Return ResourceManager.GetString("strAmalg", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strAmountHeader() As String
        Get
            Return ResourceManager.GetString("strAmountHeader", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strAnaesth() As String
        Get
            Return ResourceManager.GetString("strAnaesth", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strApikal() As String
        Get
            Return ResourceManager.GetString("strApikal", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strAplasia() As String
        Get
            Return ResourceManager.GetString("strAplasia", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strApptCard() As String
        Get
            Return ResourceManager.GetString("strApptCard", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strAttachments() As String
        Get
            Return ResourceManager.GetString("strAttachments", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strAttrisjon() As String
        Get
            Return ResourceManager.GetString("strAttrisjon", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strAutoInStatus() As String
        Get
            Return ResourceManager.GetString("strAutoInStatus", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strAutomaticRegistrationOfMilkTeeth() As String
        Get
            Return ResourceManager.GetString("strAutomaticRegistrationOfMilkTeeth", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strAutomaticRegistrationOfMilkTeeth_Caption() As String
        Get
            Return ResourceManager.GetString("strAutomaticRegistrationOfMilkTeeth_Caption", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strAutomaticRegistrationOfMilkTeeth2() As String
        Get
            Return ResourceManager.GetString("strAutomaticRegistrationOfMilkTeeth2", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strAutomaticRegistrationOfMilkTeeth3() As String
        Get
            Return ResourceManager.GetString("strAutomaticRegistrationOfMilkTeeth3", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strAutomaticRegistrationOfMilkTeeth4() As String
        Get
            Return ResourceManager.GetString("strAutomaticRegistrationOfMilkTeeth4", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strAutomaticRegistrationOfPermanentTeeth() As String
        Get
            Return ResourceManager.GetString("strAutomaticRegistrationOfPermanentTeeth", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strAutomaticRegistrationOfPermanentTeeth_Caption() As String
        Get
            Return ResourceManager.GetString("strAutomaticRegistrationOfPermanentTeeth_Caption", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strAutomaticRegistrationOfPermanentTeeth2() As String
        Get
            Return ResourceManager.GetString("strAutomaticRegistrationOfPermanentTeeth2", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strAutomaticRegistrationOfPermanentTeeth3() As String
        Get
            Return ResourceManager.GetString("strAutomaticRegistrationOfPermanentTeeth3", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strAutomaticRegistrationOfPermanentTeeth4() As String
        Get
            Return ResourceManager.GetString("strAutomaticRegistrationOfPermanentTeeth4", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strAutoUpdateFromSIO() As String
        Get
            Return ResourceManager.GetString("strAutoUpdateFromSIO", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strBelValidation() As String
        Get
            Return ResourceManager.GetString("strBelValidation", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strBlue() As String
        Get
            Return ResourceManager.GetString("strBlue", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strBondingHeader() As String
        Get
            Return ResourceManager.GetString("strBondingHeader", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strBridge() As String
        Get
            Return ResourceManager.GetString("strBridge", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strBridgeShort() As String
        Get
            Return ResourceManager.GetString("strBridgeShort", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strButtonExportInovice() As String
        Get
            Return ResourceManager.GetString("strButtonExportInovice", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strCaries() As String
        Get
            Return ResourceManager.GetString("strCaries", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strCementHeader() As String
        Get
            Return ResourceManager.GetString("strCementHeader", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strCeram() As String
        Get
            Return ResourceManager.GetString("strCeram", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strCoat() As String
        Get
            Return ResourceManager.GetString("strCoat", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strColorHeader() As String
        Get
            Return ResourceManager.GetString("strColorHeader", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strColourCodeHeader() As String
        Get
            Return ResourceManager.GetString("strColourCodeHeader", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strColourNameHeader() As String
        Get
            Return ResourceManager.GetString("strColourNameHeader", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strColumns() As String
        Get
            Return ResourceManager.GetString("strColumns", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strColumns2() As String
        Get
            Return ResourceManager.GetString("strColumns2", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strComp() As String
        Get
            Return ResourceManager.GetString("strComp", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strCompareWithSIOAndSuggest() As String
        Get
            Return ResourceManager.GetString("strCompareWithSIOAndSuggest", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strCompleted() As String
        Get
            Return ResourceManager.GetString("strCompleted", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strCostEstimate_Text() As String
        Get
            Return ResourceManager.GetString("strCostEstimate_Text", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strCostEstimate_TypeText() As String
        Get
            Return ResourceManager.GetString("strCostEstimate_TypeText", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strCreateSubscription() As String
        Get
            Return ResourceManager.GetString("strCreateSubscription", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strCrown() As String
        Get
            Return ResourceManager.GetString("strCrown", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strDecid() As String
        Get
            Return ResourceManager.GetString("strDecid", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strDel() As String
        Get
            Return ResourceManager.GetString("strDel", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strDelete() As String
        Get
            Return ResourceManager.GetString("strDelete", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strDeleteMarkedRows() As String
        Get
            Return ResourceManager.GetString("strDeleteMarkedRows", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strDentalContractErrorMessage() As String
        Get
            Return ResourceManager.GetString("strDentalContractErrorMessage", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strDentalContractRisk() As String
        Get
            Return ResourceManager.GetString("strDentalContractRisk", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strDentalLab() As String
        Get
            Return ResourceManager.GetString("strDentalLab", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strDiagnosis() As String
        Get
            Return ResourceManager.GetString("strDiagnosis", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strDimaxis() As String
        Get
            Return ResourceManager.GetString("strDimaxis", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strDocumentManagementSystem() As String
        Get
            Return ResourceManager.GetString("strDocumentManagementSystem", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strEndo() As String
        Get
            Return ResourceManager.GetString("strEndo", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strEndoNotFilledOut() As String
        Get
            Return ResourceManager.GetString("strEndoNotFilledOut", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strEpidem() As String
        Get
            Return ResourceManager.GetString("strEpidem", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strEReceptMessage() As String
        Get
            Return ResourceManager.GetString("strEReceptMessage", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strErosjon() As String
        Get
            Return ResourceManager.GetString("strErosjon", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strEstimatedCompletedShort() As String
        Get
            Return ResourceManager.GetString("strEstimatedCompletedShort", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strEtchHeader() As String
        Get
            Return ResourceManager.GetString("strEtchHeader", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strExam() As String
        Get
            Return ResourceManager.GetString("strExam", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strExtr() As String
        Get
            Return ResourceManager.GetString("strExtr", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strFac() As String
        Get
            Return ResourceManager.GetString("strFac", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strFakt_NoRePayment() As String
        Get
            Return ResourceManager.GetString("strFakt_NoRePayment", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strFaktKvitBothHygAndDent() As String
        Get
            Return ResourceManager.GetString("strFaktKvitBothHygAndDent", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strFaktKvitPAK_HandleInsurance() As String
        Get
            Return ResourceManager.GetString("strFaktKvitPAK_HandleInsurance", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strFaktKvitTwoEmployees() As String
        Get
            Return ResourceManager.GetString("strFaktKvitTwoEmployees", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strFilter() As String
        Get
            Return ResourceManager.GetString("strFilter", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strFilterShow() As String
        Get
            Return ResourceManager.GetString("strFilterShow", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strFind() As String
        Get
            Return ResourceManager.GetString("strFind", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strFindings() As String
        Get
            Return ResourceManager.GetString("strFindings", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strFlash() As String
        Get
            Return ResourceManager.GetString("strFlash", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strFraktur() As String
        Get
            Return ResourceManager.GetString("strFraktur", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strGetReportMenu() As String
        Get
            Return ResourceManager.GetString("strGetReportMenu", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strGlass() As String
        Get
            Return ResourceManager.GetString("strGlass", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strGold() As String
        Get
            Return ResourceManager.GetString("strGold", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strGreen() As String
        Get
            Return ResourceManager.GetString("strGreen", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strHid() As String
        Get
            Return ResourceManager.GetString("strHid", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strHygiene() As String
        Get
            Return ResourceManager.GetString("strHygiene", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strHypomineralisasjon() As String
        Get
            Return ResourceManager.GetString("strHypomineralisasjon", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strImpl() As String
        Get
            Return ResourceManager.GetString("strImpl", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strImplant() As String
        Get
            Return ResourceManager.GetString("strImplant", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strImplantMenu() As String
        Get
            Return ResourceManager.GetString("strImplantMenu", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strIntact() As String
        Get
            Return ResourceManager.GetString("strIntact", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strISO3950_00() As String
        Get
            Return ResourceManager.GetString("strISO3950_00", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strISO3950_01() As String
        Get
            Return ResourceManager.GetString("strISO3950_01", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strISO3950_02() As String
        Get
            Return ResourceManager.GetString("strISO3950_02", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strISO3950_03() As String
        Get
            Return ResourceManager.GetString("strISO3950_03", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strISO3950_04() As String
        Get
            Return ResourceManager.GetString("strISO3950_04", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strISO3950_05() As String
        Get
            Return ResourceManager.GetString("strISO3950_05", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strISO3950_06() As String
        Get
            Return ResourceManager.GetString("strISO3950_06", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strISO3950_07() As String
        Get
            Return ResourceManager.GetString("strISO3950_07", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strISO3950_08() As String
        Get
            Return ResourceManager.GetString("strISO3950_08", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strISO3950_10() As String
        Get
            Return ResourceManager.GetString("strISO3950_10", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strISO3950_20() As String
        Get
            Return ResourceManager.GetString("strISO3950_20", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strISO3950_30() As String
        Get
            Return ResourceManager.GetString("strISO3950_30", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strISO3950_40() As String
        Get
            Return ResourceManager.GetString("strISO3950_40", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strISO3950_None() As String
        Get
            Return ResourceManager.GetString("strISO3950_None", resourceCulture)
        End Get
    End Property

End Class
