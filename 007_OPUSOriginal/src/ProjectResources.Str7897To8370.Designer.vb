Partial Public Class ProjectResources

    Public Shared ReadOnly Property str7897() As String
        Get
            Return ResourceManager.GetString("str7897", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7898() As String
        Get
            Return ResourceManager.GetString("str7898", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7899() As String
        Get
            Return ResourceManager.GetString("str7899", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str79() As String
        Get
            Return ResourceManager.GetString("str79", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str790() As String
        Get
            Return ResourceManager.GetString("str790", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7900() As String
        Get
            Return ResourceManager.GetString("str7900", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7901() As String
        Get
            Return ResourceManager.GetString("str7901", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7902() As String
        Get
            Return ResourceManager.GetString("str7902", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7903() As String
        Get
            Return ResourceManager.GetString("str7903", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7904() As String
        Get
            Return ResourceManager.GetString("str7904", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7905() As String
        Get
            Return ResourceManager.GetString("str7905", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7906() As String
        Get
            Return ResourceManager.GetString("str7906", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7907() As String
        Get
            Return ResourceManager.GetString("str7907", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7908() As String
        Get
            Return ResourceManager.GetString("str7908", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7909() As String
        Get
            Return ResourceManager.GetString("str7909", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str791() As String
        Get
            Return ResourceManager.GetString("str791", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7910() As String
        Get
            Return ResourceManager.GetString("str7910", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7911() As String
        Get
            Return ResourceManager.GetString("str7911", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7912() As String
        Get
            Return ResourceManager.GetString("str7912", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7913() As String
        Get
            Return ResourceManager.GetString("str7913", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7914() As String
        Get
            Return ResourceManager.GetString("str7914", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7915() As String
        Get
            Return ResourceManager.GetString("str7915", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7916() As String
        Get
            Return ResourceManager.GetString("str7916", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7917() As String
        Get
            Return ResourceManager.GetString("str7917", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7918() As String
        Get
            Return ResourceManager.GetString("str7918", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7919() As String
        Get
            Return ResourceManager.GetString("str7919", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str792() As String
        Get
            Return ResourceManager.GetString("str792", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7920() As String
        Get
            Return ResourceManager.GetString("str7920", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7921() As String
        Get
            Return ResourceManager.GetString("str7921", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7922() As String
        Get
            Return ResourceManager.GetString("str7922", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7923() As String
        Get
            Return ResourceManager.GetString("str7923", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7924() As String
        Get
            Return ResourceManager.GetString("str7924", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7925() As String
        Get
            Return ResourceManager.GetString("str7925", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7926() As String
        Get
            Return ResourceManager.GetString("str7926", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str793() As String
        Get
            Return ResourceManager.GetString("str793", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str794() As String
        Get
            Return ResourceManager.GetString("str794", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7940() As String
        Get
            Return ResourceManager.GetString("str7940", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7941() As String
        Get
            Return ResourceManager.GetString("str7941", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7942() As String
        Get
            Return ResourceManager.GetString("str7942", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7943() As String
        Get
            Return ResourceManager.GetString("str7943", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7944() As String
        Get
            Return ResourceManager.GetString("str7944", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7945() As String
        Get
            Return ResourceManager.GetString("str7945", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7946() As String
        Get
            Return ResourceManager.GetString("str7946", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7947() As String
        Get
            Return ResourceManager.GetString("str7947", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str795() As String
        Get
            Return ResourceManager.GetString("str795", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str796() As String
        Get
            Return ResourceManager.GetString("str796", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7960() As String
        Get
            Return ResourceManager.GetString("str7960", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7961() As String
        Get
            Return ResourceManager.GetString("str7961", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7962() As String
        Get
            Return ResourceManager.GetString("str7962", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7963() As String
        Get
            Return ResourceManager.GetString("str7963", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7964() As String
        Get
            Return ResourceManager.GetString("str7964", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7965() As String
        Get
            Return ResourceManager.GetString("str7965", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7966() As String
        Get
            Return ResourceManager.GetString("str7966", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7967() As String
        Get
            Return ResourceManager.GetString("str7967", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7968() As String
        Get
            Return ResourceManager.GetString("str7968", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7969() As String
        Get
            Return ResourceManager.GetString("str7969", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str797() As String
        Get
            Return ResourceManager.GetString("str797", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7970() As String
        Get
            Return ResourceManager.GetString("str7970", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7971() As String
        Get
            Return ResourceManager.GetString("str7971", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7972() As String
        Get
            Return ResourceManager.GetString("str7972", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7973() As String
        Get
            Return ResourceManager.GetString("str7973", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7974() As String
        Get
            Return ResourceManager.GetString("str7974", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7975() As String
        Get
            Return ResourceManager.GetString("str7975", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7976() As String
        Get
            Return ResourceManager.GetString("str7976", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7977() As String
        Get
            Return ResourceManager.GetString("str7977", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7978() As String
        Get
            Return ResourceManager.GetString("str7978", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7979() As String
        Get
            Return ResourceManager.GetString("str7979", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str798() As String
        Get
            Return ResourceManager.GetString("str798", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7980() As String
        Get
            Return ResourceManager.GetString("str7980", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str7981() As String
        Get
            Return ResourceManager.GetString("str7981", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str799() As String
        Get
            Return ResourceManager.GetString("str799", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8() As String
        Get
            Return ResourceManager.GetString("str8", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str80() As String
        Get
            Return ResourceManager.GetString("str80", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str800() As String
        Get
            Return ResourceManager.GetString("str800", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8000() As String
        Get
            Return ResourceManager.GetString("str8000", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8001() As String
        Get
            Return ResourceManager.GetString("str8001", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8002() As String
        Get
            Return ResourceManager.GetString("str8002", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8003() As String
        Get
            Return ResourceManager.GetString("str8003", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8004() As String
        Get
            Return ResourceManager.GetString("str8004", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str801() As String
        Get
            Return ResourceManager.GetString("str801", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str802() As String
        Get
            Return ResourceManager.GetString("str802", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8020() As String
        Get
            Return ResourceManager.GetString("str8020", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8021() As String
        Get
            Return ResourceManager.GetString("str8021", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8022() As String
        Get
            Return ResourceManager.GetString("str8022", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8023() As String
        Get
            Return ResourceManager.GetString("str8023", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8024() As String
        Get
            Return ResourceManager.GetString("str8024", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8025() As String
        Get
            Return ResourceManager.GetString("str8025", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8026() As String
        Get
            Return ResourceManager.GetString("str8026", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8027() As String
        Get
            Return ResourceManager.GetString("str8027", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8028() As String
        Get
            Return ResourceManager.GetString("str8028", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8029() As String
        Get
            Return ResourceManager.GetString("str8029", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str803() As String
        Get
            Return ResourceManager.GetString("str803", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8030() As String
        Get
            Return ResourceManager.GetString("str8030", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8031() As String
        Get
            Return ResourceManager.GetString("str8031", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8032() As String
        Get
            Return ResourceManager.GetString("str8032", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8033() As String
        Get
            Return ResourceManager.GetString("str8033", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8034() As String
        Get
            Return ResourceManager.GetString("str8034", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8035() As String
        Get
            Return ResourceManager.GetString("str8035", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str804() As String
        Get
            Return ResourceManager.GetString("str804", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str805() As String
        Get
            Return ResourceManager.GetString("str805", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str806() As String
        Get
            Return ResourceManager.GetString("str806", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str807() As String
        Get
            Return ResourceManager.GetString("str807", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str808() As String
        Get
            Return ResourceManager.GetString("str808", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str809() As String
        Get
            Return ResourceManager.GetString("str809", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str81() As String
        Get
            Return ResourceManager.GetString("str81", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str810() As String
        Get
            Return ResourceManager.GetString("str810", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8100() As String
        Get
            Return ResourceManager.GetString("str8100", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8101() As String
        Get
            Return ResourceManager.GetString("str8101", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8102() As String
        Get
            Return ResourceManager.GetString("str8102", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8103() As String
        Get
            Return ResourceManager.GetString("str8103", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8104() As String
        Get
            Return ResourceManager.GetString("str8104", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8105() As String
        Get
            Return ResourceManager.GetString("str8105", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8106() As String
        Get
            Return ResourceManager.GetString("str8106", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8107() As String
        Get
            Return ResourceManager.GetString("str8107", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8108() As String
        Get
            Return ResourceManager.GetString("str8108", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8109() As String
        Get
            Return ResourceManager.GetString("str8109", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str811() As String
        Get
            Return ResourceManager.GetString("str811", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8110() As String
        Get
            Return ResourceManager.GetString("str8110", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8111() As String
        Get
            Return ResourceManager.GetString("str8111", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8112() As String
        Get
            Return ResourceManager.GetString("str8112", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8113() As String
        Get
            Return ResourceManager.GetString("str8113", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str812() As String
        Get
            Return ResourceManager.GetString("str812", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8125() As String
        Get
            Return ResourceManager.GetString("str8125", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str813() As String
        Get
            Return ResourceManager.GetString("str813", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str814() As String
        Get
            Return ResourceManager.GetString("str814", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str815() As String
        Get
            Return ResourceManager.GetString("str815", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8151() As String
        Get
            Return ResourceManager.GetString("str8151", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8152() As String
        Get
            Return ResourceManager.GetString("str8152", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8153() As String
        Get
            Return ResourceManager.GetString("str8153", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8154() As String
        Get
            Return ResourceManager.GetString("str8154", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8155() As String
        Get
            Return ResourceManager.GetString("str8155", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8156() As String
        Get
            Return ResourceManager.GetString("str8156", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8157() As String
        Get
            Return ResourceManager.GetString("str8157", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8158() As String
        Get
            Return ResourceManager.GetString("str8158", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8159() As String
        Get
            Return ResourceManager.GetString("str8159", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str816() As String
        Get
            Return ResourceManager.GetString("str816", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8160() As String
        Get
            Return ResourceManager.GetString("str8160", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8161() As String
        Get
            Return ResourceManager.GetString("str8161", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8162() As String
        Get
            Return ResourceManager.GetString("str8162", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8163() As String
        Get
            Return ResourceManager.GetString("str8163", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8164() As String
        Get
            Return ResourceManager.GetString("str8164", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8165() As String
        Get
            Return ResourceManager.GetString("str8165", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8166() As String
        Get
            Return ResourceManager.GetString("str8166", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8167() As String
        Get
            Return ResourceManager.GetString("str8167", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8168() As String
        Get
            Return ResourceManager.GetString("str8168", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8169() As String
        Get
            Return ResourceManager.GetString("str8169", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str817() As String
        Get
            Return ResourceManager.GetString("str817", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8170() As String
        Get
            Return ResourceManager.GetString("str8170", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8171() As String
        Get
            Return ResourceManager.GetString("str8171", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8172() As String
        Get
            Return ResourceManager.GetString("str8172", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str818() As String
        Get
            Return ResourceManager.GetString("str818", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str819() As String
        Get
            Return ResourceManager.GetString("str819", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str82() As String
        Get
            Return ResourceManager.GetString("str82", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str820() As String
        Get
            Return ResourceManager.GetString("str820", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8200() As String
        Get
            Return ResourceManager.GetString("str8200", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8201() As String
        Get
            Return ResourceManager.GetString("str8201", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8202() As String
        Get
            Return ResourceManager.GetString("str8202", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8203() As String
        Get
            Return ResourceManager.GetString("str8203", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8204() As String
        Get
            Return ResourceManager.GetString("str8204", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8205() As String
        Get
            Return ResourceManager.GetString("str8205", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8206() As String
        Get
            Return ResourceManager.GetString("str8206", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8207() As String
        Get
            Return ResourceManager.GetString("str8207", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8208() As String
        Get
            Return ResourceManager.GetString("str8208", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8209() As String
        Get
            Return ResourceManager.GetString("str8209", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str821() As String
        Get
            Return ResourceManager.GetString("str821", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8210() As String
        Get
            Return ResourceManager.GetString("str8210", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8211() As String
        Get
            Return ResourceManager.GetString("str8211", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8212() As String
        Get
            Return ResourceManager.GetString("str8212", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8213() As String
        Get
            Return ResourceManager.GetString("str8213", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str823() As String
        Get
            Return ResourceManager.GetString("str823", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8230() As String
        Get
            Return ResourceManager.GetString("str8230", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8231() As String
        Get
            Return ResourceManager.GetString("str8231", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8232() As String
        Get
            Return ResourceManager.GetString("str8232", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8233() As String
        Get
            Return ResourceManager.GetString("str8233", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8234() As String
        Get
            Return ResourceManager.GetString("str8234", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8235() As String
        Get
            Return ResourceManager.GetString("str8235", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8236() As String
        Get
            Return ResourceManager.GetString("str8236", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8237() As String
        Get
            Return ResourceManager.GetString("str8237", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8238() As String
        Get
            Return ResourceManager.GetString("str8238", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8239() As String
        Get
            Return ResourceManager.GetString("str8239", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str824() As String
        Get
            Return ResourceManager.GetString("str824", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8240() As String
        Get
            Return ResourceManager.GetString("str8240", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8241() As String
        Get
            Return ResourceManager.GetString("str8241", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8242() As String
        Get
            Return ResourceManager.GetString("str8242", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8243() As String
        Get
            Return ResourceManager.GetString("str8243", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8244() As String
        Get
            Return ResourceManager.GetString("str8244", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8245() As String
        Get
            Return ResourceManager.GetString("str8245", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8246() As String
        Get
            Return ResourceManager.GetString("str8246", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str825() As String
        Get
            Return ResourceManager.GetString("str825", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str826() As String
        Get
            Return ResourceManager.GetString("str826", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8260() As String
        Get
            Return ResourceManager.GetString("str8260", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8261() As String
        Get
            Return ResourceManager.GetString("str8261", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8262() As String
        Get
            Return ResourceManager.GetString("str8262", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8263() As String
        Get
            Return ResourceManager.GetString("str8263", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8264() As String
        Get
            Return ResourceManager.GetString("str8264", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8265() As String
        Get
            Return ResourceManager.GetString("str8265", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8266() As String
        Get
            Return ResourceManager.GetString("str8266", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8267() As String
        Get
            Return ResourceManager.GetString("str8267", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8268() As String
        Get
            Return ResourceManager.GetString("str8268", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8269() As String
        Get
            Return ResourceManager.GetString("str8269", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str827() As String
        Get
            Return ResourceManager.GetString("str827", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8270() As String
        Get
            Return ResourceManager.GetString("str8270", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8271() As String
        Get
            Return ResourceManager.GetString("str8271", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8272() As String
        Get
            Return ResourceManager.GetString("str8272", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8273() As String
        Get
            Return ResourceManager.GetString("str8273", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8274() As String
        Get
            Return ResourceManager.GetString("str8274", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8275() As String
        Get
            Return ResourceManager.GetString("str8275", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8276() As String
        Get
            Return ResourceManager.GetString("str8276", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8277() As String
        Get
            Return ResourceManager.GetString("str8277", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8278() As String
        Get
            Return ResourceManager.GetString("str8278", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8279() As String
        Get
            Return ResourceManager.GetString("str8279", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str828() As String
        Get
            Return ResourceManager.GetString("str828", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str829() As String
        Get
            Return ResourceManager.GetString("str829", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8299() As String
        Get
            Return ResourceManager.GetString("str8299", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str83() As String
        Get
            Return ResourceManager.GetString("str83", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str830() As String
        Get
            Return ResourceManager.GetString("str830", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8300() As String
        Get
            Return ResourceManager.GetString("str8300", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8301() As String
        Get
            Return ResourceManager.GetString("str8301", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8302() As String
        Get
            Return ResourceManager.GetString("str8302", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8303() As String
        Get
            Return ResourceManager.GetString("str8303", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8304() As String
        Get
            Return ResourceManager.GetString("str8304", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8305() As String
        Get
            Return ResourceManager.GetString("str8305", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8306() As String
        Get
            Return ResourceManager.GetString("str8306", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8307() As String
        Get
            Return ResourceManager.GetString("str8307", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8308() As String
        Get
            Return ResourceManager.GetString("str8308", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8309() As String
        Get
            Return ResourceManager.GetString("str8309", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str831() As String
        Get
            Return ResourceManager.GetString("str831", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8310() As String
        Get
            Return ResourceManager.GetString("str8310", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8311() As String
        Get
            Return ResourceManager.GetString("str8311", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8312() As String
        Get
            Return ResourceManager.GetString("str8312", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8313() As String
        Get
            Return ResourceManager.GetString("str8313", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8314() As String
        Get
            Return ResourceManager.GetString("str8314", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8315() As String
        Get
            Return ResourceManager.GetString("str8315", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8316() As String
        Get
            Return ResourceManager.GetString("str8316", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8317() As String
        Get
            Return ResourceManager.GetString("str8317", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8318() As String
        Get
            Return ResourceManager.GetString("str8318", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8319() As String
        Get
            Return ResourceManager.GetString("str8319", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str832() As String
        Get
            Return ResourceManager.GetString("str832", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8320() As String
        Get
            Return ResourceManager.GetString("str8320", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8321() As String
        Get
            Return ResourceManager.GetString("str8321", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8322() As String
        Get
            Return ResourceManager.GetString("str8322", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8323() As String
        Get
            Return ResourceManager.GetString("str8323", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8324() As String
        Get
            Return ResourceManager.GetString("str8324", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8325() As String
        Get
            Return ResourceManager.GetString("str8325", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8326() As String
        Get
            Return ResourceManager.GetString("str8326", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8327() As String
        Get
            Return ResourceManager.GetString("str8327", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8328() As String
        Get
            Return ResourceManager.GetString("str8328", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8329() As String
        Get
            Return ResourceManager.GetString("str8329", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str833() As String
        Get
            Return ResourceManager.GetString("str833", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8330() As String
        Get
            Return ResourceManager.GetString("str8330", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8331() As String
        Get
            Return ResourceManager.GetString("str8331", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8332() As String
        Get
            Return ResourceManager.GetString("str8332", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8333() As String
        Get
            Return ResourceManager.GetString("str8333", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8334() As String
        Get
            Return ResourceManager.GetString("str8334", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8335() As String
        Get
            Return ResourceManager.GetString("str8335", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8336() As String
        Get
            Return ResourceManager.GetString("str8336", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8337() As String
        Get
            Return ResourceManager.GetString("str8337", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8338() As String
        Get
            Return ResourceManager.GetString("str8338", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8339() As String
        Get
            Return ResourceManager.GetString("str8339", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str834() As String
        Get
            Return ResourceManager.GetString("str834", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8340() As String
        Get
            Return ResourceManager.GetString("str8340", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8341() As String
        Get
            Return ResourceManager.GetString("str8341", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8342() As String
        Get
            Return ResourceManager.GetString("str8342", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8343() As String
        Get
            Return ResourceManager.GetString("str8343", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8344() As String
        Get
            Return ResourceManager.GetString("str8344", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8345() As String
        Get
            Return ResourceManager.GetString("str8345", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8346() As String
        Get
            Return ResourceManager.GetString("str8346", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8347() As String
        Get
            Return ResourceManager.GetString("str8347", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8348() As String
        Get
            Return ResourceManager.GetString("str8348", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8349() As String
        Get
            Return ResourceManager.GetString("str8349", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str835() As String
        Get
            Return ResourceManager.GetString("str835", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8350() As String
        Get
            Return ResourceManager.GetString("str8350", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8351() As String
        Get
            Return ResourceManager.GetString("str8351", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8352() As String
        Get
            Return ResourceManager.GetString("str8352", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8353() As String
        Get
            Return ResourceManager.GetString("str8353", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8354() As String
        Get
            Return ResourceManager.GetString("str8354", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8355() As String
        Get
            Return ResourceManager.GetString("str8355", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8356() As String
        Get
            Return ResourceManager.GetString("str8356", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8357() As String
        Get
            Return ResourceManager.GetString("str8357", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8358() As String
        Get
            Return ResourceManager.GetString("str8358", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8359() As String
        Get
            Return ResourceManager.GetString("str8359", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str836() As String
        Get
            Return ResourceManager.GetString("str836", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8360() As String
        Get
            Return ResourceManager.GetString("str8360", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8361() As String
        Get
            Return ResourceManager.GetString("str8361", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8362() As String
        Get
            Return ResourceManager.GetString("str8362", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8363() As String
        Get
            Return ResourceManager.GetString("str8363", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8364() As String
        Get
            Return ResourceManager.GetString("str8364", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8365() As String
        Get
            Return ResourceManager.GetString("str8365", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8366() As String
        Get
            Return ResourceManager.GetString("str8366", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8367() As String
        Get
            Return ResourceManager.GetString("str8367", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8368() As String
        Get
            Return ResourceManager.GetString("str8368", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8369() As String
        Get
            Return ResourceManager.GetString("str8369", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str837() As String
        Get
            Return ResourceManager.GetString("str837", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8370() As String
        Get
            Return ResourceManager.GetString("str8370", resourceCulture)
        End Get
    End Property
End Class
