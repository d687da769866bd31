Partial Public Class ProjectResources

    Public Shared ReadOnly Property str4897() As String
        Get
            Return ResourceManager.GetString("str4897", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4898() As String
        Get
            Return ResourceManager.GetString("str4898", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4899() As String
        Get
            Return ResourceManager.GetString("str4899", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str49() As String
        Get
            Return ResourceManager.GetString("str49", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str490() As String
        Get
            Return ResourceManager.GetString("str490", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4900() As String
        Get
            Return ResourceManager.GetString("str4900", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4901() As String
        Get
            Return ResourceManager.GetString("str4901", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4902() As String
        Get
            Return ResourceManager.GetString("str4902", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4903() As String
        Get
            Return ResourceManager.GetString("str4903", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4904() As String
        Get
            Return ResourceManager.GetString("str4904", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4905() As String
        Get
            Return ResourceManager.GetString("str4905", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4906() As String
        Get
            Return ResourceManager.GetString("str4906", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4907() As String
        Get
            Return ResourceManager.GetString("str4907", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4908() As String
        Get
            Return ResourceManager.GetString("str4908", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4909() As String
        Get
            Return ResourceManager.GetString("str4909", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str491() As String
        Get
            Return ResourceManager.GetString("str491", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4910() As String
        Get
            Return ResourceManager.GetString("str4910", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4911() As String
        Get
            Return ResourceManager.GetString("str4911", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4912() As String
        Get
            Return ResourceManager.GetString("str4912", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4913() As String
        Get
            Return ResourceManager.GetString("str4913", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4914() As String
        Get
            Return ResourceManager.GetString("str4914", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4915() As String
        Get
            Return ResourceManager.GetString("str4915", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4916() As String
        Get
            Return ResourceManager.GetString("str4916", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4917() As String
        Get
            Return ResourceManager.GetString("str4917", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4918() As String
        Get
            Return ResourceManager.GetString("str4918", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4919() As String
        Get
            Return ResourceManager.GetString("str4919", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str492() As String
        Get
            Return ResourceManager.GetString("str492", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4920() As String
        Get
            Return ResourceManager.GetString("str4920", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4921() As String
        Get
            Return ResourceManager.GetString("str4921", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4922() As String
        Get
            Return ResourceManager.GetString("str4922", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4923() As String
        Get
            Return ResourceManager.GetString("str4923", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str493() As String
        Get
            Return ResourceManager.GetString("str493", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str494() As String
        Get
            Return ResourceManager.GetString("str494", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str495() As String
        Get
            Return ResourceManager.GetString("str495", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4950() As String
        Get
            Return ResourceManager.GetString("str4950", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4951() As String
        Get
            Return ResourceManager.GetString("str4951", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4952() As String
        Get
            Return ResourceManager.GetString("str4952", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4953() As String
        Get
            Return ResourceManager.GetString("str4953", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4954() As String
        Get
            Return ResourceManager.GetString("str4954", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4955() As String
        Get
            Return ResourceManager.GetString("str4955", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4956() As String
        Get
            Return ResourceManager.GetString("str4956", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4957() As String
        Get
            Return ResourceManager.GetString("str4957", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4958() As String
        Get
            Return ResourceManager.GetString("str4958", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4959() As String
        Get
            Return ResourceManager.GetString("str4959", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str496() As String
        Get
            Return ResourceManager.GetString("str496", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4960() As String
        Get
            Return ResourceManager.GetString("str4960", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4961() As String
        Get
            Return ResourceManager.GetString("str4961", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4962() As String
        Get
            Return ResourceManager.GetString("str4962", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4963() As String
        Get
            Return ResourceManager.GetString("str4963", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4964() As String
        Get
            Return ResourceManager.GetString("str4964", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4965() As String
        Get
            Return ResourceManager.GetString("str4965", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4966() As String
        Get
            Return ResourceManager.GetString("str4966", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4967() As String
        Get
            Return ResourceManager.GetString("str4967", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4968() As String
        Get
            Return ResourceManager.GetString("str4968", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str497() As String
        Get
            Return ResourceManager.GetString("str497", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4977() As String
        Get
            Return ResourceManager.GetString("str4977", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4978() As String
        Get
            Return ResourceManager.GetString("str4978", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str498() As String
        Get
            Return ResourceManager.GetString("str498", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4980() As String
        Get
            Return ResourceManager.GetString("str4980", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4981() As String
        Get
            Return ResourceManager.GetString("str4981", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4982() As String
        Get
            Return ResourceManager.GetString("str4982", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4983() As String
        Get
            Return ResourceManager.GetString("str4983", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4984() As String
        Get
            Return ResourceManager.GetString("str4984", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4985() As String
        Get
            Return ResourceManager.GetString("str4985", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4986() As String
        Get
            Return ResourceManager.GetString("str4986", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4987() As String
        Get
            Return ResourceManager.GetString("str4987", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4988() As String
        Get
            Return ResourceManager.GetString("str4988", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4989() As String
        Get
            Return ResourceManager.GetString("str4989", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str499() As String
        Get
            Return ResourceManager.GetString("str499", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4990() As String
        Get
            Return ResourceManager.GetString("str4990", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4991() As String
        Get
            Return ResourceManager.GetString("str4991", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4992() As String
        Get
            Return ResourceManager.GetString("str4992", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4993() As String
        Get
            Return ResourceManager.GetString("str4993", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4994() As String
        Get
            Return ResourceManager.GetString("str4994", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4995() As String
        Get
            Return ResourceManager.GetString("str4995", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4996() As String
        Get
            Return ResourceManager.GetString("str4996", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4997() As String
        Get
            Return ResourceManager.GetString("str4997", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4998() As String
        Get
            Return ResourceManager.GetString("str4998", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str4999() As String
        Get
            Return ResourceManager.GetString("str4999", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5() As String
        Get
            Return ResourceManager.GetString("str5", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str50() As String
        Get
            Return ResourceManager.GetString("str50", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str500() As String
        Get
            Return ResourceManager.GetString("str500", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5000() As String
        Get
            Return ResourceManager.GetString("str5000", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str501() As String
        Get
            Return ResourceManager.GetString("str501", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5012() As String
        Get
            Return ResourceManager.GetString("str5012", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5013() As String
        Get
            Return ResourceManager.GetString("str5013", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5014() As String
        Get
            Return ResourceManager.GetString("str5014", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5015() As String
        Get
            Return ResourceManager.GetString("str5015", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5016() As String
        Get
            Return ResourceManager.GetString("str5016", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5017() As String
        Get
            Return ResourceManager.GetString("str5017", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5018() As String
        Get
            Return ResourceManager.GetString("str5018", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5019() As String
        Get
            Return ResourceManager.GetString("str5019", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str502() As String
        Get
            Return ResourceManager.GetString("str502", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5020() As String
        Get
            Return ResourceManager.GetString("str5020", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5021() As String
        Get
            Return ResourceManager.GetString("str5021", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5022() As String
        Get
            Return ResourceManager.GetString("str5022", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5023() As String
        Get
            Return ResourceManager.GetString("str5023", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5024() As String
        Get
            Return ResourceManager.GetString("str5024", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5025() As String
        Get
            Return ResourceManager.GetString("str5025", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5026() As String
        Get
            Return ResourceManager.GetString("str5026", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5027() As String
        Get
            Return ResourceManager.GetString("str5027", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5028() As String
        Get
            Return ResourceManager.GetString("str5028", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5029() As String
        Get
            Return ResourceManager.GetString("str5029", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str503() As String
        Get
            Return ResourceManager.GetString("str503", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5030() As String
        Get
            Return ResourceManager.GetString("str5030", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5031() As String
        Get
            Return ResourceManager.GetString("str5031", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5032() As String
        Get
            Return ResourceManager.GetString("str5032", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5033() As String
        Get
            Return ResourceManager.GetString("str5033", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5034() As String
        Get
            Return ResourceManager.GetString("str5034", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5035() As String
        Get
            Return ResourceManager.GetString("str5035", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5036() As String
        Get
            Return ResourceManager.GetString("str5036", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5037() As String
        Get
            Return ResourceManager.GetString("str5037", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5038() As String
        Get
            Return ResourceManager.GetString("str5038", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5039() As String
        Get
            Return ResourceManager.GetString("str5039", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str504() As String
        Get
            Return ResourceManager.GetString("str504", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5045() As String
        Get
            Return ResourceManager.GetString("str5045", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5046() As String
        Get
            Return ResourceManager.GetString("str5046", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5047() As String
        Get
            Return ResourceManager.GetString("str5047", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5048() As String
        Get
            Return ResourceManager.GetString("str5048", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str505() As String
        Get
            Return ResourceManager.GetString("str505", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5051() As String
        Get
            Return ResourceManager.GetString("str5051", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5052() As String
        Get
            Return ResourceManager.GetString("str5052", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5053() As String
        Get
            Return ResourceManager.GetString("str5053", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5054() As String
        Get
            Return ResourceManager.GetString("str5054", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5055() As String
        Get
            Return ResourceManager.GetString("str5055", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5056() As String
        Get
            Return ResourceManager.GetString("str5056", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5057() As String
        Get
            Return ResourceManager.GetString("str5057", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5058() As String
        Get
            Return ResourceManager.GetString("str5058", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5059() As String
        Get
            Return ResourceManager.GetString("str5059", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str506() As String
        Get
            Return ResourceManager.GetString("str506", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5060() As String
        Get
            Return ResourceManager.GetString("str5060", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5061() As String
        Get
            Return ResourceManager.GetString("str5061", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5062() As String
        Get
            Return ResourceManager.GetString("str5062", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5063() As String
        Get
            Return ResourceManager.GetString("str5063", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5064() As String
        Get
            Return ResourceManager.GetString("str5064", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5065() As String
        Get
            Return ResourceManager.GetString("str5065", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5066() As String
        Get
            Return ResourceManager.GetString("str5066", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5067() As String
        Get
            Return ResourceManager.GetString("str5067", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5068() As String
        Get
            Return ResourceManager.GetString("str5068", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5069() As String
        Get
            Return ResourceManager.GetString("str5069", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str507() As String
        Get
            Return ResourceManager.GetString("str507", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5070() As String
        Get
            Return ResourceManager.GetString("str5070", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5071() As String
        Get
            Return ResourceManager.GetString("str5071", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5072() As String
        Get
            Return ResourceManager.GetString("str5072", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5073() As String
        Get
            Return ResourceManager.GetString("str5073", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5074() As String
        Get
            Return ResourceManager.GetString("str5074", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5075() As String
        Get
            Return ResourceManager.GetString("str5075", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5076() As String
        Get
            Return ResourceManager.GetString("str5076", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5077() As String
        Get
            Return ResourceManager.GetString("str5077", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5078() As String
        Get
            Return ResourceManager.GetString("str5078", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5079() As String
        Get
            Return ResourceManager.GetString("str5079", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str508() As String
        Get
            Return ResourceManager.GetString("str508", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5080() As String
        Get
            Return ResourceManager.GetString("str5080", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5081() As String
        Get
            Return ResourceManager.GetString("str5081", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5082() As String
        Get
            Return ResourceManager.GetString("str5082", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5083() As String
        Get
            Return ResourceManager.GetString("str5083", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5084() As String
        Get
            Return ResourceManager.GetString("str5084", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5085() As String
        Get
            Return ResourceManager.GetString("str5085", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5086() As String
        Get
            Return ResourceManager.GetString("str5086", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5087() As String
        Get
            Return ResourceManager.GetString("str5087", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5088() As String
        Get
            Return ResourceManager.GetString("str5088", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5089() As String
        Get
            Return ResourceManager.GetString("str5089", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str509() As String
        Get
            Return ResourceManager.GetString("str509", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5090() As String
        Get
            Return ResourceManager.GetString("str5090", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5091() As String
        Get
            Return ResourceManager.GetString("str5091", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5092() As String
        Get
            Return ResourceManager.GetString("str5092", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5093() As String
        Get
            Return ResourceManager.GetString("str5093", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5094() As String
        Get
            Return ResourceManager.GetString("str5094", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5095() As String
        Get
            Return ResourceManager.GetString("str5095", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5096() As String
        Get
            Return ResourceManager.GetString("str5096", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5097() As String
        Get
            Return ResourceManager.GetString("str5097", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str51() As String
        Get
            Return ResourceManager.GetString("str51", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str510() As String
        Get
            Return ResourceManager.GetString("str510", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5100() As String
        Get
            Return ResourceManager.GetString("str5100", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5101() As String
        Get
            Return ResourceManager.GetString("str5101", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5102() As String
        Get
            Return ResourceManager.GetString("str5102", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5103() As String
        Get
            Return ResourceManager.GetString("str5103", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5104() As String
        Get
            Return ResourceManager.GetString("str5104", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5105() As String
        Get
            Return ResourceManager.GetString("str5105", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5106() As String
        Get
            Return ResourceManager.GetString("str5106", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5107() As String
        Get
            Return ResourceManager.GetString("str5107", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5108() As String
        Get
            Return ResourceManager.GetString("str5108", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str511() As String
        Get
            Return ResourceManager.GetString("str511", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5110() As String
        Get
            Return ResourceManager.GetString("str5110", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5111() As String
        Get
            Return ResourceManager.GetString("str5111", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5112() As String
        Get
            Return ResourceManager.GetString("str5112", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5113() As String
        Get
            Return ResourceManager.GetString("str5113", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5114() As String
        Get
            Return ResourceManager.GetString("str5114", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5115() As String
        Get
            Return ResourceManager.GetString("str5115", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5116() As String
        Get
            Return ResourceManager.GetString("str5116", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5117() As String
        Get
            Return ResourceManager.GetString("str5117", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5118() As String
        Get
            Return ResourceManager.GetString("str5118", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5119() As String
        Get
            Return ResourceManager.GetString("str5119", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str512() As String
        Get
            Return ResourceManager.GetString("str512", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5120() As String
        Get
            Return ResourceManager.GetString("str5120", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5121() As String
        Get
            Return ResourceManager.GetString("str5121", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5122() As String
        Get
            Return ResourceManager.GetString("str5122", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5123() As String
        Get
            Return ResourceManager.GetString("str5123", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5124() As String
        Get
            Return ResourceManager.GetString("str5124", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5125() As String
        Get
            Return ResourceManager.GetString("str5125", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5126() As String
        Get
            Return ResourceManager.GetString("str5126", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5127() As String
        Get
            Return ResourceManager.GetString("str5127", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5128() As String
        Get
            Return ResourceManager.GetString("str5128", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5129() As String
        Get
            Return ResourceManager.GetString("str5129", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str513() As String
        Get
            Return ResourceManager.GetString("str513", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5130() As String
        Get
            Return ResourceManager.GetString("str5130", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5131() As String
        Get
            Return ResourceManager.GetString("str5131", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5132() As String
        Get
            Return ResourceManager.GetString("str5132", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5133() As String
        Get
            Return ResourceManager.GetString("str5133", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5134() As String
        Get
            Return ResourceManager.GetString("str5134", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5135() As String
        Get
            Return ResourceManager.GetString("str5135", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5136() As String
        Get
            Return ResourceManager.GetString("str5136", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5137() As String
        Get
            Return ResourceManager.GetString("str5137", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5138() As String
        Get
            Return ResourceManager.GetString("str5138", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5139() As String
        Get
            Return ResourceManager.GetString("str5139", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str514() As String
        Get
            Return ResourceManager.GetString("str514", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5140() As String
        Get
            Return ResourceManager.GetString("str5140", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5141() As String
        Get
            Return ResourceManager.GetString("str5141", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5142() As String
        Get
            Return ResourceManager.GetString("str5142", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5143() As String
        Get
            Return ResourceManager.GetString("str5143", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5144() As String
        Get
            Return ResourceManager.GetString("str5144", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5145() As String
        Get
            Return ResourceManager.GetString("str5145", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5146() As String
        Get
            Return ResourceManager.GetString("str5146", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5147() As String
        Get
            Return ResourceManager.GetString("str5147", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5148() As String
        Get
            Return ResourceManager.GetString("str5148", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5149() As String
        Get
            Return ResourceManager.GetString("str5149", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str515() As String
        Get
            Return ResourceManager.GetString("str515", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5150() As String
        Get
            Return ResourceManager.GetString("str5150", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5151() As String
        Get
            Return ResourceManager.GetString("str5151", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5152() As String
        Get
            Return ResourceManager.GetString("str5152", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5153() As String
        Get
            Return ResourceManager.GetString("str5153", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5154() As String
        Get
            Return ResourceManager.GetString("str5154", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5155() As String
        Get
            Return ResourceManager.GetString("str5155", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5156() As String
        Get
            Return ResourceManager.GetString("str5156", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5157() As String
        Get
            Return ResourceManager.GetString("str5157", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str516() As String
        Get
            Return ResourceManager.GetString("str516", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str517() As String
        Get
            Return ResourceManager.GetString("str517", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5170() As String
        Get
            Return ResourceManager.GetString("str5170", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5171() As String
        Get
            Return ResourceManager.GetString("str5171", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5172() As String
        Get
            Return ResourceManager.GetString("str5172", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5173() As String
        Get
            Return ResourceManager.GetString("str5173", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5174() As String
        Get
            Return ResourceManager.GetString("str5174", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5175() As String
        Get
            Return ResourceManager.GetString("str5175", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5176() As String
        Get
            Return ResourceManager.GetString("str5176", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5177() As String
        Get
            Return ResourceManager.GetString("str5177", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5178() As String
        Get
            Return ResourceManager.GetString("str5178", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5179() As String
        Get
            Return ResourceManager.GetString("str5179", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str518() As String
        Get
            Return ResourceManager.GetString("str518", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5180() As String
        Get
            Return ResourceManager.GetString("str5180", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5181() As String
        Get
            Return ResourceManager.GetString("str5181", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5182() As String
        Get
            Return ResourceManager.GetString("str5182", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5183() As String
        Get
            Return ResourceManager.GetString("str5183", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5184() As String
        Get
            Return ResourceManager.GetString("str5184", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5185() As String
        Get
            Return ResourceManager.GetString("str5185", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5186() As String
        Get
            Return ResourceManager.GetString("str5186", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5187() As String
        Get
            Return ResourceManager.GetString("str5187", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5188() As String
        Get
            Return ResourceManager.GetString("str5188", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5189() As String
        Get
            Return ResourceManager.GetString("str5189", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str519() As String
        Get
            Return ResourceManager.GetString("str519", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5190() As String
        Get
            Return ResourceManager.GetString("str5190", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5191() As String
        Get
            Return ResourceManager.GetString("str5191", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5192() As String
        Get
            Return ResourceManager.GetString("str5192", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5193() As String
        Get
            Return ResourceManager.GetString("str5193", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5194() As String
        Get
            Return ResourceManager.GetString("str5194", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5195() As String
        Get
            Return ResourceManager.GetString("str5195", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5196() As String
        Get
            Return ResourceManager.GetString("str5196", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5197() As String
        Get
            Return ResourceManager.GetString("str5197", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5198() As String
        Get
            Return ResourceManager.GetString("str5198", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5199() As String
        Get
            Return ResourceManager.GetString("str5199", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str52() As String
        Get
            Return ResourceManager.GetString("str52", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str520() As String
        Get
            Return ResourceManager.GetString("str520", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5200() As String
        Get
            Return ResourceManager.GetString("str5200", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5201() As String
        Get
            Return ResourceManager.GetString("str5201", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5202() As String
        Get
            Return ResourceManager.GetString("str5202", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5203() As String
        Get
            Return ResourceManager.GetString("str5203", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5204() As String
        Get
            Return ResourceManager.GetString("str5204", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str521() As String
        Get
            Return ResourceManager.GetString("str521", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5210() As String
        Get
            Return ResourceManager.GetString("str5210", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5211() As String
        Get
            Return ResourceManager.GetString("str5211", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5212() As String
        Get
            Return ResourceManager.GetString("str5212", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5213() As String
        Get
            Return ResourceManager.GetString("str5213", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5214() As String
        Get
            Return ResourceManager.GetString("str5214", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5215() As String
        Get
            Return ResourceManager.GetString("str5215", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5216() As String
        Get
            Return ResourceManager.GetString("str5216", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5217() As String
        Get
            Return ResourceManager.GetString("str5217", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5218() As String
        Get
            Return ResourceManager.GetString("str5218", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5219() As String
        Get
            Return ResourceManager.GetString("str5219", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str522() As String
        Get
            Return ResourceManager.GetString("str522", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5220() As String
        Get
            Return ResourceManager.GetString("str5220", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5221() As String
        Get
            Return ResourceManager.GetString("str5221", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5222() As String
        Get
            Return ResourceManager.GetString("str5222", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5223() As String
        Get
            Return ResourceManager.GetString("str5223", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str523() As String
        Get
            Return ResourceManager.GetString("str523", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5230() As String
        Get
            Return ResourceManager.GetString("str5230", resourceCulture)
        End Get
    End Property

End Class
