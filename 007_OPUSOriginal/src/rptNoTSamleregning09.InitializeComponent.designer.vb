Partial Class rptNoTSamleregning09
    Inherits DataDynamics.ActiveReports.ActiveReport

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Detail = New DataDynamics.ActiveReports.Detail
        Me.Label217 = New DataDynamics.ActiveReports.Label
        Me.lblAmount23 = New DataDynamics.ActiveReports.Label
        Me.lblCorr13 = New DataDynamics.ActiveReports.Label
        Me.lblCorr1 = New DataDynamics.ActiveReports.Label
        Me.lblCorr2 = New DataDynamics.ActiveReports.Label
        Me.lblCorr3 = New DataDynamics.ActiveReports.Label
        Me.lblCorr4 = New DataDynamics.ActiveReports.Label
        Me.lblCorr5 = New DataDynamics.ActiveReports.Label
        Me.lblCorr6 = New DataDynamics.ActiveReports.Label
        Me.lblCorr7 = New DataDynamics.ActiveReports.Label
        Me.lblCorr8 = New DataDynamics.ActiveReports.Label
        Me.lblCorr9 = New DataDynamics.ActiveReports.Label
        Me.lblCorr10 = New DataDynamics.ActiveReports.Label
        Me.lblCorr11 = New DataDynamics.ActiveReports.Label
        Me.lblCorr12 = New DataDynamics.ActiveReports.Label
        Me.lblCorr14 = New DataDynamics.ActiveReports.Label
        Me.lblCorr15 = New DataDynamics.ActiveReports.Label
        Me.lblCorr16 = New DataDynamics.ActiveReports.Label
        Me.lblCorr17 = New DataDynamics.ActiveReports.Label
        Me.lblSumAmount = New DataDynamics.ActiveReports.Label
        Me.lblAmount13 = New DataDynamics.ActiveReports.Label
        Me.Label194 = New DataDynamics.ActiveReports.Label
        Me.Label173 = New DataDynamics.ActiveReports.Label
        Me.Label169 = New DataDynamics.ActiveReports.Label
        Me.Label170 = New DataDynamics.ActiveReports.Label
        Me.Label168 = New DataDynamics.ActiveReports.Label
        Me.Label167 = New DataDynamics.ActiveReports.Label
        Me.lblProviderRemarks = New DataDynamics.ActiveReports.Label
        Me.Label160 = New DataDynamics.ActiveReports.Label
        Me.lblProviderSignatureDate = New DataDynamics.ActiveReports.Label
        Me.Label162 = New DataDynamics.ActiveReports.Label
        Me.lblProviderSSN = New DataDynamics.ActiveReports.Label
        Me.Label74 = New DataDynamics.ActiveReports.Label
        Me.Label29 = New DataDynamics.ActiveReports.Label
        Me.lblRejectedCount = New DataDynamics.ActiveReports.Label
        Me.lblProviderName = New DataDynamics.ActiveReports.Label
        Me.Label17 = New DataDynamics.ActiveReports.Label
        Me.Line145 = New DataDynamics.ActiveReports.Line
        Me.Label19 = New DataDynamics.ActiveReports.Label
        Me.Label20 = New DataDynamics.ActiveReports.Label
        Me.Line155 = New DataDynamics.ActiveReports.Line
        Me.Label28 = New DataDynamics.ActiveReports.Label
        Me.Label32 = New DataDynamics.ActiveReports.Label
        Me.lblProviderAddress = New DataDynamics.ActiveReports.Label
        Me.Label34 = New DataDynamics.ActiveReports.Label
        Me.Line163 = New DataDynamics.ActiveReports.Line
        Me.Line169 = New DataDynamics.ActiveReports.Line
        Me.Label49 = New DataDynamics.ActiveReports.Label
        Me.Line166 = New DataDynamics.ActiveReports.Line
        Me.Line2 = New DataDynamics.ActiveReports.Line
        Me.Line158 = New DataDynamics.ActiveReports.Line
        Me.Line66 = New DataDynamics.ActiveReports.Line
        Me.Label129 = New DataDynamics.ActiveReports.Label
        Me.Label144 = New DataDynamics.ActiveReports.Label
        Me.Label145 = New DataDynamics.ActiveReports.Label
        Me.lblProviderPostCodeOffice = New DataDynamics.ActiveReports.Label
        Me.Line256 = New DataDynamics.ActiveReports.Line
        Me.Line258 = New DataDynamics.ActiveReports.Line
        Me.Line259 = New DataDynamics.ActiveReports.Line
        Me.Line260 = New DataDynamics.ActiveReports.Line
        Me.lblPeriod = New DataDynamics.ActiveReports.Label
        Me.Label147 = New DataDynamics.ActiveReports.Label
        Me.lblAttachmentCount = New DataDynamics.ActiveReports.Label
        Me.Label149 = New DataDynamics.ActiveReports.Label
        Me.Line170 = New DataDynamics.ActiveReports.Line
        Me.Label150 = New DataDynamics.ActiveReports.Label
        Me.Label151 = New DataDynamics.ActiveReports.Label
        Me.Line270 = New DataDynamics.ActiveReports.Line
        Me.Label153 = New DataDynamics.ActiveReports.Label
        Me.Line271 = New DataDynamics.ActiveReports.Line
        Me.Label154 = New DataDynamics.ActiveReports.Label
        Me.lblRejectedAmount = New DataDynamics.ActiveReports.Label
        Me.Label156 = New DataDynamics.ActiveReports.Label
        Me.Line257 = New DataDynamics.ActiveReports.Line
        Me.Label157 = New DataDynamics.ActiveReports.Label
        Me.Line273 = New DataDynamics.ActiveReports.Line
        Me.Line272 = New DataDynamics.ActiveReports.Line
        Me.Line274 = New DataDynamics.ActiveReports.Line
        Me.Line275 = New DataDynamics.ActiveReports.Line
        Me.Line276 = New DataDynamics.ActiveReports.Line
        Me.Line277 = New DataDynamics.ActiveReports.Line
        Me.Line278 = New DataDynamics.ActiveReports.Line
        Me.Line279 = New DataDynamics.ActiveReports.Line
        Me.Line280 = New DataDynamics.ActiveReports.Line
        Me.Line281 = New DataDynamics.ActiveReports.Line
        Me.Line282 = New DataDynamics.ActiveReports.Line
        Me.Line283 = New DataDynamics.ActiveReports.Line
        Me.Line284 = New DataDynamics.ActiveReports.Line
        Me.Line285 = New DataDynamics.ActiveReports.Line
        Me.Line286 = New DataDynamics.ActiveReports.Line
        Me.Line287 = New DataDynamics.ActiveReports.Line
        Me.Line288 = New DataDynamics.ActiveReports.Line
        Me.Line289 = New DataDynamics.ActiveReports.Line
        Me.Line290 = New DataDynamics.ActiveReports.Line
        Me.Line294 = New DataDynamics.ActiveReports.Line
        Me.Line295 = New DataDynamics.ActiveReports.Line
        Me.Label158 = New DataDynamics.ActiveReports.Label
        Me.Line177 = New DataDynamics.ActiveReports.Line
        Me.Line315 = New DataDynamics.ActiveReports.Line
        Me.Line316 = New DataDynamics.ActiveReports.Line
        Me.Line317 = New DataDynamics.ActiveReports.Line
        Me.Line318 = New DataDynamics.ActiveReports.Line
        Me.Line319 = New DataDynamics.ActiveReports.Line
        Me.Line320 = New DataDynamics.ActiveReports.Line
        Me.Label164 = New DataDynamics.ActiveReports.Label
        Me.Label166 = New DataDynamics.ActiveReports.Label
        Me.Line321 = New DataDynamics.ActiveReports.Line
        Me.Line322 = New DataDynamics.ActiveReports.Line
        Me.Line323 = New DataDynamics.ActiveReports.Line
        Me.Line324 = New DataDynamics.ActiveReports.Line
        Me.Line325 = New DataDynamics.ActiveReports.Line
        Me.lblProviderAccount = New DataDynamics.ActiveReports.Label
        Me.lblProviderTaxMunicipality = New DataDynamics.ActiveReports.Label
        Me.Label174 = New DataDynamics.ActiveReports.Label
        Me.Label175 = New DataDynamics.ActiveReports.Label
        Me.Label177 = New DataDynamics.ActiveReports.Label
        Me.Label178 = New DataDynamics.ActiveReports.Label
        Me.Label179 = New DataDynamics.ActiveReports.Label
        Me.Label180 = New DataDynamics.ActiveReports.Label
        Me.Label181 = New DataDynamics.ActiveReports.Label
        Me.Label182 = New DataDynamics.ActiveReports.Label
        Me.Label183 = New DataDynamics.ActiveReports.Label
        Me.Label184 = New DataDynamics.ActiveReports.Label
        Me.Label185 = New DataDynamics.ActiveReports.Label
        Me.Label187 = New DataDynamics.ActiveReports.Label
        Me.Label188 = New DataDynamics.ActiveReports.Label
        Me.Label190 = New DataDynamics.ActiveReports.Label
        Me.Line168 = New DataDynamics.ActiveReports.Line
        Me.lblAmount1 = New DataDynamics.ActiveReports.Label
        Me.lblAmount2 = New DataDynamics.ActiveReports.Label
        Me.lblAmount3 = New DataDynamics.ActiveReports.Label
        Me.lblAmount4 = New DataDynamics.ActiveReports.Label
        Me.lblAmount5 = New DataDynamics.ActiveReports.Label
        Me.lblAmount6 = New DataDynamics.ActiveReports.Label
        Me.lblAmount7 = New DataDynamics.ActiveReports.Label
        Me.lblAmount8 = New DataDynamics.ActiveReports.Label
        Me.lblAmount9 = New DataDynamics.ActiveReports.Label
        Me.lblAmount10 = New DataDynamics.ActiveReports.Label
        Me.lblAmount11 = New DataDynamics.ActiveReports.Label
        Me.lblAmount12 = New DataDynamics.ActiveReports.Label
        Me.lblAmount14 = New DataDynamics.ActiveReports.Label
        Me.lblAmount15 = New DataDynamics.ActiveReports.Label
        Me.lblAmount16 = New DataDynamics.ActiveReports.Label
        Me.lblAmount17 = New DataDynamics.ActiveReports.Label
        Me.lblID = New DataDynamics.ActiveReports.Label
        Me.Label152 = New DataDynamics.ActiveReports.Label
        Me.Line269 = New DataDynamics.ActiveReports.Line
        Me.Line268 = New DataDynamics.ActiveReports.Line
        Me.Line311 = New DataDynamics.ActiveReports.Line
        Me.Line310 = New DataDynamics.ActiveReports.Line
        Me.Line328 = New DataDynamics.ActiveReports.Line
        Me.Line264 = New DataDynamics.ActiveReports.Line
        Me.Label195 = New DataDynamics.ActiveReports.Label
        Me.Label197 = New DataDynamics.ActiveReports.Label
        Me.Line308 = New DataDynamics.ActiveReports.Line
        Me.Line297 = New DataDynamics.ActiveReports.Line
        Me.Line299 = New DataDynamics.ActiveReports.Line
        Me.Line300 = New DataDynamics.ActiveReports.Line
        Me.Line301 = New DataDynamics.ActiveReports.Line
        Me.Line302 = New DataDynamics.ActiveReports.Line
        Me.Line303 = New DataDynamics.ActiveReports.Line
        Me.Line304 = New DataDynamics.ActiveReports.Line
        Me.Line305 = New DataDynamics.ActiveReports.Line
        Me.Line306 = New DataDynamics.ActiveReports.Line
        Me.Line307 = New DataDynamics.ActiveReports.Line
        Me.Line309 = New DataDynamics.ActiveReports.Line
        Me.Line329 = New DataDynamics.ActiveReports.Line
        Me.Line330 = New DataDynamics.ActiveReports.Line
        Me.Line298 = New DataDynamics.ActiveReports.Line
        Me.Line296 = New DataDynamics.ActiveReports.Line
        Me.Line331 = New DataDynamics.ActiveReports.Line
        Me.lblDentistName = New DataDynamics.ActiveReports.Label
        Me.lblHPRdata = New DataDynamics.ActiveReports.Label
        Me.lblHPR = New DataDynamics.ActiveReports.Label
        Me.Label198 = New DataDynamics.ActiveReports.Label
        Me.Label199 = New DataDynamics.ActiveReports.Label
        Me.Line332 = New DataDynamics.ActiveReports.Line
        Me.Line333 = New DataDynamics.ActiveReports.Line
        Me.lblCorr18 = New DataDynamics.ActiveReports.Label
        Me.Label201 = New DataDynamics.ActiveReports.Label
        Me.lblAmount18 = New DataDynamics.ActiveReports.Label
        Me.Line334 = New DataDynamics.ActiveReports.Line
        Me.Line335 = New DataDynamics.ActiveReports.Line
        Me.lblCorr19 = New DataDynamics.ActiveReports.Label
        Me.Label203 = New DataDynamics.ActiveReports.Label
        Me.lblAmount19 = New DataDynamics.ActiveReports.Label
        Me.Line336 = New DataDynamics.ActiveReports.Line
        Me.Line337 = New DataDynamics.ActiveReports.Line
        Me.lblCorr20 = New DataDynamics.ActiveReports.Label
        Me.lblAmount20 = New DataDynamics.ActiveReports.Label
        Me.Label208 = New DataDynamics.ActiveReports.Label
        Me.Label209 = New DataDynamics.ActiveReports.Label
        Me.Label210 = New DataDynamics.ActiveReports.Label
        Me.lblCorr21 = New DataDynamics.ActiveReports.Label
        Me.lblAmount21 = New DataDynamics.ActiveReports.Label
        Me.Line338 = New DataDynamics.ActiveReports.Line
        Me.Line339 = New DataDynamics.ActiveReports.Line
        Me.Line340 = New DataDynamics.ActiveReports.Line
        Me.Line341 = New DataDynamics.ActiveReports.Line
        Me.lblCorr22 = New DataDynamics.ActiveReports.Label
        Me.Label214 = New DataDynamics.ActiveReports.Label
        Me.lblAmount22 = New DataDynamics.ActiveReports.Label
        Me.lblCorr23 = New DataDynamics.ActiveReports.Label
        Me.Line342 = New DataDynamics.ActiveReports.Line
        Me.Line343 = New DataDynamics.ActiveReports.Line
        Me.Line344 = New DataDynamics.ActiveReports.Line
        Me.Line345 = New DataDynamics.ActiveReports.Line
        Me.Line346 = New DataDynamics.ActiveReports.Line
        Me.Line1 = New DataDynamics.ActiveReports.Line
        Me.Line3 = New DataDynamics.ActiveReports.Line
        Me.Label1 = New DataDynamics.ActiveReports.Label
        Me.lblAmount24 = New DataDynamics.ActiveReports.Label
        Me.Label3 = New DataDynamics.ActiveReports.Label
        Me.lblAmount25 = New DataDynamics.ActiveReports.Label
        Me.Line4 = New DataDynamics.ActiveReports.Line
        Me.Line5 = New DataDynamics.ActiveReports.Line
        Me.lblCorr24 = New DataDynamics.ActiveReports.Label
        Me.lblCorr25 = New DataDynamics.ActiveReports.Label
        Me.Picture1 = New DataDynamics.ActiveReports.Picture
        CType(Me.Label217, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAmount23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblCorr13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblCorr1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblCorr2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblCorr3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblCorr4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblCorr5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblCorr6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblCorr7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblCorr8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblCorr9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblCorr10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblCorr11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblCorr12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblCorr14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblCorr15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblCorr16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblCorr17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblSumAmount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAmount13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label194, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label173, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label169, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label170, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label168, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label167, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblProviderRemarks, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label160, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblProviderSignatureDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label162, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblProviderSSN, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label74, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label29, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblRejectedCount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblProviderName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label28, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label32, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblProviderAddress, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label34, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label49, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label129, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label144, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label145, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblProviderPostCodeOffice, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPeriod, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label147, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAttachmentCount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label149, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label150, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label151, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label153, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label154, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblRejectedAmount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label156, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label157, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label158, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label164, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label166, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblProviderAccount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblProviderTaxMunicipality, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label174, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label175, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label177, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label178, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label179, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label180, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label181, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label182, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label183, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label184, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label185, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label187, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label188, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label190, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAmount1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAmount2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAmount3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAmount4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAmount5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAmount6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAmount7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAmount8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAmount9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAmount10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAmount11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAmount12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAmount14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAmount15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAmount16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAmount17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblID, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label152, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label195, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label197, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDentistName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblHPRdata, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblHPR, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label198, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label199, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblCorr18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label201, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAmount18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblCorr19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label203, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAmount19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblCorr20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAmount20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label208, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label209, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label210, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblCorr21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAmount21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblCorr22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label214, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAmount22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblCorr23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAmount24, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAmount25, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblCorr24, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblCorr25, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Picture1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.ColumnSpacing = 0.0!
        Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.Label19, Me.Label217, Me.lblAmount23, Me.lblCorr13, Me.lblCorr1, Me.lblCorr2, Me.lblCorr3, Me.lblCorr4, Me.lblCorr5, Me.lblCorr6, Me.lblCorr7, Me.lblCorr8, Me.lblCorr9, Me.lblCorr10, Me.lblCorr11, Me.lblCorr12, Me.lblCorr14, Me.lblCorr15, Me.lblCorr16, Me.lblCorr17, Me.lblSumAmount, Me.lblAmount13, Me.Label194, Me.Label173, Me.Label169, Me.Label170, Me.Label168, Me.Label167, Me.lblProviderRemarks, Me.Label160, Me.lblProviderSignatureDate, Me.Label162, Me.lblProviderSSN, Me.Label74, Me.Label29, Me.lblRejectedCount, Me.lblProviderName, Me.Label17, Me.Line145, Me.Label20, Me.Line155, Me.Label28, Me.Label32, Me.lblProviderAddress, Me.Label34, Me.Line163, Me.Line169, Me.Label49, Me.Line166, Me.Line2, Me.Line158, Me.Line66, Me.Label129, Me.Label144, Me.Label145, Me.lblProviderPostCodeOffice, Me.Line256, Me.Line258, Me.Line259, Me.Line260, Me.lblPeriod, Me.Label147, Me.lblAttachmentCount, Me.Label149, Me.Line170, Me.Label150, Me.Label151, Me.Line270, Me.Label153, Me.Line271, Me.Label154, Me.lblRejectedAmount, Me.Label156, Me.Line257, Me.Label157, Me.Line273, Me.Line272, Me.Line274, Me.Line275, Me.Line276, Me.Line277, Me.Line278, Me.Line279, Me.Line280, Me.Line281, Me.Line282, Me.Line283, Me.Line284, Me.Line285, Me.Line286, Me.Line287, Me.Line288, Me.Line289, Me.Line290, Me.Line294, Me.Line295, Me.Label158, Me.Line177, Me.Line315, Me.Line316, Me.Line317, Me.Line318, Me.Line319, Me.Line320, Me.Label164, Me.Label166, Me.Line321, Me.Line322, Me.Line323, Me.Line324, Me.Line325, Me.lblProviderAccount, Me.lblProviderTaxMunicipality, Me.Label174, Me.Label175, Me.Label177, Me.Label178, Me.Label179, Me.Label180, Me.Label181, Me.Label182, Me.Label183, Me.Label184, Me.Label185, Me.Label187, Me.Label188, Me.Label190, Me.Line168, Me.lblAmount1, Me.lblAmount2, Me.lblAmount3, Me.lblAmount4, Me.lblAmount5, Me.lblAmount6, Me.lblAmount7, Me.lblAmount8, Me.lblAmount9, Me.lblAmount10, Me.lblAmount11, Me.lblAmount12, Me.lblAmount14, Me.lblAmount15, Me.lblAmount16, Me.lblAmount17, Me.lblID, Me.Label152, Me.Line269, Me.Line268, Me.Line311, Me.Line310, Me.Line328, Me.Line264, Me.Label195, Me.Label197, Me.Line308, Me.Line297, Me.Line299, Me.Line300, Me.Line301, Me.Line302, Me.Line303, Me.Line304, Me.Line305, Me.Line306, Me.Line307, Me.Line309, Me.Line329, Me.Line330, Me.Line298, Me.Line296, Me.Line331, Me.lblDentistName, Me.lblHPRdata, Me.lblHPR, Me.Label198, Me.Label199, Me.Line332, Me.Line333, Me.lblCorr18, Me.Label201, Me.lblAmount18, Me.Line334, Me.Line335, Me.lblCorr19, Me.Label203, Me.lblAmount19, Me.Line336, Me.Line337, Me.lblCorr20, Me.lblAmount20, Me.Label208, Me.Label209, Me.Label210, Me.lblCorr21, Me.lblAmount21, Me.Line338, Me.Line339, Me.Line340, Me.Line341, Me.lblCorr22, Me.Label214, Me.lblAmount22, Me.lblCorr23, Me.Line342, Me.Line343, Me.Line344, Me.Line345, Me.Line346, Me.Line1, Me.Line3, Me.Label1, Me.lblAmount24, Me.Label3, Me.lblAmount25, Me.Line4, Me.Line5, Me.lblCorr24, Me.lblCorr25, Me.Picture1})
        Me.Detail.Height = 11.219!
        Me.Detail.KeepTogether = True
        Me.Detail.Name = "Detail"
        '
        'Label217
        '
        Me.Label217.Border.BottomColor = System.Drawing.Color.Black
        Me.Label217.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label217.Border.LeftColor = System.Drawing.Color.Black
        Me.Label217.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label217.Border.RightColor = System.Drawing.Color.Black
        Me.Label217.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label217.Border.TopColor = System.Drawing.Color.Black
        Me.Label217.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label217.Height = 0.2604167!
        Me.Label217.HyperLink = Nothing
        Me.Label217.Left = 0.3937008!
        Me.Label217.Name = "Label217"
        Me.Label217.Style = "font-size: 8.5pt; vertical-align: middle; "
        Me.Label217.Text = "Krigspensjon"
        Me.Label217.Top = 9.173228!
        Me.Label217.Width = 1.771528!
        '
        'lblAmount23
        '
        Me.lblAmount23.Border.BottomColor = System.Drawing.Color.Black
        Me.lblAmount23.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblAmount23.Border.LeftColor = System.Drawing.Color.Black
        Me.lblAmount23.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblAmount23.Border.RightColor = System.Drawing.Color.Black
        Me.lblAmount23.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblAmount23.Border.TopColor = System.Drawing.Color.Black
        Me.lblAmount23.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblAmount23.Height = 0.2604167!
        Me.lblAmount23.HyperLink = Nothing
        Me.lblAmount23.Left = 2.362205!
        Me.lblAmount23.Name = "lblAmount23"
        Me.lblAmount23.Style = "text-align: right; font-size: 11.5pt; vertical-align: middle; "
        Me.lblAmount23.Text = Nothing
        Me.lblAmount23.Top = 9.173228!
        Me.lblAmount23.Width = 1.388889!
        '
        'lblCorr13
        '
        Me.lblCorr13.Border.BottomColor = System.Drawing.Color.Black
        Me.lblCorr13.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCorr13.Border.LeftColor = System.Drawing.Color.Black
        Me.lblCorr13.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCorr13.Border.RightColor = System.Drawing.Color.Black
        Me.lblCorr13.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCorr13.Border.TopColor = System.Drawing.Color.Black
        Me.lblCorr13.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCorr13.Height = 0.2604167!
        Me.lblCorr13.HyperLink = Nothing
        Me.lblCorr13.Left = 3.895833!
        Me.lblCorr13.Name = "lblCorr13"
        Me.lblCorr13.Style = "text-align: right; font-size: 11.5pt; vertical-align: middle; "
        Me.lblCorr13.Text = Nothing
        Me.lblCorr13.Top = 5.895833!
        Me.lblCorr13.Width = 0.90625!
        '
        'lblCorr1
        '
        Me.lblCorr1.Border.BottomColor = System.Drawing.Color.Black
        Me.lblCorr1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCorr1.Border.LeftColor = System.Drawing.Color.Black
        Me.lblCorr1.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCorr1.Border.RightColor = System.Drawing.Color.Black
        Me.lblCorr1.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCorr1.Border.TopColor = System.Drawing.Color.Black
        Me.lblCorr1.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCorr1.Height = 0.2604167!
        Me.lblCorr1.HyperLink = Nothing
        Me.lblCorr1.Left = 3.895833!
        Me.lblCorr1.Name = "lblCorr1"
        Me.lblCorr1.Style = "text-align: right; font-size: 11.5pt; vertical-align: middle; "
        Me.lblCorr1.Text = Nothing
        Me.lblCorr1.Top = 2.708333!
        Me.lblCorr1.Width = 0.90625!
        '
        'lblCorr2
        '
        Me.lblCorr2.Border.BottomColor = System.Drawing.Color.Black
        Me.lblCorr2.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCorr2.Border.LeftColor = System.Drawing.Color.Black
        Me.lblCorr2.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCorr2.Border.RightColor = System.Drawing.Color.Black
        Me.lblCorr2.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCorr2.Border.TopColor = System.Drawing.Color.Black
        Me.lblCorr2.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCorr2.Height = 0.2604167!
        Me.lblCorr2.HyperLink = Nothing
        Me.lblCorr2.Left = 3.895833!
        Me.lblCorr2.Name = "lblCorr2"
        Me.lblCorr2.Style = "text-align: right; font-size: 11.5pt; vertical-align: middle; "
        Me.lblCorr2.Text = Nothing
        Me.lblCorr2.Top = 2.96875!
        Me.lblCorr2.Width = 0.90625!
        '
        'lblCorr3
        '
        Me.lblCorr3.Border.BottomColor = System.Drawing.Color.Black
        Me.lblCorr3.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCorr3.Border.LeftColor = System.Drawing.Color.Black
        Me.lblCorr3.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCorr3.Border.RightColor = System.Drawing.Color.Black
        Me.lblCorr3.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCorr3.Border.TopColor = System.Drawing.Color.Black
        Me.lblCorr3.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCorr3.Height = 0.2604167!
        Me.lblCorr3.HyperLink = Nothing
        Me.lblCorr3.Left = 3.895833!
        Me.lblCorr3.Name = "lblCorr3"
        Me.lblCorr3.Style = "text-align: right; font-size: 11.5pt; vertical-align: middle; "
        Me.lblCorr3.Text = Nothing
        Me.lblCorr3.Top = 3.239583!
        Me.lblCorr3.Width = 0.90625!
        '
        'lblCorr4
        '
        Me.lblCorr4.Border.BottomColor = System.Drawing.Color.Black
        Me.lblCorr4.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCorr4.Border.LeftColor = System.Drawing.Color.Black
        Me.lblCorr4.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCorr4.Border.RightColor = System.Drawing.Color.Black
        Me.lblCorr4.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCorr4.Border.TopColor = System.Drawing.Color.Black
        Me.lblCorr4.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCorr4.Height = 0.2604167!
        Me.lblCorr4.HyperLink = Nothing
        Me.lblCorr4.Left = 3.897917!
        Me.lblCorr4.Name = "lblCorr4"
        Me.lblCorr4.Style = "text-align: right; font-size: 11.5pt; vertical-align: middle; "
        Me.lblCorr4.Text = Nothing
        Me.lblCorr4.Top = 3.504167!
        Me.lblCorr4.Width = 0.9055555!
        '
        'lblCorr5
        '
        Me.lblCorr5.Border.BottomColor = System.Drawing.Color.Black
        Me.lblCorr5.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCorr5.Border.LeftColor = System.Drawing.Color.Black
        Me.lblCorr5.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCorr5.Border.RightColor = System.Drawing.Color.Black
        Me.lblCorr5.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCorr5.Border.TopColor = System.Drawing.Color.Black
        Me.lblCorr5.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCorr5.Height = 0.2604167!
        Me.lblCorr5.HyperLink = Nothing
        Me.lblCorr5.Left = 3.895833!
        Me.lblCorr5.Name = "lblCorr5"
        Me.lblCorr5.Style = "text-align: right; font-size: 11.5pt; vertical-align: middle; "
        Me.lblCorr5.Text = Nothing
        Me.lblCorr5.Top = 3.770833!
        Me.lblCorr5.Width = 0.90625!
        '
        'lblCorr6
        '
        Me.lblCorr6.Border.BottomColor = System.Drawing.Color.Black
        Me.lblCorr6.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCorr6.Border.LeftColor = System.Drawing.Color.Black
        Me.lblCorr6.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCorr6.Border.RightColor = System.Drawing.Color.Black
        Me.lblCorr6.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCorr6.Border.TopColor = System.Drawing.Color.Black
        Me.lblCorr6.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCorr6.Height = 0.2604167!
        Me.lblCorr6.HyperLink = Nothing
        Me.lblCorr6.Left = 3.895833!
        Me.lblCorr6.Name = "lblCorr6"
        Me.lblCorr6.Style = "text-align: right; font-size: 11.5pt; vertical-align: middle; "
        Me.lblCorr6.Text = Nothing
        Me.lblCorr6.Top = 4.03125!
        Me.lblCorr6.Width = 0.90625!
        '
        'lblCorr7
        '
        Me.lblCorr7.Border.BottomColor = System.Drawing.Color.Black
        Me.lblCorr7.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCorr7.Border.LeftColor = System.Drawing.Color.Black
        Me.lblCorr7.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCorr7.Border.RightColor = System.Drawing.Color.Black
        Me.lblCorr7.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCorr7.Border.TopColor = System.Drawing.Color.Black
        Me.lblCorr7.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCorr7.Height = 0.2604167!
        Me.lblCorr7.HyperLink = Nothing
        Me.lblCorr7.Left = 3.895833!
        Me.lblCorr7.Name = "lblCorr7"
        Me.lblCorr7.Style = "text-align: right; font-size: 11.5pt; vertical-align: middle; "
        Me.lblCorr7.Text = Nothing
        Me.lblCorr7.Top = 4.302083!
        Me.lblCorr7.Width = 0.90625!
        '
        'lblCorr8
        '
        Me.lblCorr8.Border.BottomColor = System.Drawing.Color.Black
        Me.lblCorr8.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCorr8.Border.LeftColor = System.Drawing.Color.Black
        Me.lblCorr8.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCorr8.Border.RightColor = System.Drawing.Color.Black
        Me.lblCorr8.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCorr8.Border.TopColor = System.Drawing.Color.Black
        Me.lblCorr8.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCorr8.Height = 0.2604167!
        Me.lblCorr8.HyperLink = Nothing
        Me.lblCorr8.Left = 3.895833!
        Me.lblCorr8.Name = "lblCorr8"
        Me.lblCorr8.Style = "text-align: right; font-size: 11.5pt; vertical-align: middle; "
        Me.lblCorr8.Text = Nothing
        Me.lblCorr8.Top = 4.5625!
        Me.lblCorr8.Width = 0.90625!
        '
        'lblCorr9
        '
        Me.lblCorr9.Border.BottomColor = System.Drawing.Color.Black
        Me.lblCorr9.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCorr9.Border.LeftColor = System.Drawing.Color.Black
        Me.lblCorr9.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCorr9.Border.RightColor = System.Drawing.Color.Black
        Me.lblCorr9.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCorr9.Border.TopColor = System.Drawing.Color.Black
        Me.lblCorr9.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCorr9.Height = 0.2604167!
        Me.lblCorr9.HyperLink = Nothing
        Me.lblCorr9.Left = 3.895833!
        Me.lblCorr9.Name = "lblCorr9"
        Me.lblCorr9.Style = "text-align: right; font-size: 11.5pt; vertical-align: middle; "
        Me.lblCorr9.Text = Nothing
        Me.lblCorr9.Top = 4.833333!
        Me.lblCorr9.Width = 0.90625!
        '
        'lblCorr10
        '
        Me.lblCorr10.Border.BottomColor = System.Drawing.Color.Black
        Me.lblCorr10.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCorr10.Border.LeftColor = System.Drawing.Color.Black
        Me.lblCorr10.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCorr10.Border.RightColor = System.Drawing.Color.Black
        Me.lblCorr10.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCorr10.Border.TopColor = System.Drawing.Color.Black
        Me.lblCorr10.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCorr10.Height = 0.2604167!
        Me.lblCorr10.HyperLink = Nothing
        Me.lblCorr10.Left = 3.895833!
        Me.lblCorr10.Name = "lblCorr10"
        Me.lblCorr10.Style = "text-align: right; font-size: 11.5pt; vertical-align: middle; "
        Me.lblCorr10.Text = Nothing
        Me.lblCorr10.Top = 5.09375!
        Me.lblCorr10.Width = 0.90625!
        '
        'lblCorr11
        '
        Me.lblCorr11.Border.BottomColor = System.Drawing.Color.Black
        Me.lblCorr11.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCorr11.Border.LeftColor = System.Drawing.Color.Black
        Me.lblCorr11.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCorr11.Border.RightColor = System.Drawing.Color.Black
        Me.lblCorr11.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCorr11.Border.TopColor = System.Drawing.Color.Black
        Me.lblCorr11.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCorr11.Height = 0.2604167!
        Me.lblCorr11.HyperLink = Nothing
        Me.lblCorr11.Left = 3.895833!
        Me.lblCorr11.Name = "lblCorr11"
        Me.lblCorr11.Style = "text-align: right; font-size: 11.5pt; vertical-align: middle; "
        Me.lblCorr11.Text = Nothing
        Me.lblCorr11.Top = 5.364583!
        Me.lblCorr11.Width = 0.90625!
        '
        'lblCorr12
        '
        Me.lblCorr12.Border.BottomColor = System.Drawing.Color.Black
        Me.lblCorr12.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCorr12.Border.LeftColor = System.Drawing.Color.Black
        Me.lblCorr12.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCorr12.Border.RightColor = System.Drawing.Color.Black
        Me.lblCorr12.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCorr12.Border.TopColor = System.Drawing.Color.Black
        Me.lblCorr12.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCorr12.Height = 0.2604167!
        Me.lblCorr12.HyperLink = Nothing
        Me.lblCorr12.Left = 3.895833!
        Me.lblCorr12.Name = "lblCorr12"
        Me.lblCorr12.Style = "text-align: right; font-size: 11.5pt; vertical-align: middle; "
        Me.lblCorr12.Text = Nothing
        Me.lblCorr12.Top = 5.625!
        Me.lblCorr12.Width = 0.90625!
        '
        'lblCorr14
        '
        Me.lblCorr14.Border.BottomColor = System.Drawing.Color.Black
        Me.lblCorr14.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCorr14.Border.LeftColor = System.Drawing.Color.Black
        Me.lblCorr14.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCorr14.Border.RightColor = System.Drawing.Color.Black
        Me.lblCorr14.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCorr14.Border.TopColor = System.Drawing.Color.Black
        Me.lblCorr14.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCorr14.Height = 0.2604167!
        Me.lblCorr14.HyperLink = Nothing
        Me.lblCorr14.Left = 3.895833!
        Me.lblCorr14.Name = "lblCorr14"
        Me.lblCorr14.Style = "text-align: right; font-size: 11.5pt; vertical-align: middle; "
        Me.lblCorr14.Text = Nothing
        Me.lblCorr14.Top = 6.15625!
        Me.lblCorr14.Width = 0.90625!
        '
        'lblCorr15
        '
        Me.lblCorr15.Border.BottomColor = System.Drawing.Color.Black
        Me.lblCorr15.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCorr15.Border.LeftColor = System.Drawing.Color.Black
        Me.lblCorr15.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCorr15.Border.RightColor = System.Drawing.Color.Black
        Me.lblCorr15.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCorr15.Border.TopColor = System.Drawing.Color.Black
        Me.lblCorr15.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCorr15.Height = 0.2604167!
        Me.lblCorr15.HyperLink = Nothing
        Me.lblCorr15.Left = 3.895833!
        Me.lblCorr15.Name = "lblCorr15"
        Me.lblCorr15.Style = "text-align: right; font-size: 11.5pt; vertical-align: middle; "
        Me.lblCorr15.Text = Nothing
        Me.lblCorr15.Top = 6.427083!
        Me.lblCorr15.Width = 0.90625!
        '
        'lblCorr16
        '
        Me.lblCorr16.Border.BottomColor = System.Drawing.Color.Black
        Me.lblCorr16.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCorr16.Border.LeftColor = System.Drawing.Color.Black
        Me.lblCorr16.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCorr16.Border.RightColor = System.Drawing.Color.Black
        Me.lblCorr16.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCorr16.Border.TopColor = System.Drawing.Color.Black
        Me.lblCorr16.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCorr16.Height = 0.2604167!
        Me.lblCorr16.HyperLink = Nothing
        Me.lblCorr16.Left = 3.897917!
        Me.lblCorr16.Name = "lblCorr16"
        Me.lblCorr16.Style = "text-align: right; font-size: 11.5pt; vertical-align: middle; "
        Me.lblCorr16.Text = Nothing
        Me.lblCorr16.Top = 6.6875!
        Me.lblCorr16.Width = 0.9055555!
        '
        'lblCorr17
        '
        Me.lblCorr17.Border.BottomColor = System.Drawing.Color.Black
        Me.lblCorr17.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCorr17.Border.LeftColor = System.Drawing.Color.Black
        Me.lblCorr17.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCorr17.Border.RightColor = System.Drawing.Color.Black
        Me.lblCorr17.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCorr17.Border.TopColor = System.Drawing.Color.Black
        Me.lblCorr17.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCorr17.Height = 0.2604167!
        Me.lblCorr17.HyperLink = Nothing
        Me.lblCorr17.Left = 3.895833!
        Me.lblCorr17.Name = "lblCorr17"
        Me.lblCorr17.Style = "text-align: right; font-size: 11.5pt; vertical-align: middle; "
        Me.lblCorr17.Text = Nothing
        Me.lblCorr17.Top = 6.947917!
        Me.lblCorr17.Width = 0.90625!
        '
        'lblSumAmount
        '
        Me.lblSumAmount.Border.BottomColor = System.Drawing.Color.Black
        Me.lblSumAmount.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblSumAmount.Border.LeftColor = System.Drawing.Color.Black
        Me.lblSumAmount.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblSumAmount.Border.RightColor = System.Drawing.Color.Black
        Me.lblSumAmount.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblSumAmount.Border.TopColor = System.Drawing.Color.Black
        Me.lblSumAmount.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblSumAmount.Height = 0.2756944!
        Me.lblSumAmount.HyperLink = Nothing
        Me.lblSumAmount.Left = 2.362205!
        Me.lblSumAmount.Name = "lblSumAmount"
        Me.lblSumAmount.Style = "text-align: right; font-size: 11.5pt; vertical-align: middle; "
        Me.lblSumAmount.Text = Nothing
        Me.lblSumAmount.Top = 9.448819!
        Me.lblSumAmount.Width = 1.388889!
        '
        'lblAmount13
        '
        Me.lblAmount13.Border.BottomColor = System.Drawing.Color.Black
        Me.lblAmount13.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblAmount13.Border.LeftColor = System.Drawing.Color.Black
        Me.lblAmount13.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblAmount13.Border.RightColor = System.Drawing.Color.Black
        Me.lblAmount13.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblAmount13.Border.TopColor = System.Drawing.Color.Black
        Me.lblAmount13.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblAmount13.Height = 0.2604167!
        Me.lblAmount13.HyperLink = Nothing
        Me.lblAmount13.Left = 2.361111!
        Me.lblAmount13.Name = "lblAmount13"
        Me.lblAmount13.Style = "text-align: right; font-size: 11.5pt; vertical-align: middle; "
        Me.lblAmount13.Text = Nothing
        Me.lblAmount13.Top = 5.895833!
        Me.lblAmount13.Width = 1.388889!
        '
        'Label194
        '
        Me.Label194.Border.BottomColor = System.Drawing.Color.Black
        Me.Label194.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label194.Border.LeftColor = System.Drawing.Color.Black
        Me.Label194.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label194.Border.RightColor = System.Drawing.Color.Black
        Me.Label194.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label194.Border.TopColor = System.Drawing.Color.Black
        Me.InitializeComponentPart2()
        Me.InitializeComponentPart3()
        Me.InitializeComponentPart4()
        Me.InitializeComponentPart5()
        Me.InitializeComponentPart6()
        Me.InitializeComponentPart7()

    End Sub

End Class
