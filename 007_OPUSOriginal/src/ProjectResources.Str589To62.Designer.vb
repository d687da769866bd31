Partial Public Class ProjectResources

    Public Shared ReadOnly Property str589() As String
        Get
            Return ResourceManager.GetString("str589", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5890() As String
        Get
            Return ResourceManager.GetString("str5890", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5891() As String
        Get
            Return ResourceManager.GetString("str5891", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5892() As String
        Get
            Return ResourceManager.GetString("str5892", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5893() As String
        Get
            Return ResourceManager.GetString("str5893", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5894() As String
        Get
            Return ResourceManager.GetString("str5894", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5895() As String
        Get
            Return ResourceManager.GetString("str5895", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5896() As String
        Get
            Return ResourceManager.GetString("str5896", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5897() As String
        Get
            Return ResourceManager.GetString("str5897", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5898() As String
        Get
            Return ResourceManager.GetString("str5898", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5899() As String
        Get
            Return ResourceManager.GetString("str5899", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str59() As String
        Get
            Return ResourceManager.GetString("str59", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str590() As String
        Get
            Return ResourceManager.GetString("str590", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5900() As String
        Get
            Return ResourceManager.GetString("str5900", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5901() As String
        Get
            Return ResourceManager.GetString("str5901", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5902() As String
        Get
            Return ResourceManager.GetString("str5902", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5903() As String
        Get
            Return ResourceManager.GetString("str5903", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5904() As String
        Get
            Return ResourceManager.GetString("str5904", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5905() As String
        Get
            Return ResourceManager.GetString("str5905", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5906() As String
        Get
            Return ResourceManager.GetString("str5906", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5907() As String
        Get
            Return ResourceManager.GetString("str5907", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5908() As String
        Get
            Return ResourceManager.GetString("str5908", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5909() As String
        Get
            Return ResourceManager.GetString("str5909", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str591() As String
        Get
            Return ResourceManager.GetString("str591", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5910() As String
        Get
            Return ResourceManager.GetString("str5910", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5911() As String
        Get
            Return ResourceManager.GetString("str5911", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5912() As String
        Get
            Return ResourceManager.GetString("str5912", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5913() As String
        Get
            Return ResourceManager.GetString("str5913", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5914() As String
        Get
            Return ResourceManager.GetString("str5914", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5915() As String
        Get
            Return ResourceManager.GetString("str5915", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5916() As String
        Get
            Return ResourceManager.GetString("str5916", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5917() As String
        Get
            Return ResourceManager.GetString("str5917", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5918() As String
        Get
            Return ResourceManager.GetString("str5918", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5919() As String
        Get
            Return ResourceManager.GetString("str5919", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str592() As String
        Get
            Return ResourceManager.GetString("str592", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5920() As String
        Get
            Return ResourceManager.GetString("str5920", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5921() As String
        Get
            Return ResourceManager.GetString("str5921", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5922() As String
        Get
            Return ResourceManager.GetString("str5922", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5923() As String
        Get
            Return ResourceManager.GetString("str5923", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5924() As String
        Get
            Return ResourceManager.GetString("str5924", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5925() As String
        Get
            Return ResourceManager.GetString("str5925", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5926() As String
        Get
            Return ResourceManager.GetString("str5926", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5927() As String
        Get
            Return ResourceManager.GetString("str5927", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5928() As String
        Get
            Return ResourceManager.GetString("str5928", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5929() As String
        Get
            Return ResourceManager.GetString("str5929", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str593() As String
        Get
            Return ResourceManager.GetString("str593", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5930() As String
        Get
            Return ResourceManager.GetString("str5930", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5931() As String
        Get
            Return ResourceManager.GetString("str5931", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5932() As String
        Get
            Return ResourceManager.GetString("str5932", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5933() As String
        Get
            Return ResourceManager.GetString("str5933", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5934() As String
        Get
            Return ResourceManager.GetString("str5934", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5935() As String
        Get
            Return ResourceManager.GetString("str5935", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5936() As String
        Get
            Return ResourceManager.GetString("str5936", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5937() As String
        Get
            Return ResourceManager.GetString("str5937", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5938() As String
        Get
            Return ResourceManager.GetString("str5938", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5939() As String
        Get
            Return ResourceManager.GetString("str5939", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str594() As String
        Get
            Return ResourceManager.GetString("str594", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5940() As String
        Get
            Return ResourceManager.GetString("str5940", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5941() As String
        Get
            Return ResourceManager.GetString("str5941", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5942() As String
        Get
            Return ResourceManager.GetString("str5942", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5943() As String
        Get
            Return ResourceManager.GetString("str5943", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5944() As String
        Get
            Return ResourceManager.GetString("str5944", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5945() As String
        Get
            Return ResourceManager.GetString("str5945", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5946() As String
        Get
            Return ResourceManager.GetString("str5946", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5947() As String
        Get
            Return ResourceManager.GetString("str5947", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5948() As String
        Get
            Return ResourceManager.GetString("str5948", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5949() As String
        Get
            Return ResourceManager.GetString("str5949", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str595() As String
        Get
            Return ResourceManager.GetString("str595", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5950() As String
        Get
            Return ResourceManager.GetString("str5950", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5951() As String
        Get
            Return ResourceManager.GetString("str5951", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5952() As String
        Get
            Return ResourceManager.GetString("str5952", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5953() As String
        Get
            Return ResourceManager.GetString("str5953", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5954() As String
        Get
            Return ResourceManager.GetString("str5954", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5955() As String
        Get
            Return ResourceManager.GetString("str5955", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5956() As String
        Get
            Return ResourceManager.GetString("str5956", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5957() As String
        Get
            Return ResourceManager.GetString("str5957", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5958() As String
        Get
            Return ResourceManager.GetString("str5958", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5959() As String
        Get
            Return ResourceManager.GetString("str5959", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str596() As String
        Get
            Return ResourceManager.GetString("str596", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5960() As String
        Get
            Return ResourceManager.GetString("str5960", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5961() As String
        Get
            Return ResourceManager.GetString("str5961", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5962() As String
        Get
            Return ResourceManager.GetString("str5962", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5963() As String
        Get
            Return ResourceManager.GetString("str5963", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5964() As String
        Get
            Return ResourceManager.GetString("str5964", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5965() As String
        Get
            Return ResourceManager.GetString("str5965", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5966() As String
        Get
            Return ResourceManager.GetString("str5966", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5967() As String
        Get
            Return ResourceManager.GetString("str5967", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5968() As String
        Get
            Return ResourceManager.GetString("str5968", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5969() As String
        Get
            Return ResourceManager.GetString("str5969", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str597() As String
        Get
            Return ResourceManager.GetString("str597", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5970() As String
        Get
            Return ResourceManager.GetString("str5970", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5971() As String
        Get
            Return ResourceManager.GetString("str5971", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5972() As String
        Get
            Return ResourceManager.GetString("str5972", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5973() As String
        Get
            Return ResourceManager.GetString("str5973", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5974() As String
        Get
            Return ResourceManager.GetString("str5974", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5975() As String
        Get
            Return ResourceManager.GetString("str5975", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5976() As String
        Get
            Return ResourceManager.GetString("str5976", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5977() As String
        Get
            Return ResourceManager.GetString("str5977", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5978() As String
        Get
            Return ResourceManager.GetString("str5978", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5979() As String
        Get
            Return ResourceManager.GetString("str5979", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str598() As String
        Get
            Return ResourceManager.GetString("str598", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5980() As String
        Get
            Return ResourceManager.GetString("str5980", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5981() As String
        Get
            Return ResourceManager.GetString("str5981", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5982() As String
        Get
            Return ResourceManager.GetString("str5982", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5983() As String
        Get
            Return ResourceManager.GetString("str5983", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5984() As String
        Get
            Return ResourceManager.GetString("str5984", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5985() As String
        Get
            Return ResourceManager.GetString("str5985", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5986() As String
        Get
            Return ResourceManager.GetString("str5986", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5987() As String
        Get
            Return ResourceManager.GetString("str5987", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5988() As String
        Get
            Return ResourceManager.GetString("str5988", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5989() As String
        Get
            Return ResourceManager.GetString("str5989", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str599() As String
        Get
            Return ResourceManager.GetString("str599", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5990() As String
        Get
            Return ResourceManager.GetString("str5990", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5991() As String
        Get
            Return ResourceManager.GetString("str5991", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5992() As String
        Get
            Return ResourceManager.GetString("str5992", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5993() As String
        Get
            Return ResourceManager.GetString("str5993", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5994() As String
        Get
            Return ResourceManager.GetString("str5994", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5995() As String
        Get
            Return ResourceManager.GetString("str5995", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5996() As String
        Get
            Return ResourceManager.GetString("str5996", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5997() As String
        Get
            Return ResourceManager.GetString("str5997", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5998() As String
        Get
            Return ResourceManager.GetString("str5998", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str5999() As String
        Get
            Return ResourceManager.GetString("str5999", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6() As String
        Get
            Return ResourceManager.GetString("str6", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str60() As String
        Get
            Return ResourceManager.GetString("str60", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str600() As String
        Get
            Return ResourceManager.GetString("str600", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6001() As String
        Get
            Return ResourceManager.GetString("str6001", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6002() As String
        Get
            Return ResourceManager.GetString("str6002", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6003() As String
        Get
            Return ResourceManager.GetString("str6003", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6004() As String
        Get
            Return ResourceManager.GetString("str6004", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6005() As String
        Get
            Return ResourceManager.GetString("str6005", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6006() As String
        Get
            Return ResourceManager.GetString("str6006", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6007() As String
        Get
            Return ResourceManager.GetString("str6007", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6008() As String
        Get
            Return ResourceManager.GetString("str6008", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6009() As String
        Get
            Return ResourceManager.GetString("str6009", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str601() As String
        Get
            Return ResourceManager.GetString("str601", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6010() As String
        Get
            Return ResourceManager.GetString("str6010", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6011() As String
        Get
            Return ResourceManager.GetString("str6011", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6012() As String
        Get
            Return ResourceManager.GetString("str6012", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6013() As String
        Get
            Return ResourceManager.GetString("str6013", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6014() As String
        Get
            Return ResourceManager.GetString("str6014", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6015() As String
        Get
            Return ResourceManager.GetString("str6015", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6016() As String
        Get
            Return ResourceManager.GetString("str6016", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6017() As String
        Get
            Return ResourceManager.GetString("str6017", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6018() As String
        Get
            Return ResourceManager.GetString("str6018", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6019() As String
        Get
            Return ResourceManager.GetString("str6019", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str602() As String
        Get
            Return ResourceManager.GetString("str602", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6020() As String
        Get
            Return ResourceManager.GetString("str6020", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6021() As String
        Get
            Return ResourceManager.GetString("str6021", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6022() As String
        Get
            Return ResourceManager.GetString("str6022", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6023() As String
        Get
            Return ResourceManager.GetString("str6023", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6024() As String
        Get
            Return ResourceManager.GetString("str6024", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6025() As String
        Get
            Return ResourceManager.GetString("str6025", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6026() As String
        Get
            Return ResourceManager.GetString("str6026", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6027() As String
        Get
            Return ResourceManager.GetString("str6027", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6028() As String
        Get
            Return ResourceManager.GetString("str6028", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6029() As String
        Get
            Return ResourceManager.GetString("str6029", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str603() As String
        Get
            Return ResourceManager.GetString("str603", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6030() As String
        Get
            Return ResourceManager.GetString("str6030", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6031() As String
        Get
            Return ResourceManager.GetString("str6031", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6032() As String
        Get
            Return ResourceManager.GetString("str6032", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6033() As String
        Get
            Return ResourceManager.GetString("str6033", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6034() As String
        Get
            Return ResourceManager.GetString("str6034", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6035() As String
        Get
            Return ResourceManager.GetString("str6035", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6036() As String
        Get
            Return ResourceManager.GetString("str6036", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str604() As String
        Get
            Return ResourceManager.GetString("str604", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6040() As String
        Get
            Return ResourceManager.GetString("str6040", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6041() As String
        Get
            Return ResourceManager.GetString("str6041", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6042() As String
        Get
            Return ResourceManager.GetString("str6042", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6043() As String
        Get
            Return ResourceManager.GetString("str6043", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6044() As String
        Get
            Return ResourceManager.GetString("str6044", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6045() As String
        Get
            Return ResourceManager.GetString("str6045", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6046() As String
        Get
            Return ResourceManager.GetString("str6046", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6047() As String
        Get
            Return ResourceManager.GetString("str6047", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6048() As String
        Get
            Return ResourceManager.GetString("str6048", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6049() As String
        Get
            Return ResourceManager.GetString("str6049", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str605() As String
        Get
            Return ResourceManager.GetString("str605", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6050() As String
        Get
            Return ResourceManager.GetString("str6050", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6051() As String
        Get
            Return ResourceManager.GetString("str6051", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6052() As String
        Get
            Return ResourceManager.GetString("str6052", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6053() As String
        Get
            Return ResourceManager.GetString("str6053", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6054() As String
        Get
            Return ResourceManager.GetString("str6054", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6055() As String
        Get
            Return ResourceManager.GetString("str6055", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6056() As String
        Get
            Return ResourceManager.GetString("str6056", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6057() As String
        Get
            Return ResourceManager.GetString("str6057", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6058() As String
        Get
            Return ResourceManager.GetString("str6058", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6059() As String
        Get
            Return ResourceManager.GetString("str6059", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str606() As String
        Get
            Return ResourceManager.GetString("str606", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str607() As String
        Get
            Return ResourceManager.GetString("str607", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6070() As String
        Get
            Return ResourceManager.GetString("str6070", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6071() As String
        Get
            Return ResourceManager.GetString("str6071", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6072() As String
        Get
            Return ResourceManager.GetString("str6072", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6073() As String
        Get
            Return ResourceManager.GetString("str6073", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6074() As String
        Get
            Return ResourceManager.GetString("str6074", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6075() As String
        Get
            Return ResourceManager.GetString("str6075", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6076() As String
        Get
            Return ResourceManager.GetString("str6076", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6077() As String
        Get
            Return ResourceManager.GetString("str6077", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6078() As String
        Get
            Return ResourceManager.GetString("str6078", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6079() As String
        Get
            Return ResourceManager.GetString("str6079", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str608() As String
        Get
            Return ResourceManager.GetString("str608", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6080() As String
        Get
            Return ResourceManager.GetString("str6080", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6081() As String
        Get
            Return ResourceManager.GetString("str6081", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6082() As String
        Get
            Return ResourceManager.GetString("str6082", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6083() As String
        Get
            Return ResourceManager.GetString("str6083", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6084() As String
        Get
            Return ResourceManager.GetString("str6084", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6085() As String
        Get
            Return ResourceManager.GetString("str6085", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6086() As String
        Get
            Return ResourceManager.GetString("str6086", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6087() As String
        Get
            Return ResourceManager.GetString("str6087", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6088() As String
        Get
            Return ResourceManager.GetString("str6088", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6089() As String
        Get
            Return ResourceManager.GetString("str6089", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str609() As String
        Get
            Return ResourceManager.GetString("str609", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6090() As String
        Get
            Return ResourceManager.GetString("str6090", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6091() As String
        Get
            Return ResourceManager.GetString("str6091", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6092() As String
        Get
            Return ResourceManager.GetString("str6092", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6093() As String
        Get
            Return ResourceManager.GetString("str6093", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6094() As String
        Get
            Return ResourceManager.GetString("str6094", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6095() As String
        Get
            Return ResourceManager.GetString("str6095", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6096() As String
        Get
            Return ResourceManager.GetString("str6096", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6097() As String
        Get
            Return ResourceManager.GetString("str6097", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6098() As String
        Get
            Return ResourceManager.GetString("str6098", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6099() As String
        Get
            Return ResourceManager.GetString("str6099", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str61() As String
        Get
            Return ResourceManager.GetString("str61", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str610() As String
        Get
            Return ResourceManager.GetString("str610", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6100() As String
        Get
            Return ResourceManager.GetString("str6100", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6101() As String
        Get
            Return ResourceManager.GetString("str6101", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6102() As String
        Get
            Return ResourceManager.GetString("str6102", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6103() As String
        Get
            Return ResourceManager.GetString("str6103", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6104() As String
        Get
            Return ResourceManager.GetString("str6104", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6105() As String
        Get
            Return ResourceManager.GetString("str6105", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6106() As String
        Get
            Return ResourceManager.GetString("str6106", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6107() As String
        Get
            Return ResourceManager.GetString("str6107", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6108() As String
        Get
            Return ResourceManager.GetString("str6108", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6109() As String
        Get
            Return ResourceManager.GetString("str6109", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str611() As String
        Get
            Return ResourceManager.GetString("str611", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6110() As String
        Get
            Return ResourceManager.GetString("str6110", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6111() As String
        Get
            Return ResourceManager.GetString("str6111", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6112() As String
        Get
            Return ResourceManager.GetString("str6112", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6113() As String
        Get
            Return ResourceManager.GetString("str6113", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6114() As String
        Get
            Return ResourceManager.GetString("str6114", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6115() As String
        Get
            Return ResourceManager.GetString("str6115", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6116() As String
        Get
            Return ResourceManager.GetString("str6116", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6117() As String
        Get
            Return ResourceManager.GetString("str6117", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6118() As String
        Get
            Return ResourceManager.GetString("str6118", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6119() As String
        Get
            Return ResourceManager.GetString("str6119", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str612() As String
        Get
            Return ResourceManager.GetString("str612", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6120() As String
        Get
            Return ResourceManager.GetString("str6120", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str613() As String
        Get
            Return ResourceManager.GetString("str613", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6130() As String
        Get
            Return ResourceManager.GetString("str6130", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6131() As String
        Get
            Return ResourceManager.GetString("str6131", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6132() As String
        Get
            Return ResourceManager.GetString("str6132", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6133() As String
        Get
            Return ResourceManager.GetString("str6133", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6134() As String
        Get
            Return ResourceManager.GetString("str6134", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6135() As String
        Get
            Return ResourceManager.GetString("str6135", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6136() As String
        Get
            Return ResourceManager.GetString("str6136", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6137() As String
        Get
            Return ResourceManager.GetString("str6137", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6138() As String
        Get
            Return ResourceManager.GetString("str6138", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6139() As String
        Get
            Return ResourceManager.GetString("str6139", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str614() As String
        Get
            Return ResourceManager.GetString("str614", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6140() As String
        Get
            Return ResourceManager.GetString("str6140", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6141() As String
        Get
            Return ResourceManager.GetString("str6141", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6142() As String
        Get
            Return ResourceManager.GetString("str6142", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6143() As String
        Get
            Return ResourceManager.GetString("str6143", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6144() As String
        Get
            Return ResourceManager.GetString("str6144", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6145() As String
        Get
            Return ResourceManager.GetString("str6145", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6146() As String
        Get
            Return ResourceManager.GetString("str6146", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6147() As String
        Get
            Return ResourceManager.GetString("str6147", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6148() As String
        Get
            Return ResourceManager.GetString("str6148", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6149() As String
        Get
            Return ResourceManager.GetString("str6149", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str615() As String
        Get
            Return ResourceManager.GetString("str615", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6150() As String
        Get
            Return ResourceManager.GetString("str6150", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6151() As String
        Get
            Return ResourceManager.GetString("str6151", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6152() As String
        Get
            Return ResourceManager.GetString("str6152", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6153() As String
        Get
            Return ResourceManager.GetString("str6153", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6154() As String
        Get
            Return ResourceManager.GetString("str6154", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6155() As String
        Get
            Return ResourceManager.GetString("str6155", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str616() As String
        Get
            Return ResourceManager.GetString("str616", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str617() As String
        Get
            Return ResourceManager.GetString("str617", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6170() As String
        Get
            Return ResourceManager.GetString("str6170", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6171() As String
        Get
            Return ResourceManager.GetString("str6171", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6172() As String
        Get
            Return ResourceManager.GetString("str6172", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6173() As String
        Get
            Return ResourceManager.GetString("str6173", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6174() As String
        Get
            Return ResourceManager.GetString("str6174", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str618() As String
        Get
            Return ResourceManager.GetString("str618", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str619() As String
        Get
            Return ResourceManager.GetString("str619", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6190() As String
        Get
            Return ResourceManager.GetString("str6190", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6191() As String
        Get
            Return ResourceManager.GetString("str6191", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6192() As String
        Get
            Return ResourceManager.GetString("str6192", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6193() As String
        Get
            Return ResourceManager.GetString("str6193", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6194() As String
        Get
            Return ResourceManager.GetString("str6194", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6195() As String
        Get
            Return ResourceManager.GetString("str6195", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6196() As String
        Get
            Return ResourceManager.GetString("str6196", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6197() As String
        Get
            Return ResourceManager.GetString("str6197", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6198() As String
        Get
            Return ResourceManager.GetString("str6198", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str6199() As String
        Get
            Return ResourceManager.GetString("str6199", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str62() As String
        Get
            Return ResourceManager.GetString("str62", resourceCulture)
        End Get
    End Property
End Class
