'''<summary>
'''  A strongly-typed resource class, for looking up localized strings, etc.
'''</summary>
Partial Public Class ProjectResources

    Public Shared ReadOnly Property str8855() As String
        Get
            Return ResourceManager.GetString("str8855", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8856() As String
        Get
            Return ResourceManager.GetString("str8856", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8857() As String
        Get
            Return ResourceManager.GetString("str8857", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8858() As String
        Get
            Return ResourceManager.GetString("str8858", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8859() As String
        Get
            Return ResourceManager.GetString("str8859", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str886() As String
        Get
            Return ResourceManager.GetString("str886", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8860() As String
        Get
            Return ResourceManager.GetString("str8860", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8861() As String
        Get
            Return ResourceManager.GetString("str8861", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8862() As String
        Get
            Return ResourceManager.GetString("str8862", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8863() As String
        Get
            Return ResourceManager.GetString("str8863", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8864() As String
        Get
            Return ResourceManager.GetString("str8864", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str887() As String
        Get
            Return ResourceManager.GetString("str887", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8875() As String
        Get
            Return ResourceManager.GetString("str8875", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8876() As String
        Get
            Return ResourceManager.GetString("str8876", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8877() As String
        Get
            Return ResourceManager.GetString("str8877", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8878() As String
        Get
            Return ResourceManager.GetString("str8878", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str888() As String
        Get
            Return ResourceManager.GetString("str888", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str889() As String
        Get
            Return ResourceManager.GetString("str889", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8890() As String
        Get
            Return ResourceManager.GetString("str8890", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8891() As String
        Get
            Return ResourceManager.GetString("str8891", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str89() As String
        Get
            Return ResourceManager.GetString("str89", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str890() As String
        Get
            Return ResourceManager.GetString("str890", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str891() As String
        Get
            Return ResourceManager.GetString("str891", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str892() As String
        Get
            Return ResourceManager.GetString("str892", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8925() As String
        Get
            Return ResourceManager.GetString("str8925", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8926() As String
        Get
            Return ResourceManager.GetString("str8926", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8927() As String
        Get
            Return ResourceManager.GetString("str8927", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8928() As String
        Get
            Return ResourceManager.GetString("str8928", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8929() As String
        Get
            Return ResourceManager.GetString("str8929", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str893() As String
        Get
            Return ResourceManager.GetString("str893", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8930() As String
        Get
            Return ResourceManager.GetString("str8930", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8931() As String
        Get
            Return ResourceManager.GetString("str8931", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8932() As String
        Get
            Return ResourceManager.GetString("str8932", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8933() As String
        Get
            Return ResourceManager.GetString("str8933", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8934() As String
        Get
            Return ResourceManager.GetString("str8934", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8935() As String
        Get
            Return ResourceManager.GetString("str8935", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8936() As String
        Get
            Return ResourceManager.GetString("str8936", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8937() As String
        Get
            Return ResourceManager.GetString("str8937", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8938() As String
        Get
            Return ResourceManager.GetString("str8938", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8939() As String
        Get
            Return ResourceManager.GetString("str8939", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str894() As String
        Get
            Return ResourceManager.GetString("str894", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8940() As String
        Get
            Return ResourceManager.GetString("str8940", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8941() As String
        Get
            Return ResourceManager.GetString("str8941", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8942() As String
        Get
            Return ResourceManager.GetString("str8942", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8943() As String
        Get
            Return ResourceManager.GetString("str8943", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8944() As String
        Get
            Return ResourceManager.GetString("str8944", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8945() As String
        Get
            Return ResourceManager.GetString("str8945", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8946() As String
        Get
            Return ResourceManager.GetString("str8946", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8947() As String
        Get
            Return ResourceManager.GetString("str8947", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8948() As String
        Get
            Return ResourceManager.GetString("str8948", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8949() As String
        Get
            Return ResourceManager.GetString("str8949", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str895() As String
        Get
            Return ResourceManager.GetString("str895", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8950() As String
        Get
            Return ResourceManager.GetString("str8950", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8951() As String
        Get
            Return ResourceManager.GetString("str8951", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8952() As String
        Get
            Return ResourceManager.GetString("str8952", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8953() As String
        Get
            Return ResourceManager.GetString("str8953", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8954() As String
        Get
            Return ResourceManager.GetString("str8954", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8955() As String
        Get
            Return ResourceManager.GetString("str8955", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8956() As String
        Get
            Return ResourceManager.GetString("str8956", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str896() As String
        Get
            Return ResourceManager.GetString("str896", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str897() As String
        Get
            Return ResourceManager.GetString("str897", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8975() As String
        Get
            Return ResourceManager.GetString("str8975", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8976() As String
        Get
            Return ResourceManager.GetString("str8976", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8977() As String
        Get
            Return ResourceManager.GetString("str8977", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8978() As String
        Get
            Return ResourceManager.GetString("str8978", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8979() As String
        Get
            Return ResourceManager.GetString("str8979", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str898() As String
        Get
            Return ResourceManager.GetString("str898", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8980() As String
        Get
            Return ResourceManager.GetString("str8980", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8981() As String
        Get
            Return ResourceManager.GetString("str8981", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8982() As String
        Get
            Return ResourceManager.GetString("str8982", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8983() As String
        Get
            Return ResourceManager.GetString("str8983", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8984() As String
        Get
            Return ResourceManager.GetString("str8984", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8985() As String
        Get
            Return ResourceManager.GetString("str8985", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8986() As String
        Get
            Return ResourceManager.GetString("str8986", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8987() As String
        Get
            Return ResourceManager.GetString("str8987", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str8988() As String
        Get
            Return ResourceManager.GetString("str8988", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str899() As String
        Get
            Return ResourceManager.GetString("str899", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9() As String
        Get
            Return ResourceManager.GetString("str9", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str90() As String
        Get
            Return ResourceManager.GetString("str90", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str900() As String
        Get
            Return ResourceManager.GetString("str900", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9000() As String
        Get
            Return ResourceManager.GetString("str9000", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9001() As String
        Get
            Return ResourceManager.GetString("str9001", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9002() As String
        Get
            Return ResourceManager.GetString("str9002", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9003() As String
        Get
            Return ResourceManager.GetString("str9003", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9004() As String
        Get
            Return ResourceManager.GetString("str9004", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9005() As String
        Get
            Return ResourceManager.GetString("str9005", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9006() As String
        Get
            Return ResourceManager.GetString("str9006", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str901() As String
        Get
            Return ResourceManager.GetString("str901", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str902() As String
        Get
            Return ResourceManager.GetString("str902", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9025() As String
        Get
            Return ResourceManager.GetString("str9025", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9027() As String
        Get
            Return ResourceManager.GetString("str9027", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str903() As String
        Get
            Return ResourceManager.GetString("str903", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str904() As String
        Get
            Return ResourceManager.GetString("str904", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str905() As String
        Get
            Return ResourceManager.GetString("str905", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9056() As String
        Get
            Return ResourceManager.GetString("str9056", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9057() As String
        Get
            Return ResourceManager.GetString("str9057", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9058() As String
        Get
            Return ResourceManager.GetString("str9058", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9059() As String
        Get
            Return ResourceManager.GetString("str9059", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str906() As String
        Get
            Return ResourceManager.GetString("str906", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9060() As String
        Get
            Return ResourceManager.GetString("str9060", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9061() As String
        Get
            Return ResourceManager.GetString("str9061", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9062() As String
        Get
            Return ResourceManager.GetString("str9062", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9063() As String
        Get
            Return ResourceManager.GetString("str9063", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9064() As String
        Get
            Return ResourceManager.GetString("str9064", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9065() As String
        Get
            Return ResourceManager.GetString("str9065", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9066() As String
        Get
            Return ResourceManager.GetString("str9066", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9067() As String
        Get
            Return ResourceManager.GetString("str9067", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9068() As String
        Get
            Return ResourceManager.GetString("str9068", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9069() As String
        Get
            Return ResourceManager.GetString("str9069", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str907() As String
        Get
            Return ResourceManager.GetString("str907", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9070() As String
        Get
            Return ResourceManager.GetString("str9070", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9071() As String
        Get
            Return ResourceManager.GetString("str9071", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9072() As String
        Get
            Return ResourceManager.GetString("str9072", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9073() As String
        Get
            Return ResourceManager.GetString("str9073", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9074() As String
        Get
            Return ResourceManager.GetString("str9074", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9075() As String
        Get
            Return ResourceManager.GetString("str9075", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9076() As String
        Get
            Return ResourceManager.GetString("str9076", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9077() As String
        Get
            Return ResourceManager.GetString("str9077", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9078() As String
        Get
            Return ResourceManager.GetString("str9078", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9079() As String
        Get
            Return ResourceManager.GetString("str9079", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str908() As String
        Get
            Return ResourceManager.GetString("str908", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9080() As String
        Get
            Return ResourceManager.GetString("str9080", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9081() As String
        Get
            Return ResourceManager.GetString("str9081", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9082() As String
        Get
            Return ResourceManager.GetString("str9082", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9083() As String
        Get
            Return ResourceManager.GetString("str9083", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9084() As String
        Get
            Return ResourceManager.GetString("str9084", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9085() As String
        Get
            Return ResourceManager.GetString("str9085", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9086() As String
        Get
            Return ResourceManager.GetString("str9086", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9087() As String
        Get
            Return ResourceManager.GetString("str9087", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9088() As String
        Get
            Return ResourceManager.GetString("str9088", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9089() As String
        Get
            Return ResourceManager.GetString("str9089", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str909() As String
        Get
            Return ResourceManager.GetString("str909", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9090() As String
        Get
            Return ResourceManager.GetString("str9090", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str91() As String
        Get
            Return ResourceManager.GetString("str91", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str910() As String
        Get
            Return ResourceManager.GetString("str910", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9100() As String
        Get
            Return ResourceManager.GetString("str9100", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9101() As String
        Get
            Return ResourceManager.GetString("str9101", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9102() As String
        Get
            Return ResourceManager.GetString("str9102", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9103() As String
        Get
            Return ResourceManager.GetString("str9103", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str911() As String
        Get
            Return ResourceManager.GetString("str911", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str912() As String
        Get
            Return ResourceManager.GetString("str912", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9125() As String
        Get
            Return ResourceManager.GetString("str9125", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9126() As String
        Get
            Return ResourceManager.GetString("str9126", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9127() As String
        Get
            Return ResourceManager.GetString("str9127", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9128() As String
        Get
            Return ResourceManager.GetString("str9128", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9129() As String
        Get
            Return ResourceManager.GetString("str9129", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str913() As String
        Get
            Return ResourceManager.GetString("str913", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9130() As String
        Get
            Return ResourceManager.GetString("str9130", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9131() As String
        Get
            Return ResourceManager.GetString("str9131", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9132() As String
        Get
            Return ResourceManager.GetString("str9132", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9133() As String
        Get
            Return ResourceManager.GetString("str9133", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9134() As String
        Get
            Return ResourceManager.GetString("str9134", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9135() As String
        Get
            Return ResourceManager.GetString("str9135", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9136() As String
        Get
            Return ResourceManager.GetString("str9136", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9137() As String
        Get
            Return ResourceManager.GetString("str9137", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str914() As String
        Get
            Return ResourceManager.GetString("str914", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str915() As String
        Get
            Return ResourceManager.GetString("str915", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9150() As String
        Get
            Return ResourceManager.GetString("str9150", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9151() As String
        Get
            Return ResourceManager.GetString("str9151", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str916() As String
        Get
            Return ResourceManager.GetString("str916", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str917() As String
        Get
            Return ResourceManager.GetString("str917", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9175() As String
        Get
            Return ResourceManager.GetString("str9175", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9176() As String
        Get
            Return ResourceManager.GetString("str9176", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9177() As String
        Get
            Return ResourceManager.GetString("str9177", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9178() As String
        Get
            Return ResourceManager.GetString("str9178", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9179() As String
        Get
            Return ResourceManager.GetString("str9179", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str918() As String
        Get
            Return ResourceManager.GetString("str918", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9180() As String
        Get
            Return ResourceManager.GetString("str9180", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9181() As String
        Get
            Return ResourceManager.GetString("str9181", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9182() As String
        Get
            Return ResourceManager.GetString("str9182", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9183() As String
        Get
            Return ResourceManager.GetString("str9183", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9184() As String
        Get
            Return ResourceManager.GetString("str9184", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9185() As String
        Get
            Return ResourceManager.GetString("str9185", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9186() As String
        Get
            Return ResourceManager.GetString("str9186", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9187() As String
        Get
            Return ResourceManager.GetString("str9187", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9188() As String
        Get
            Return ResourceManager.GetString("str9188", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9189() As String
        Get
            Return ResourceManager.GetString("str9189", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str919() As String
        Get
            Return ResourceManager.GetString("str919", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9191() As String
        Get
            Return ResourceManager.GetString("str9191", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9192() As String
        Get
            Return ResourceManager.GetString("str9192", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9193() As String
        Get
            Return ResourceManager.GetString("str9193", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9194() As String
        Get
            Return ResourceManager.GetString("str9194", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9195() As String
        Get
            Return ResourceManager.GetString("str9195", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9196() As String
        Get
            Return ResourceManager.GetString("str9196", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9197() As String
        Get
            Return ResourceManager.GetString("str9197", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9198() As String
        Get
            Return ResourceManager.GetString("str9198", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9199() As String
        Get
            Return ResourceManager.GetString("str9199", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str92() As String
        Get
            Return ResourceManager.GetString("str92", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str920() As String
        Get
            Return ResourceManager.GetString("str920", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9200() As String
        Get
            Return ResourceManager.GetString("str9200", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9201() As String
        Get
            Return ResourceManager.GetString("str9201", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9202() As String
        Get
            Return ResourceManager.GetString("str9202", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9203() As String
        Get
            Return ResourceManager.GetString("str9203", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9204() As String
        Get
            Return ResourceManager.GetString("str9204", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9205() As String
        Get
            Return ResourceManager.GetString("str9205", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9206() As String
        Get
            Return ResourceManager.GetString("str9206", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9207() As String
        Get
            Return ResourceManager.GetString("str9207", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9208() As String
        Get
            Return ResourceManager.GetString("str9208", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9209() As String
        Get
            Return ResourceManager.GetString("str9209", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str921() As String
        Get
            Return ResourceManager.GetString("str921", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9210() As String
        Get
            Return ResourceManager.GetString("str9210", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9211() As String
        Get
            Return ResourceManager.GetString("str9211", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9212() As String
        Get
            Return ResourceManager.GetString("str9212", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9213() As String
        Get
            Return ResourceManager.GetString("str9213", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9214() As String
        Get
            Return ResourceManager.GetString("str9214", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9215() As String
        Get
            Return ResourceManager.GetString("str9215", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9216() As String
        Get
            Return ResourceManager.GetString("str9216", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9217() As String
        Get
            Return ResourceManager.GetString("str9217", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9218() As String
        Get
            Return ResourceManager.GetString("str9218", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9219() As String
        Get
            Return ResourceManager.GetString("str9219", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str922() As String
        Get
            Return ResourceManager.GetString("str922", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9220() As String
        Get
            Return ResourceManager.GetString("str9220", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9221() As String
        Get
            Return ResourceManager.GetString("str9221", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9222() As String
        Get
            Return ResourceManager.GetString("str9222", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9223() As String
        Get
            Return ResourceManager.GetString("str9223", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9224() As String
        Get
            Return ResourceManager.GetString("str9224", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9225() As String
        Get
            Return ResourceManager.GetString("str9225", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9226() As String
        Get
            Return ResourceManager.GetString("str9226", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9227() As String
        Get
            Return ResourceManager.GetString("str9227", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9228() As String
        Get
            Return ResourceManager.GetString("str9228", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9229() As String
        Get
            Return ResourceManager.GetString("str9229", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str923() As String
        Get
            Return ResourceManager.GetString("str923", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9230() As String
        Get
            Return ResourceManager.GetString("str9230", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9231() As String
        Get
            Return ResourceManager.GetString("str9231", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9232() As String
        Get
            Return ResourceManager.GetString("str9232", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9233() As String
        Get
            Return ResourceManager.GetString("str9233", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9234() As String
        Get
            Return ResourceManager.GetString("str9234", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9235() As String
        Get
            Return ResourceManager.GetString("str9235", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9236() As String
        Get
            Return ResourceManager.GetString("str9236", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9237() As String
        Get
            Return ResourceManager.GetString("str9237", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9238() As String
        Get
            Return ResourceManager.GetString("str9238", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9239() As String
        Get
            Return ResourceManager.GetString("str9239", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str924() As String
        Get
            Return ResourceManager.GetString("str924", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9240() As String
        Get
            Return ResourceManager.GetString("str9240", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9241() As String
        Get
            Return ResourceManager.GetString("str9241", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9242() As String
        Get
            Return ResourceManager.GetString("str9242", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9243() As String
        Get
            Return ResourceManager.GetString("str9243", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9244() As String
        Get
            Return ResourceManager.GetString("str9244", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9245() As String
        Get
            Return ResourceManager.GetString("str9245", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9246() As String
        Get
            Return ResourceManager.GetString("str9246", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9247() As String
        Get
            Return ResourceManager.GetString("str9247", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9248() As String
        Get
            Return ResourceManager.GetString("str9248", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9249() As String
        Get
            Return ResourceManager.GetString("str9249", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str925() As String
        Get
            Return ResourceManager.GetString("str925", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9250() As String
        Get
            Return ResourceManager.GetString("str9250", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9251() As String
        Get
            Return ResourceManager.GetString("str9251", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9252() As String
        Get
            Return ResourceManager.GetString("str9252", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9253() As String
        Get
            Return ResourceManager.GetString("str9253", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9254() As String
        Get
            Return ResourceManager.GetString("str9254", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9255() As String
        Get
            Return ResourceManager.GetString("str9255", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9256() As String
        Get
            Return ResourceManager.GetString("str9256", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9257() As String
        Get
            Return ResourceManager.GetString("str9257", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9258() As String
        Get
            Return ResourceManager.GetString("str9258", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9259() As String
        Get
            Return ResourceManager.GetString("str9259", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str926() As String
        Get
            Return ResourceManager.GetString("str926", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9260() As String
        Get
            Return ResourceManager.GetString("str9260", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9261() As String
        Get
            Return ResourceManager.GetString("str9261", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9262() As String
        Get
            Return ResourceManager.GetString("str9262", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9263() As String
        Get
            Return ResourceManager.GetString("str9263", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9264() As String
        Get
            Return ResourceManager.GetString("str9264", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9265() As String
        Get
            Return ResourceManager.GetString("str9265", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9266() As String
        Get
            Return ResourceManager.GetString("str9266", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9267() As String
        Get
            Return ResourceManager.GetString("str9267", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9268() As String
        Get
            Return ResourceManager.GetString("str9268", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9269() As String
        Get
            Return ResourceManager.GetString("str9269", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str927() As String
        Get
            Return ResourceManager.GetString("str927", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9270() As String
        Get
            Return ResourceManager.GetString("str9270", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9271() As String
        Get
            Return ResourceManager.GetString("str9271", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9272() As String
        Get
            Return ResourceManager.GetString("str9272", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9273() As String
        Get
            Return ResourceManager.GetString("str9273", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9274() As String
        Get
            Return ResourceManager.GetString("str9274", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9275() As String
        Get
            Return ResourceManager.GetString("str9275", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9276() As String
        Get
            Return ResourceManager.GetString("str9276", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9277() As String
        Get
            Return ResourceManager.GetString("str9277", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9278() As String
        Get
            Return ResourceManager.GetString("str9278", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9279() As String
        Get
            Return ResourceManager.GetString("str9279", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str928() As String
        Get
            Return ResourceManager.GetString("str928", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9280() As String
        Get
            Return ResourceManager.GetString("str9280", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9281() As String
        Get
            Return ResourceManager.GetString("str9281", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9282() As String
        Get
            Return ResourceManager.GetString("str9282", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9283() As String
        Get
            Return ResourceManager.GetString("str9283", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9284() As String
        Get
            Return ResourceManager.GetString("str9284", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9285() As String
        Get
            Return ResourceManager.GetString("str9285", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9286() As String
        Get
            Return ResourceManager.GetString("str9286", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9287() As String
        Get
            Return ResourceManager.GetString("str9287", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9288() As String
        Get
            Return ResourceManager.GetString("str9288", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9289() As String
        Get
            Return ResourceManager.GetString("str9289", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str929() As String
        Get
            Return ResourceManager.GetString("str929", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9290() As String
        Get
            Return ResourceManager.GetString("str9290", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9291() As String
        Get
            Return ResourceManager.GetString("str9291", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9292() As String
        Get
            Return ResourceManager.GetString("str9292", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9293() As String
        Get
            Return ResourceManager.GetString("str9293", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9294() As String
        Get
            Return ResourceManager.GetString("str9294", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property str9295() As String
        Get
            Return ResourceManager.GetString("str9295", resourceCulture)
        End Get
    End Property
End Class
