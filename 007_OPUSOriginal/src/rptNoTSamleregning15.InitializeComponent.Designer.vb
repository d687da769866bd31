Imports OPUS.Original
Namespace Global.OPUS.Original
Partial Public Class rptNoTSamleregning15
    Inherits DataDynamics.ActiveReports.ActiveReport

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(rptNoTSamleregning15))
        Me.Detail = New DataDynamics.ActiveReports.Detail
        Me.Shape4 = New DataDynamics.ActiveReports.Shape
        Me.Label153 = New DataDynamics.ActiveReports.Label
        Me.Label19 = New DataDynamics.ActiveReports.Label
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
        Me.Label162 = New DataDynamics.ActiveReports.Label
        Me.lblProviderSSN = New DataDynamics.ActiveReports.Label
        Me.Label74 = New DataDynamics.ActiveReports.Label
        Me.Label29 = New DataDynamics.ActiveReports.Label
        Me.lblRejectedCount = New DataDynamics.ActiveReports.Label
        Me.lblProviderName = New DataDynamics.ActiveReports.Label
        Me.Label17 = New DataDynamics.ActiveReports.Label
        Me.Line145 = New DataDynamics.ActiveReports.Line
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
        Me.Label164 = New DataDynamics.ActiveReports.Label
        Me.Label166 = New DataDynamics.ActiveReports.Label
        Me.Line321 = New DataDynamics.ActiveReports.Line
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
        Me.Line331 = New DataDynamics.ActiveReports.Line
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
        Me.Line264 = New DataDynamics.ActiveReports.Line
        Me.Line6 = New DataDynamics.ActiveReports.Line
        Me.Line7 = New DataDynamics.ActiveReports.Line
        Me.lblAmount26 = New DataDynamics.ActiveReports.Label
        Me.Label7 = New DataDynamics.ActiveReports.Label
        Me.lblCorr26 = New DataDynamics.ActiveReports.Label
        Me.Line8 = New DataDynamics.ActiveReports.Line
        Me.Line9 = New DataDynamics.ActiveReports.Line
        Me.Line10 = New DataDynamics.ActiveReports.Line
        Me.Line11 = New DataDynamics.ActiveReports.Line
        Me.Line12 = New DataDynamics.ActiveReports.Line
        Me.Label8 = New DataDynamics.ActiveReports.Label
        Me.Label9 = New DataDynamics.ActiveReports.Label
        Me.lblProviderSignatureDate = New DataDynamics.ActiveReports.Label
        Me.lblDentistName = New DataDynamics.ActiveReports.Label
        CType(Me.Label153, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label19, System.ComponentModel.ISupportInitialize).BeginInit()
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
        CType(Me.Label162, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblProviderSSN, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label74, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label29, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblRejectedCount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblProviderName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label28, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label32, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblProviderAddress, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label34, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label49, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label129, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label144, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblProviderPostCodeOffice, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPeriod, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label147, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAttachmentCount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label149, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label150, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label151, System.ComponentModel.ISupportInitialize).BeginInit()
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
        CType(Me.lblAmount26, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblCorr26, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblProviderSignatureDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDentistName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.ColumnSpacing = 0.0!
        Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.Shape4, Me.Label153, Me.Label19, Me.Label217, Me.lblAmount23, Me.lblCorr13, Me.lblCorr1, Me.lblCorr2, Me.lblCorr3, Me.lblCorr4, Me.lblCorr5, Me.lblCorr6, Me.lblCorr7, Me.lblCorr8, Me.lblCorr9, Me.lblCorr10, Me.lblCorr11, Me.lblCorr12, Me.lblCorr14, Me.lblCorr15, Me.lblCorr16, Me.lblCorr17, Me.lblSumAmount, Me.lblAmount13, Me.Label194, Me.Label173, Me.Label169, Me.Label170, Me.Label168, Me.Label167, Me.lblProviderRemarks, Me.Label160, Me.Label162, Me.lblProviderSSN, Me.Label74, Me.Label29, Me.lblRejectedCount, Me.lblProviderName, Me.Label17, Me.Line145, Me.Label20, Me.Line155, Me.Label28, Me.Label32, Me.lblProviderAddress, Me.Label34, Me.Line163, Me.Line169, Me.Label49, Me.Line166, Me.Line2, Me.Line158, Me.Line66, Me.Label129, Me.Label144, Me.lblProviderPostCodeOffice, Me.Line256, Me.Line258, Me.Line259, Me.Line260, Me.lblPeriod, Me.Label147, Me.lblAttachmentCount, Me.Label149, Me.Line170, Me.Label150, Me.Label151, Me.Line270, Me.Line271, Me.Label154, Me.lblRejectedAmount, Me.Label156, Me.Line257, Me.Label157, Me.Line273, Me.Line272, Me.Line274, Me.Line275, Me.Line276, Me.Line277, Me.Line278, Me.Line279, Me.Line280, Me.Line281, Me.Line282, Me.Line283, Me.Line284, Me.Line285, Me.Line286, Me.Line287, Me.Line288, Me.Line289, Me.Line290, Me.Line294, Me.Line295, Me.Label158, Me.Line177, Me.Line315, Me.Label164, Me.Label166, Me.Line321, Me.Line323, Me.Line324, Me.Line325, Me.lblProviderAccount, Me.lblProviderTaxMunicipality, Me.Label174, Me.Label175, Me.Label177, Me.Label178, Me.Label179, Me.Label180, Me.Label181, Me.Label182, Me.Label183, Me.Label184, Me.Label185, Me.Label187, Me.Label188, Me.Label190, Me.Line168, Me.lblAmount1, Me.lblAmount2, Me.lblAmount3, Me.lblAmount4, Me.lblAmount5, Me.lblAmount6, Me.lblAmount7, Me.lblAmount8, Me.lblAmount9, Me.lblAmount10, Me.lblAmount11, Me.lblAmount12, Me.lblAmount14, Me.lblAmount15, Me.lblAmount16, Me.lblAmount17, Me.lblID, Me.Label152, Me.Line269, Me.Line268, Me.Line311, Me.Line310, Me.Line328, Me.Label195, Me.Label197, Me.Line308, Me.Line297, Me.Line299, Me.Line300, Me.Line301, Me.Line302, Me.Line303, Me.Line304, Me.Line305, Me.Line306, Me.Line307, Me.Line309, Me.Line329, Me.Line330, Me.Line298, Me.Line331, Me.lblHPRdata, Me.lblHPR, Me.Label198, Me.Label199, Me.Line332, Me.Line333, Me.lblCorr18, Me.Label201, Me.lblAmount18, Me.Line334, Me.Line335, Me.lblCorr19, Me.Label203, Me.lblAmount19, Me.Line336, Me.Line337, Me.lblCorr20, Me.lblAmount20, Me.Label208, Me.Label209, Me.Label210, Me.lblCorr21, Me.lblAmount21, Me.Line338, Me.Line339, Me.Line340, Me.Line341, Me.lblCorr22, Me.Label214, Me.lblAmount22, Me.lblCorr23, Me.Line342, Me.Line343, Me.Line344, Me.Line345, Me.Line346, Me.Line1, Me.Line3, Me.Label1, Me.lblAmount24, Me.Label3, Me.lblAmount25, Me.Line4, Me.Line5, Me.lblCorr24, Me.lblCorr25, Me.Picture1, Me.Line264, Me.Line6, Me.Line7, Me.lblAmount26, Me.Label7, Me.lblCorr26, Me.Line8, Me.Line9, Me.Line10, Me.Line11, Me.Line12, Me.Label8, Me.Label9, Me.lblProviderSignatureDate, Me.lblDentistName})
        Me.Detail.Height = 11.27083!
        Me.Detail.KeepTogether = True
        Me.Detail.Name = "Detail"
        '
        'Shape4
        '
        Me.Shape4.Height = 1.24!
        Me.Shape4.Left = 0.34!
        Me.Shape4.Name = "Shape4"
        Me.Shape4.RoundingRadius = 9.999999!
        Me.Shape4.Top = 9.79!
        Me.Shape4.Width = 3.44!
        '
        'Label153
        '
        Me.Label153.Height = 0.2166667!
        Me.Label153.HyperLink = Nothing
        Me.Label153.Left = 3.836614!
        Me.Label153.Name = "Label153"
        Me.Label153.Style = "font-size: 11.5pt; font-weight: bold; text-align: center; vertical-align: middle"
        Me.Label153.Text = "RETTET (+/-)"
        Me.Label153.Top = 2.301181!
        Me.Label153.Width = 1.015972!
        '
        'Label19
        '
        Me.Label19.Height = 0.2756944!
        Me.Label19.HyperLink = Nothing
        Me.Label19.Left = 2.625!
        Me.Label19.Name = "Label19"
        Me.Label19.Style = "font-size: 18pt; font-weight: bold"
        Me.Label19.Text = "FOLKETRYGDEN"
        Me.Label19.Top = 0.0625!
        Me.Label19.Visible = False
        Me.Label19.Width = 2.165278!
        '
        'Label217
        '
        Me.Label217.Height = 0.2604167!
        Me.Label217.HyperLink = Nothing
        Me.Label217.Left = 0.383!
        Me.Label217.Name = "Label217"
        Me.Label217.Style = "font-size: 8.5pt; vertical-align: middle"
        Me.Label217.Text = "Krigspensjon"
        Me.Label217.Top = 9.231001!
        Me.Label217.Width = 1.771528!
        '
        'lblAmount23
        '
        Me.lblAmount23.Height = 0.2604167!
        Me.lblAmount23.HyperLink = Nothing
        Me.lblAmount23.Left = 2.351504!
        Me.lblAmount23.Name = "lblAmount23"
        Me.lblAmount23.Style = "font-size: 11.5pt; text-align: right; vertical-align: middle"
        Me.lblAmount23.Text = Nothing
        Me.lblAmount23.Top = 9.231001!
        Me.lblAmount23.Width = 1.388889!
        '
        'lblCorr13
        '
        Me.lblCorr13.Height = 0.2604167!
        Me.lblCorr13.HyperLink = Nothing
        Me.lblCorr13.Left = 3.895784!
        Me.lblCorr13.Name = "lblCorr13"
        Me.lblCorr13.Style = "font-size: 11.5pt; text-align: right; vertical-align: middle"
        Me.lblCorr13.Text = Nothing
        Me.lblCorr13.Top = 5.677636!
        Me.lblCorr13.Width = 0.90625!
        '
        'lblCorr1
        '
        Me.lblCorr1.Height = 0.2604167!
        Me.lblCorr1.HyperLink = Nothing
        Me.lblCorr1.Left = 3.895784!
        Me.lblCorr1.Name = "lblCorr1"
        Me.lblCorr1.Style = "font-size: 11.5pt; text-align: right; vertical-align: middle"
        Me.lblCorr1.Text = Nothing
        Me.lblCorr1.Top = 2.490136!
        Me.lblCorr1.Width = 0.90625!
        '
        'lblCorr2
        '
        Me.lblCorr2.Height = 0.2604167!
        Me.lblCorr2.HyperLink = Nothing
        Me.lblCorr2.Left = 3.895784!
        Me.lblCorr2.Name = "lblCorr2"
        Me.lblCorr2.Style = "font-size: 11.5pt; text-align: right; vertical-align: middle"
        Me.lblCorr2.Text = Nothing
        Me.lblCorr2.Top = 2.750553!
        Me.lblCorr2.Width = 0.90625!
        '
        'lblCorr3
        '
        Me.lblCorr3.Height = 0.2604167!
        Me.lblCorr3.HyperLink = Nothing
        Me.lblCorr3.Left = 3.895784!
        Me.lblCorr3.Name = "lblCorr3"
        Me.lblCorr3.Style = "font-size: 11.5pt; text-align: right; vertical-align: middle"
        Me.lblCorr3.Text = Nothing
        Me.lblCorr3.Top = 3.021386!
        Me.lblCorr3.Width = 0.90625!
        '
        'lblCorr4
        '
        Me.lblCorr4.Height = 0.2604167!
        Me.lblCorr4.HyperLink = Nothing
        Me.lblCorr4.Left = 3.897868!
        Me.lblCorr4.Name = "lblCorr4"
        Me.lblCorr4.Style = "font-size: 11.5pt; text-align: right; vertical-align: middle"
        Me.lblCorr4.Text = Nothing
        Me.lblCorr4.Top = 3.28597!
        Me.lblCorr4.Width = 0.9055555!
        '
        'lblCorr5
        '
        Me.lblCorr5.Height = 0.2604167!
        Me.lblCorr5.HyperLink = Nothing
        Me.lblCorr5.Left = 3.895784!
        Me.lblCorr5.Name = "lblCorr5"
        Me.lblCorr5.Style = "font-size: 11.5pt; text-align: right; vertical-align: middle"
        Me.lblCorr5.Text = Nothing
        Me.lblCorr5.Top = 3.552636!
        Me.lblCorr5.Width = 0.90625!
        '
        'lblCorr6
        '
        Me.lblCorr6.Height = 0.2604167!
        Me.lblCorr6.HyperLink = Nothing
        Me.lblCorr6.Left = 3.895784!
        Me.lblCorr6.Name = "lblCorr6"
        Me.lblCorr6.Style = "font-size: 11.5pt; text-align: right; vertical-align: middle"
        Me.lblCorr6.Text = Nothing
        Me.lblCorr6.Top = 3.813053!
        Me.lblCorr6.Width = 0.90625!
        '
        'lblCorr7
        '
        Me.lblCorr7.Height = 0.2604167!
        Me.lblCorr7.HyperLink = Nothing
        Me.lblCorr7.Left = 3.895784!
        Me.lblCorr7.Name = "lblCorr7"
        Me.lblCorr7.Style = "font-size: 11.5pt; text-align: right; vertical-align: middle"
        Me.lblCorr7.Text = Nothing
        Me.lblCorr7.Top = 4.083886!
        Me.lblCorr7.Width = 0.90625!
        '
        'lblCorr8
        '
        Me.lblCorr8.Height = 0.2604167!
        Me.lblCorr8.HyperLink = Nothing
        Me.lblCorr8.Left = 3.895784!
        Me.lblCorr8.Name = "lblCorr8"
        Me.lblCorr8.Style = "font-size: 11.5pt; text-align: right; vertical-align: middle"
        Me.lblCorr8.Text = Nothing
        Me.lblCorr8.Top = 4.344303!
        Me.lblCorr8.Width = 0.90625!
        '
        'lblCorr9
        '
        Me.lblCorr9.Height = 0.2604167!
        Me.lblCorr9.HyperLink = Nothing
        Me.lblCorr9.Left = 3.895784!
        Me.lblCorr9.Name = "lblCorr9"
        Me.lblCorr9.Style = "font-size: 11.5pt; text-align: right; vertical-align: middle"
        Me.lblCorr9.Text = Nothing
        Me.lblCorr9.Top = 4.615136!
        Me.lblCorr9.Width = 0.90625!
        '
        'lblCorr10
        '
        Me.lblCorr10.Height = 0.2604167!
        Me.lblCorr10.HyperLink = Nothing
        Me.lblCorr10.Left = 3.895784!
        Me.lblCorr10.Name = "lblCorr10"
        Me.lblCorr10.Style = "font-size: 11.5pt; text-align: right; vertical-align: middle"
        Me.lblCorr10.Text = Nothing
        Me.lblCorr10.Top = 4.875553!
        Me.lblCorr10.Width = 0.90625!
        '
        'lblCorr11
        '
        Me.lblCorr11.Height = 0.2604167!
        Me.lblCorr11.HyperLink = Nothing
        Me.lblCorr11.Left = 3.895784!
        Me.lblCorr11.Name = "lblCorr11"
        Me.lblCorr11.Style = "font-size: 11.5pt; text-align: right; vertical-align: middle"
        Me.lblCorr11.Text = Nothing
        Me.lblCorr11.Top = 5.146386!
        Me.lblCorr11.Width = 0.90625!
        '
        'lblCorr12
        '
        Me.lblCorr12.Height = 0.2604167!
        Me.lblCorr12.HyperLink = Nothing
        Me.lblCorr12.Left = 3.895784!
        Me.lblCorr12.Name = "lblCorr12"
        Me.lblCorr12.Style = "font-size: 11.5pt; text-align: right; vertical-align: middle"
        Me.lblCorr12.Text = Nothing
        Me.lblCorr12.Top = 5.406803!
        Me.lblCorr12.Width = 0.90625!
        '
        'lblCorr14
        '
        Me.lblCorr14.Height = 0.2604167!
        Me.lblCorr14.HyperLink = Nothing
        Me.lblCorr14.Left = 3.895784!
        Me.lblCorr14.Name = "lblCorr14"
        Me.lblCorr14.Style = "font-size: 11.5pt; text-align: right; vertical-align: middle"
        Me.lblCorr14.Text = Nothing
        Me.lblCorr14.Top = 5.938053!
        Me.lblCorr14.Width = 0.90625!
        '
        'lblCorr15
        '
        Me.lblCorr15.Height = 0.2604167!
        Me.lblCorr15.HyperLink = Nothing
        Me.lblCorr15.Left = 3.895784!
        Me.lblCorr15.Name = "lblCorr15"
        Me.lblCorr15.Style = "font-size: 11.5pt; text-align: right; vertical-align: middle"
        Me.lblCorr15.Text = Nothing
        Me.lblCorr15.Top = 6.208886!
        Me.lblCorr15.Width = 0.90625!
        '
        'lblCorr16
        '
        Me.lblCorr16.Height = 0.2604167!
        Me.lblCorr16.HyperLink = Nothing
        Me.lblCorr16.Left = 3.897868!
        Me.lblCorr16.Name = "lblCorr16"
        Me.lblCorr16.Style = "font-size: 11.5pt; text-align: right; vertical-align: middle"
        Me.lblCorr16.Text = Nothing
        Me.lblCorr16.Top = 6.469303!
        Me.lblCorr16.Width = 0.9055555!
        '
        'lblCorr17
        '
        Me.lblCorr17.Height = 0.2604167!
        Me.lblCorr17.HyperLink = Nothing
        Me.lblCorr17.Left = 3.895784!
        Me.lblCorr17.Name = "lblCorr17"
        Me.lblCorr17.Style = "font-size: 11.5pt; text-align: right; vertical-align: middle"
        Me.lblCorr17.Text = Nothing
        Me.lblCorr17.Top = 6.72972!
        Me.lblCorr17.Width = 0.90625!
        '
        'lblSumAmount
        '
        Me.lblSumAmount.Height = 0.2756944!
        Me.lblSumAmount.HyperLink = Nothing
        Me.lblSumAmount.Left = 2.351504!
        Me.lblSumAmount.Name = "lblSumAmount"
        Me.lblSumAmount.Style = "font-size: 11.5pt; text-align: right; vertical-align: middle"
        Me.lblSumAmount.Text = Nothing
        Me.lblSumAmount.Top = 9.506592!
        Me.lblSumAmount.Width = 1.388889!
        '
        'lblAmount13
        '
        Me.lblAmount13.Height = 0.2604167!
        Me.lblAmount13.HyperLink = Nothing
        Me.lblAmount13.Left = 2.361062!
        Me.lblAmount13.Name = "lblAmount13"
        Me.lblAmount13.Style = "font-size: 11.5pt; text-align: right; vertical-align: middle"
        Me.lblAmount13.Text = Nothing
        Me.lblAmount13.Top = 5.677636!
        Me.lblAmount13.Width = 1.388889!
        '
        'Label194
        '
        Me.Label194.Height = 0.2756944!
        Me.Label194.HyperLink = Nothing
        Me.Label194.Left = 3.847567!
        Me.Label194.Name = "Label194"
        Me.Label194.Style = "font-size: 9pt; text-align: center; vertical-align: middle"
        Me.Label194.Text = "Trekk (oppgi hva det gjelder)"
        Me.Label194.Top = 9.506592!
        Me.Label194.Width = 1.693056!
        '
        'Label173
        '
        Me.Label173.Height = 0.2604167!
        Me.Label173.HyperLink = Nothing
        Me.Label173.Left = 0.3957841!
        Me.Label173.Name = "Label173"
        Me.Label173.Style = "font-size: 8.5pt; vertical-align: middle"
        Me.Label173.Text = "Egenandelstak-2 - frikort"
        Me.Label173.Top = 2.490136!
        Me.Label173.Width = 1.8125!
        '
        'Label169
        '
        Me.Label169.Height = 0.1576389!
        Me.Label169.HyperLink = Nothing
        Me.Label169.Left = 0.397!
        Me.Label169.Name = "Label169"
        Me.Label169.Style = "font-size: 8pt; ddo-char-set: 1"
        Me.Label169.Text = "Bankkontonummer (11 siffer)"
        Me.Label169.Top = 9.855!
        Me.Label169.Width = 1.487!
        '
        'Label170
        '
        Me.Label170.Height = 0.1576389!
        Me.Label170.HyperLink = Nothing
        Me.Label170.Left = 0.384!
        Me.Label170.Name = "Label170"
        Me.Label170.Style = "font-size: 8pt; ddo-char-set: 1"
        Me.Label170.Text = "Skattekommune"
        Me.Label170.Top = 10.13!
        Me.Label170.Width = 1.388889!
        '
        'Label168
        '
        Me.Label168.Height = 0.2756944!
        Me.Label168.HyperLink = Nothing
        Me.Label168.Left = 0.383!
        Me.Label168.Name = "Label168"
        Me.Label168.Style = "font-size: 11.5pt; font-weight: bold; vertical-align: middle"
        Me.Label168.Text = "Samlet krav"
        Me.Label168.Top = 9.506592!
        Me.Label168.Width = 1.850694!
        '
        'Label167
        '
        Me.Label167.Height = 0.3541667!
        Me.Label167.HyperLink = Nothing
        Me.Label167.Left = 3.847567!
        Me.Label167.Name = "Label167"
        Me.Label167.Style = "font-size: 11.5pt; font-weight: bold; text-align: center; vertical-align: middle"
        Me.Label167.Text = "Anvises til utbetaling"
        Me.Label167.Top = 9.782183!
        Me.Label167.Width = 1.693056!
        '
        'lblProviderRemarks
        '
        Me.lblProviderRemarks.Height = 0.1968503!
        Me.lblProviderRemarks.HyperLink = Nothing
        Me.lblProviderRemarks.Left = 1.027!
        Me.lblProviderRemarks.Name = "lblProviderRemarks"
        Me.lblProviderRemarks.Style = "font-size: 11.5pt"
        Me.lblProviderRemarks.Text = Nothing
        Me.lblProviderRemarks.Top = 10.427!
        Me.lblProviderRemarks.Width = 2.713276!
        '
        'Label160
        '
        Me.Label160.Height = 0.1574802!
        Me.Label160.HyperLink = Nothing
        Me.Label160.Left = 0.375!
        Me.Label160.Name = "Label160"
        Me.Label160.Style = "font-size: 8pt; ddo-char-set: 1"
        Me.Label160.Text = "Merknader"
        Me.Label160.Top = 10.427!
        Me.Label160.Width = 0.6299213!
        '
        'Label162
        '
        Me.Label162.Height = 0.1569444!
        Me.Label162.HyperLink = Nothing
        Me.Label162.Left = 0.39!
        Me.Label162.Name = "Label162"
        Me.Label162.Style = "font-size: 8pt; ddo-char-set: 1"
        Me.Label162.Text = "Dato, stempel og behandlerens underskrift"
        Me.Label162.Top = 10.649!
        Me.Label162.Width = 3.346528!
        '
        'lblProviderSSN
        '
        Me.lblProviderSSN.Height = 0.1965278!
        Me.lblProviderSSN.HyperLink = Nothing
        Me.lblProviderSSN.Left = 0.3937008!
        Me.lblProviderSSN.Name = "lblProviderSSN"
        Me.lblProviderSSN.Style = "font-size: 11.5pt"
        Me.lblProviderSSN.Text = Nothing
        Me.lblProviderSSN.Top = 1.750553!
        Me.lblProviderSSN.Width = 1.693056!
        '
        'Label74
        '
        Me.Label74.Height = 0.1576389!
        Me.Label74.HyperLink = Nothing
        Me.Label74.Left = 0.3937008!
        Me.Label74.Name = "Label74"
        Me.Label74.Style = "font-size: 8pt; ddo-char-set: 1"
        Me.Label74.Text = "Behandlerens fødselsnr./org.nr."
        Me.Label74.Top = 1.592914!
        Me.Label74.Width = 1.672917!
        '
        'Label29
        '
        Me.Label29.Height = 0.1576389!
        Me.Label29.HyperLink = Nothing
        Me.Label29.Left = 0.384!
        Me.Label29.Name = "Label29"
        Me.Label29.Style = "font-size: 8pt; ddo-char-set: 1"
        Me.Label29.Text = "Fornavn, etternavn"
        Me.Label29.Top = 1.012!
        Me.Label29.Width = 1.334!
        '
        'lblRejectedCount
        '
        Me.lblRejectedCount.Height = 0.1965278!
        Me.lblRejectedCount.HyperLink = Nothing
        Me.lblRejectedCount.Left = 3.897868!
        Me.lblRejectedCount.Name = "lblRejectedCount"
        Me.lblRejectedCount.Style = "font-size: 11.5pt"
        Me.lblRejectedCount.Text = Nothing
        Me.lblRejectedCount.Top = 1.750553!
        Me.lblRejectedCount.Width = 1.613889!
        '
        'lblProviderName
        '
        Me.lblProviderName.Height = 0.15625!
        Me.lblProviderName.HyperLink = Nothing
        Me.lblProviderName.Left = 1.792!
        Me.lblProviderName.Name = "lblProviderName"
        Me.lblProviderName.Style = ""
        Me.lblProviderName.Text = Nothing
        Me.lblProviderName.Top = 1.014!
        Me.lblProviderName.Width = 1.956837!
        '
        'Label17
        '
        Me.Label17.Height = 0.1569444!
        Me.Label17.HyperLink = Nothing
        Me.Label17.Left = 0.334!
        Me.Label17.Name = "Label17"
        Me.Label17.Style = "font-size: 8pt; ddo-char-set: 1"
        Me.Label17.Text = "NAV 05-06.22 Fastsatt 12.2007 Endret 12.2014"
        Me.Label17.Top = 11.055!
        Me.Label17.Width = 3.543865!
        '
        'Line145
        '
        Me.Line145.Height = 0.614!
        Me.Line145.Left = 3.78!
        Me.Line145.LineWeight = 1.0!
        Me.Line145.Name = "Line145"
        Me.Line145.Top = 0.97!
        Me.Line145.Width = 0.0!
        Me.Line145.X1 = 3.78!
        Me.Line145.X2 = 3.78!
        Me.Line145.Y1 = 0.97!
        Me.Line145.Y2 = 1.584!
        '
        'Label20
        '
        Me.Label20.Height = 0.4333333!
        Me.Label20.HyperLink = Nothing
        Me.Label20.Left = 4.25!
        Me.Label20.Name = "Label20"
        Me.Label20.Style = "font-size: 12pt; font-weight: bold"
        Me.Label20.Text = "SAMLEREGNING Tannlegebehandling"
        Me.Label20.Top = 0!
        Me.Label20.Width = 1.909722!
        '
        'Line155
        '
        Me.Line155.Height = 0.614!
        Me.Line155.Left = 0.344!
        Me.Line155.LineWeight = 1.0!
        Me.Line155.Name = "Line155"
        Me.Line155.Top = 0.97!
        Me.Line155.Width = 0.0!
        Me.Line155.X1 = 0.344!
        Me.Line155.X2 = 0.344!
        Me.Line155.Y1 = 0.97!
        Me.Line155.Y2 = 1.584!
        '
        'Label28
        '
        Me.Label28.Height = 0.1965278!
        Me.Label28.HyperLink = Nothing
        Me.Label28.Left = 0.344!
        Me.Label28.Name = "Label28"
        Me.Label28.Style = "font-size: 12pt; font-weight: bold"
        Me.Label28.Text = "For behandleren:"
        Me.Label28.Top = 0.7730001!
        Me.Label28.Width = 1.657833!
        '
        'Label32
        '
        Me.Label32.Height = 0.1576389!
        Me.Label32.HyperLink = Nothing
        Me.Label32.Left = 0.383!
        Me.Label32.Name = "Label32"
        Me.Label32.Style = "font-size: 8pt; ddo-char-set: 1"
        Me.Label32.Text = "Gateadresse/postboks"
        Me.Label32.Top = 1.199!
        Me.Label32.Width = 1.347!
        '
        'lblProviderAddress
        '
        Me.lblProviderAddress.Height = 0.1576389!
        Me.lblProviderAddress.HyperLink = Nothing
        Me.lblProviderAddress.Left = 1.792!
        Me.lblProviderAddress.Name = "lblProviderAddress"
        Me.lblProviderAddress.Style = ""
        Me.lblProviderAddress.Text = Nothing
        Me.lblProviderAddress.Top = 1.199!
        Me.lblProviderAddress.Width = 1.948!
        '
        'Label34
        '
        Me.Label34.Height = 0.1576389!
        Me.Label34.HyperLink = Nothing
        Me.Label34.Left = 0.39!
        Me.Label34.Name = "Label34"
        Me.Label34.Style = "font-size: 8pt; ddo-char-set: 1"
        Me.Label34.Text = "Postnummer og poststed"
        Me.Label34.Top = 1.396!
        Me.Label34.Width = 1.34!
        '
        'Line163
        '
        Me.Line163.Height = 0.688889!
        Me.Line163.Left = 14.075!
        Me.Line163.LineWeight = 1.0!
        Me.Line163.Name = "Line163"
        Me.Line163.Top = 2.903472!
        Me.Line163.Width = 0.0!
        Me.Line163.X1 = 14.075!
        Me.Line163.X2 = 14.075!
        Me.Line163.Y1 = 2.903472!
        Me.Line163.Y2 = 3.592361!
        '
        'Line169
        '
        Me.Line169.Height = 0.354166!
        Me.Line169.Left = 7.40134!
        Me.Line169.LineWeight = 2.0!
        Me.Line169.Name = "Line169"
        Me.Line169.Top = 1.592914!
        Me.Line169.Width = 0.0!
        Me.Line169.X1 = 7.40134!
        Me.Line169.X2 = 7.40134!
        Me.Line169.Y1 = 1.592914!
        Me.Line169.Y2 = 1.94708!
        '
        'Label49
        '
        Me.Label49.Height = 0.1576389!
        Me.Label49.HyperLink = Nothing
        Me.Label49.Left = 3.897868!
        Me.Label49.Name = "Label49"
        Me.Label49.Style = "font-size: 8pt; ddo-char-set: 1"
        Me.Label49.Text = "Antall avviste regninger"
        Me.Label49.Top = 1.592914!
        Me.Label49.Width = 1.613889!
        '
        'Line166
        '
        Me.Line166.Height = 0.0!
        Me.Line166.Left = 0.3541175!
        Me.Line166.LineWeight = 2.0!
        Me.Line166.Name = "Line166"
        Me.Line166.Top = 1.592914!
        Me.Line166.Width = 3.425694!
        Me.Line166.X1 = 0.3541175!
        Me.Line166.X2 = 3.779812!
        Me.Line166.Y1 = 1.592914!
        Me.Line166.Y2 = 1.592914!
        '
        'Line2
        '
        Me.Line2.Height = 0.0!
        Me.Line2.Left = 0.354!
        Me.Line2.LineWeight = 1.0!
        Me.Line2.Name = "Line2"
        Me.Line2.Top = 1.17!
        Me.Line2.Width = 3.425694!
        Me.Line2.X1 = 0.354!
        Me.Line2.X2 = 3.779694!
        Me.Line2.Y1 = 1.17!
        Me.Line2.Y2 = 1.17!
        '
        'Line158
        '
        Me.Line158.Height = 0.0!
        Me.Line158.Left = 0.344!
        Me.Line158.LineWeight = 1.0!
        Me.Line158.Name = "Line158"
        Me.Line158.Top = 1.37!
        Me.Line158.Width = 3.425694!
        Me.Line158.X1 = 0.344!
        Me.Line158.X2 = 3.769694!
        Me.Line158.Y1 = 1.37!
        Me.Line158.Y2 = 1.37!
        '
        'Line66
        '
        Me.Line66.Height = 0.0!
        Me.Line66.Left = 0.3541667!
        Me.Line66.LineWeight = 1.0!
        Me.Line66.Name = "Line66"
        Me.Line66.Top = 0.97!
        Me.Line66.Width = 3.425694!
        Me.Line66.X1 = 0.3541667!
        Me.Line66.X2 = 3.779861!
        Me.Line66.Y1 = 0.97!
        Me.Line66.Y2 = 0.97!
        '
        'Label129
        '
        Me.Label129.Height = 0.1965278!
        Me.Label129.HyperLink = Nothing
        Me.Label129.Left = 2.205!
        Me.Label129.Name = "Label129"
        Me.Label129.Style = "font-size: 9pt"
        Me.Label129.Text = "Skjemaet sendes til:"
        Me.Label129.Top = 0!
        Me.Label129.Width = 1.188!
        '
        'Label144
        '
        Me.Label144.Height = 0.5966536!
        Me.Label144.HyperLink = Nothing
        Me.Label144.Left = 4.25!
        Me.Label144.Name = "Label144"
        Me.Label144.Style = "font-size: 9pt"
        Me.Label144.Text = "Regningene sorteres alfabetisk (etter pasientens" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "etternavn) i hver grupp" & _
            "e." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Regningene må grupperes for å kunne " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "føres på riktig utgiftsko" & _
            "nto."
        Me.Label144.Top = 0.625!
        Me.Label144.Width = 3.090972!
        '
        'lblProviderPostCodeOffice
        '
        Me.lblProviderPostCodeOffice.Height = 0.1569444!
        Me.lblProviderPostCodeOffice.HyperLink = Nothing
        Me.lblProviderPostCodeOffice.Left = 1.792!
        Me.lblProviderPostCodeOffice.Name = "lblProviderPostCodeOffice"
        Me.lblProviderPostCodeOffice.Style = ""
        Me.lblProviderPostCodeOffice.Text = Nothing
        Me.lblProviderPostCodeOffice.Top = 1.397!
        Me.lblProviderPostCodeOffice.Width = 1.945!
        '
        'Line256
        '
        Me.Line256.Height = 0.0!
        Me.Line256.Left = 0.3541667!
        Me.Line256.LineWeight = 1.0!
        Me.Line256.Name = "Line256"
        Me.Line256.Top = 1.594444!
        Me.Line256.Width = 3.425694!
        Me.Line256.X1 = 0.3541667!
        Me.Line256.X2 = 3.779861!
        Me.Line256.Y1 = 1.594444!
        Me.Line256.Y2 = 1.594444!
        '
        'Line258
        '
        Me.Line258.Height = 0.0!
        Me.Line258.Left = 3.858284!
        Me.Line258.LineWeight = 2.0!
        Me.Line258.Name = "Line258"
        Me.Line258.Top = 1.94708!
        Me.Line258.Width = 3.543056!
        Me.Line258.X1 = 3.858284!
        Me.Line258.X2 = 7.40134!
        Me.Line258.Y1 = 1.94708!
        Me.Line258.Y2 = 1.94708!
        '
        'Line259
        '
        Me.Line259.Height = 0.354166!
        Me.Line259.Left = 3.858284!
        Me.Line259.LineWeight = 2.0!
        Me.Line259.Name = "Line259"
        Me.Line259.Top = 1.592914!
        Me.Line259.Width = 0.0!
        Me.Line259.X1 = 3.858284!
        Me.Line259.X2 = 3.858284!
        Me.Line259.Y1 = 1.592914!
        Me.Line259.Y2 = 1.94708!
        '
        'Line260
        '
        Me.Line260.Height = 0.354166!
        Me.Line260.Left = 5.55134!
        Me.Line260.LineWeight = 1.0!
        Me.Line260.Name = "Line260"
        Me.Line260.Top = 1.592914!
        Me.Line260.Width = 0.0!
        Me.Line260.X1 = 5.55134!
        Me.Line260.X2 = 5.55134!
        Me.Line260.Y1 = 1.592914!
        Me.Line260.Y2 = 1.94708!
        '
        'lblPeriod
        '
        Me.lblPeriod.Height = 0.1965278!
        Me.lblPeriod.HyperLink = Nothing
        Me.lblPeriod.Left = 0.3937008!
        Me.lblPeriod.Name = "lblPeriod"
        Me.lblPeriod.Style = ""
        Me.lblPeriod.Text = Nothing
        Me.lblPeriod.Top = 2.10472!
        Me.lblPeriod.Width = 1.752083!
        '
        'Label147
        '
        Me.Label147.Height = 0.1576389!
        Me.Label147.HyperLink = Nothing
        Me.Label147.Left = 0.3937008!
        Me.Label147.Name = "Label147"
        Me.Label147.Style = "font-size: 8pt; ddo-char-set: 1"
        Me.Label147.Text = "Regningsperiode (f.o.m. - t.o.m.)"
        Me.Label147.Top = 1.94708!
        Me.Label147.Width = 1.771528!
        '
        'lblAttachmentCount
        '
        Me.lblAttachmentCount.Height = 0.1965278!
        Me.lblAttachmentCount.HyperLink = Nothing
        Me.lblAttachmentCount.Left = 2.361062!
        Me.lblAttachmentCount.Name = "lblAttachmentCount"
        Me.lblAttachmentCount.Style = "font-size: 11.5pt"
        Me.lblAttachmentCount.Text = Nothing
        Me.lblAttachmentCount.Top = 2.10472!
        Me.lblAttachmentCount.Width = 1.388889!
        '
        'Label149
        '
        Me.Label149.Height = 0.1576389!
        Me.Label149.HyperLink = Nothing
        Me.Label149.Left = 2.361062!
        Me.Label149.Name = "Label149"
        Me.Label149.Style = "font-size: 8pt; ddo-char-set: 1"
        Me.Label149.Text = "Antall regninger vedlagt"
        Me.Label149.Top = 1.94708!
        Me.Label149.Width = 1.388889!
        '
        'Line170
        '
        Me.Line170.Height = 0.0!
        Me.Line170.Left = 0.3541175!
        Me.Line170.LineWeight = 1.0!
        Me.Line170.Name = "Line170"
        Me.Line170.Top = 1.94708!
        Me.Line170.Width = 3.425694!
        Me.Line170.X1 = 0.3541175!
        Me.Line170.X2 = 3.779812!
        Me.Line170.Y1 = 1.94708!
        Me.Line170.Y2 = 1.94708!
        '
        'Label150
        '
        Me.Label150.Height = 0.1965278!
        Me.Label150.HyperLink = Nothing
        Me.Label150.Left = 3.858284!
        Me.Label150.Name = "Label150"
        Me.Label150.Style = "font-size: 12pt; font-weight: bold"
        Me.Label150.Text = "For HELFO"
        Me.Label150.Top = 1.356803!
        Me.Label150.Width = 3.346528!
        '
        'Label151
        '
        Me.Label151.Height = 0.2166667!
        Me.Label151.HyperLink = Nothing
        Me.Label151.Left = 0.3541175!
        Me.Label151.Name = "Label151"
        Me.Label151.Style = "font-size: 11.5pt; font-weight: bold; text-align: center; vertical-align: middle"
        Me.Label151.Text = "TYPE UTGIFT"
        Me.Label151.Top = 2.301247!
        Me.Label151.Width = 1.850694!
        '
        'Line270
        '
        Me.Line270.Height = 7.480556!
        Me.Line270.Left = 7.40134!
        Me.Line270.LineWeight = 2.0!
        Me.Line270.Name = "Line270"
        Me.Line270.Top = 2.301247!
        Me.Line270.Width = 0.0001859665!
        Me.Line270.X1 = 7.40134!
        Me.Line270.X2 = 7.401526!
        Me.Line270.Y1 = 2.301247!
        Me.Line270.Y2 = 9.781802!
        '
        'Line271
        '
        Me.Line271.Height = 7.79714!
        Me.Line271.Left = 3.847567!
        Me.Line271.LineWeight = 2.0!
        Me.Line271.Name = "Line271"
        Me.Line271.Top = 2.3!
        Me.Line271.Width = 6.484985E-05!
        Me.Line271.X1 = 3.847632!
        Me.Line271.X2 = 3.847567!
        Me.Line271.Y1 = 2.3!
        Me.Line271.Y2 = 10.09714!
        '
        'Label154
        '
        Me.Label154.Height = 0.2166667!
        Me.Label154.HyperLink = Nothing
        Me.Label154.Left = 5.531201!
        Me.Label154.Name = "Label154"
        Me.Label154.Style = "font-size: 11.5pt; font-weight: bold; text-align: center; vertical-align: middle"
        Me.Label154.Text = "REFUNDERT BELØP"
        Me.Label154.Top = 2.301247!
        Me.Label154.Width = 1.850694!
        '
        'lblRejectedAmount
        '
        Me.lblRejectedAmount.Height = 0.1966046!
        Me.lblRejectedAmount.HyperLink = Nothing
        Me.lblRejectedAmount.Left = 5.590229!
        Me.lblRejectedAmount.Name = "lblRejectedAmount"
        Me.lblRejectedAmount.Style = "font-size: 11.5pt"
        Me.lblRejectedAmount.Text = Nothing
        Me.lblRejectedAmount.Top = 1.750553!
        Me.lblRejectedAmount.Width = 1.772222!
        '
        'Label156
        '
        Me.Label156.Height = 0.1576389!
        Me.Label156.HyperLink = Nothing
        Me.Label156.Left = 5.590229!
        Me.Label156.Name = "Label156"
        Me.Label156.Style = "font-size: 8pt; ddo-char-set: 1"
        Me.Label156.Text = "Beløp avviste regninger"
        Me.Label156.Top = 1.592914!
        Me.Label156.Width = 1.772222!
        '
        'Line257
        '
        Me.Line257.Height = 0.0!
        Me.Line257.Left = 3.858284!
        Me.Line257.LineWeight = 2.0!
        Me.Line257.Name = "Line257"
        Me.Line257.Top = 1.592914!
        Me.Line257.Width = 3.543056!
        Me.Line257.X1 = 3.858284!
        Me.Line257.X2 = 7.40134!
        Me.Line257.Y1 = 1.592914!
        Me.Line257.Y2 = 1.592914!
        '
        'Label157
        '
        Me.Label157.Height = 0.2166667!
        Me.Label157.HyperLink = Nothing
        Me.Label157.Left = 4.822868!
        Me.Label157.Name = "Label157"
        Me.Label157.Style = "font-size: 11.5pt; font-weight: bold; text-align: center; vertical-align: middle"
        Me.Label157.Text = "KONTO"
        Me.Label157.Top = 2.301247!
        Me.Label157.Width = 0.7083333!
        '
        'Line273
        '
        Me.Line273.Height = 0.0!
        Me.Line273.Left = 3.858284!
        Me.Line273.LineWeight = 2.0!
        Me.Line273.Name = "Line273"
        Me.Line273.Top = 2.301247!
        Me.Line273.Width = 3.543056!
        Me.Line273.X1 = 3.858284!
        Me.Line273.X2 = 7.40134!
        Me.Line273.Y1 = 2.301247!
        Me.Line273.Y2 = 2.301247!
        '
        'Line272
        '
        Me.Line272.Height = 7.206592!
        Me.Line272.Left = 4.83166!
        Me.Line272.LineWeight = 1.0!
        Me.Line272.Name = "Line272"
        Me.Line272.Top = 2.3!
        Me.Line272.Width = 0.0001602173!
        Me.Line272.X1 = 4.83166!
        Me.Line272.X2 = 4.83182!
        Me.Line272.Y1 = 2.3!
        Me.Line272.Y2 = 9.506592!
        '
        'Line274
        '
        Me.Line274.Height = 7.79714!
        Me.Line274.Left = 5.540481!
        Me.Line274.LineWeight = 1.0!
        Me.Line274.Name = "Line274"
        Me.Line274.Top = 2.3!
        Me.Line274.Width = 0.000207901!
        Me.Line274.X1 = 5.540689!
        Me.Line274.X2 = 5.540481!
        Me.Line274.Y1 = 2.3!
        Me.Line274.Y2 = 10.09714!
        '
        'Line275
        '
        Me.Line275.Height = 0.0!
        Me.Line275.Left = 3.877729!
        Me.Line275.LineWeight = 1.0!
        Me.Line275.Name = "Line275"
        Me.Line275.Top = 2.734581!
        Me.Line275.Width = 3.54375!
        Me.Line275.X1 = 3.877729!
        Me.Line275.X2 = 7.421479!
        Me.Line275.Y1 = 2.734581!
        Me.Line275.Y2 = 2.734581!
        '
        'Line276
        '
        Me.Line276.Height = 0.0!
        Me.Line276.Left = 3.858284!
        Me.Line276.LineWeight = 1.0!
        Me.Line276.Name = "Line276"
        Me.Line276.Top = 2.999857!
        Me.Line276.Width = 3.543056!
        Me.Line276.X1 = 3.858284!
        Me.Line276.X2 = 7.40134!
        Me.Line276.Y1 = 2.999857!
        Me.Line276.Y2 = 2.999857!
        '
        'Line277
        '
        Me.Line277.Height = 0.0!
        Me.Line277.Left = 3.858284!
        Me.Line277.LineWeight = 1.0!
        Me.Line277.Name = "Line277"
        Me.Line277.Top = 3.265136!
        Me.Line277.Width = 3.543056!
        Me.Line277.X1 = 3.858284!
        Me.Line277.X2 = 7.40134!
        Me.Line277.Y1 = 3.265136!
        Me.Line277.Y2 = 3.265136!
        '
        'Line278
        '
        Me.Line278.Height = 0.0!
        Me.Line278.Left = 3.858284!
        Me.Line278.LineWeight = 1.0!
        Me.Line278.Name = "Line278"
        Me.Line278.Top = 3.531803!
        Me.Line278.Width = 3.543056!
        Me.Line278.X1 = 3.858284!
        Me.Line278.X2 = 7.40134!
        Me.Line278.Y1 = 3.531803!
        Me.Line278.Y2 = 3.531803!
        '
        'Line279
        '
        Me.Line279.Height = 0.0!
        Me.Line279.Left = 3.858284!
        Me.Line279.LineWeight = 1.0!
        Me.Line279.Name = "Line279"
        Me.Line279.Top = 3.795691!
        Me.Line279.Width = 3.543056!
        Me.Line279.X1 = 3.858284!
        Me.Line279.X2 = 7.40134!
        Me.Line279.Y1 = 3.795691!
        Me.Line279.Y2 = 3.795691!
        '
        'Line280
        '
        Me.Line280.Height = 0.0!
        Me.Line280.Left = 3.858284!
        Me.Line280.LineWeight = 1.0!
        Me.Line280.Name = "Line280"
        Me.Line280.Top = 4.06097!
        Me.Line280.Width = 3.543056!
        Me.Line280.X1 = 3.858284!
        Me.Line280.X2 = 7.40134!
        Me.Line280.Y1 = 4.06097!
        Me.Line280.Y2 = 4.06097!
        '
        'Line281
        '
        Me.Line281.Height = 0.0!
        Me.Line281.Left = 3.858284!
        Me.Line281.LineWeight = 1.0!
        Me.Line281.Name = "Line281"
        Me.Line281.Top = 4.330414!
        Me.Line281.Width = 3.543056!
        Me.Line281.X1 = 3.858284!
        Me.Line281.X2 = 7.40134!
        Me.Line281.Y1 = 4.330414!
        Me.Line281.Y2 = 4.330414!
        '
        'Line282
        '
        Me.Line282.Height = 0.0!
        Me.Line282.Left = 3.858284!
        Me.Line282.LineWeight = 1.0!
        Me.Line282.Name = "Line282"
        Me.Line282.Top = 4.591525!
        Me.Line282.Width = 3.543056!
        Me.Line282.X1 = 3.858284!
        Me.Line282.X2 = 7.40134!
        Me.Line282.Y1 = 4.591525!
        Me.Line282.Y2 = 4.591525!
        '
        'Line283
        '
        Me.Line283.Height = 0.0!
        Me.Line283.Left = 3.858284!
        Me.Line283.LineWeight = 1.0!
        Me.Line283.Name = "Line283"
        Me.Line283.Top = 4.856802!
        Me.Line283.Width = 3.543056!
        Me.Line283.X1 = 3.858284!
        Me.Line283.X2 = 7.40134!
        Me.Line283.Y1 = 4.856802!
        Me.Line283.Y2 = 4.856802!
        '
        'Line284
        '
        Me.Line284.Height = 0.0!
        Me.Line284.Left = 3.858284!
        Me.Line284.LineWeight = 1.0!
        Me.Line284.Name = "Line284"
        Me.Line284.Top = 5.122081!
        Me.Line284.Width = 3.543056!
        Me.Line284.X1 = 3.858284!
        Me.Line284.X2 = 7.40134!
        Me.Line284.Y1 = 5.122081!
        Me.Line284.Y2 = 5.122081!
        '
        'Line285
        '
        Me.Line285.Height = 0.0!
        Me.Line285.Left = 3.858284!
        Me.Line285.LineWeight = 1.0!
        Me.Line285.Name = "Line285"
        Me.Line285.Top = 5.387359!
        Me.Line285.Width = 3.543056!
        Me.Line285.X1 = 3.858284!
        Me.Line285.X2 = 7.40134!
        Me.Line285.Y1 = 5.387359!
        Me.Line285.Y2 = 5.387359!
        '
        'Line286
        '
        Me.Line286.Height = 0.0!
        Me.Line286.Left = 3.858284!
        Me.Line286.LineWeight = 1.0!
        Me.Line286.Name = "Line286"
        Me.Line286.Top = 5.652636!
        Me.Line286.Width = 3.543056!
        Me.Line286.X1 = 3.858284!
        Me.Line286.X2 = 7.40134!
        Me.Line286.Y1 = 5.652636!
        Me.Line286.Y2 = 5.652636!
        '
        'Line287
        '
        Me.Line287.Height = 0.0!
        Me.Line287.Left = 3.858284!
        Me.Line287.LineWeight = 1.0!
        Me.Line287.Name = "Line287"
        Me.Line287.Top = 5.917913!
        Me.Line287.Width = 3.543056!
        Me.Line287.X1 = 3.858284!
        Me.Line287.X2 = 7.40134!
        Me.Line287.Y1 = 5.917913!
        Me.Line287.Y2 = 5.917913!
        '
        'Line288
        '
        Me.Line288.Height = 0.0!
        Me.Line288.Left = 3.858284!
        Me.Line288.LineWeight = 1.0!
        Me.Line288.Name = "Line288"
        Me.Line288.Top = 6.183192!
        Me.Line288.Width = 3.543056!
        Me.Line288.X1 = 3.858284!
        Me.Line288.X2 = 7.40134!
        Me.Line288.Y1 = 6.183192!
        Me.Line288.Y2 = 6.183192!
        '
        'Line289
        '
        Me.Line289.Height = 0.0!
        Me.Line289.Left = 3.858284!
        Me.Line289.LineWeight = 1.0!
        Me.Line289.Name = "Line289"
        Me.Line289.Top = 6.979025!
        Me.Line289.Width = 3.543056!
        Me.Line289.X1 = 3.858284!
        Me.Line289.X2 = 7.40134!
        Me.Line289.Y1 = 6.979025!
        Me.Line289.Y2 = 6.979025!
        '
        'Line290
        '
        Me.Line290.Height = 0.0!
        Me.Line290.Left = 3.847567!
        Me.Line290.LineWeight = 1.0!
        Me.Line290.Name = "Line290"
        Me.Line290.Top = 9.506592!
        Me.Line290.Width = 3.543307!
        Me.Line290.X1 = 3.847567!
        Me.Line290.X2 = 7.390874!
        Me.Line290.Y1 = 9.506592!
        Me.Line290.Y2 = 9.506592!
        '
        'Line294
        '
        Me.Line294.Height = 0.0!
        Me.Line294.Left = 3.847567!
        Me.Line294.LineWeight = 1.0!
        Me.Line294.Name = "Line294"
        Me.Line294.Top = 9.782183!
        Me.Line294.Width = 3.543307!
        Me.Line294.X1 = 3.847567!
        Me.Line294.X2 = 7.390874!
        Me.Line294.Y1 = 9.782183!
        Me.Line294.Y2 = 9.782183!
        '
        'Line295
        '
        Me.Line295.Height = 0.0!
        Me.Line295.Left = 3.847567!
        Me.Line295.LineWeight = 2.0!
        Me.Line295.Name = "Line295"
        Me.Line295.Top = 10.09714!
        Me.Line295.Width = 3.543307!
        Me.Line295.X1 = 3.847567!
        Me.Line295.X2 = 7.390874!
        Me.Line295.Y1 = 10.09714!
        Me.Line295.Y2 = 10.09714!
        '
        'Label158
        '
        Me.Label158.Height = 0.1965278!
        Me.Label158.HyperLink = Nothing
        Me.Label158.Left = 3.818701!
        Me.Label158.Name = "Label158"
        Me.Label158.Style = "font-size: 12pt; font-weight: bold"
        Me.Label158.Text = "POSTERINGSANVISNING"
        Me.Label158.Top = 2.085275!
        Me.Label158.Width = 3.504167!
        '
        'Line177
        '
        Me.Line177.Height = 8.2!
        Me.Line177.Left = 3.779667!
        Me.Line177.LineWeight = 2.0!
        Me.Line177.Name = "Line177"
        Me.Line177.Top = 1.59!
        Me.Line177.Width = 0.0003330708!
        Me.Line177.X1 = 3.78!
        Me.Line177.X2 = 3.779667!
        Me.Line177.Y1 = 1.59!
        Me.Line177.Y2 = 9.79!
        '
        'Line315
        '
        Me.Line315.Height = 0.0!
        Me.Line315.Left = 0.3436299!
        Me.Line315.LineWeight = 1.0!
        Me.Line315.Name = "Line315"
        Me.Line315.Top = 9.782183!
        Me.Line315.Width = 3.425197!
        Me.Line315.X1 = 0.3436299!
        Me.Line315.X2 = 3.768827!
        Me.Line315.Y1 = 9.782183!
        Me.Line315.Y2 = 9.782183!
        '
        'Label164
        '
        Me.Label164.Height = 0.1576389!
        Me.Label164.HyperLink = Nothing
        Me.Label164.Left = 3.898!
        Me.Label164.Name = "Label164"
        Me.Label164.Style = "font-size: 8pt; ddo-char-set: 1"
        Me.Label164.Text = "Merknader"
        Me.Label164.Top = 10.29!
        Me.Label164.Width = 0.6210637!
        '
        'Label166
        '
        Me.Label166.Height = 0.1569444!
        Me.Label166.HyperLink = Nothing
        Me.Label166.Left = 3.876!
        Me.Label166.Name = "Label166"
        Me.Label166.Style = "font-size: 8pt; ddo-char-set: 1"
        Me.Label166.Text = "Dato, stempel og underskrift"
        Me.Label166.Top = 10.806!
        Me.Label166.Width = 1.664001!
        '
        'Line321
        '
        Me.Line321.Height = 0.0!
        Me.Line321.Left = 3.847632!
        Me.Line321.LineWeight = 1.0!
        Me.Line321.Name = "Line321"
        Me.Line321.Top = 10.62!
        Me.Line321.Width = 3.543056!
        Me.Line321.X1 = 3.847632!
        Me.Line321.X2 = 7.390688!
        Me.Line321.Y1 = 10.62!
        Me.Line321.Y2 = 10.62!
        '
        'Line323
        '
        Me.Line323.Height = 0.0!
        Me.Line323.Left = 3.848!
        Me.Line323.LineWeight = 2.0!
        Me.Line323.Name = "Line323"
        Me.Line323.Top = 11.03!
        Me.Line323.Width = 3.543056!
        Me.Line323.X1 = 3.848!
        Me.Line323.X2 = 7.391056!
        Me.Line323.Y1 = 11.03!
        Me.Line323.Y2 = 11.03!
        '
        'Line324
        '
        Me.Line324.Height = 0.9399996!
        Me.Line324.Left = 3.847567!
        Me.Line324.LineWeight = 2.0!
        Me.Line324.Name = "Line324"
        Me.Line324.Top = 10.09!
        Me.Line324.Width = 6.484985E-05!
        Me.Line324.X1 = 3.847567!
        Me.Line324.X2 = 3.847632!
        Me.Line324.Y1 = 10.09!
        Me.Line324.Y2 = 11.03!
        '
        'Line325
        '
        Me.Line325.Height = 1.247999!
        Me.Line325.Left = 7.402!
        Me.Line325.LineWeight = 2.0!
        Me.Line325.Name = "Line325"
        Me.Line325.Top = 9.782001!
        Me.Line325.Width = 0.0!
        Me.Line325.X1 = 7.402!
        Me.Line325.X2 = 7.402!
        Me.Line325.Y1 = 9.782001!
        Me.Line325.Y2 = 11.03!
        '
        'lblProviderAccount
        '
        Me.lblProviderAccount.Height = 0.1770833!
        Me.lblProviderAccount.HyperLink = Nothing
        Me.lblProviderAccount.Left = 2.114!
        Me.lblProviderAccount.Name = "lblProviderAccount"
        Me.lblProviderAccount.Style = "font-size: 11.5pt"
        Me.lblProviderAccount.Text = Nothing
        Me.lblProviderAccount.Top = 9.855!
        Me.lblProviderAccount.Width = 1.636889!
        '
        'lblProviderTaxMunicipality
        '
        Me.lblProviderTaxMunicipality.Height = 0.1770833!
        Me.lblProviderTaxMunicipality.HyperLink = Nothing
        Me.lblProviderTaxMunicipality.Left = 2.124!
        Me.lblProviderTaxMunicipality.Name = "lblProviderTaxMunicipality"
        Me.lblProviderTaxMunicipality.Style = "font-size: 11.5pt"
        Me.lblProviderTaxMunicipality.Text = Nothing
        Me.lblProviderTaxMunicipality.Top = 10.13!
        Me.lblProviderTaxMunicipality.Width = 1.626!
        '
        'Label174
        '
        Me.Label174.Height = 0.2777778!
        Me.Label174.HyperLink = Nothing
        Me.Label174.Left = 0.5555063!
        Me.Label174.Name = "Label174"
        Me.Label174.Style = "font-size: 8.5pt; vertical-align: middle"
        Me.Label174.Text = "Systematisk behandling av margi- nal periodontitt og peri-implantitt"
        Me.Label174.Top = 4.052636!
        Me.Label174.Width = 1.811111!
        '
        'Label175
        '
        Me.Label175.Height = 0.2604167!
        Me.Label175.HyperLink = Nothing
        Me.Label175.Left = 0.3957841!
        Me.Label175.Name = "Label175"
        Me.Label175.Style = "font-size: 8.5pt; vertical-align: middle"
        Me.Label175.Text = "Sjelden medisinsk tilstand"
        Me.Label175.Top = 2.750553!
        Me.Label175.Width = 1.8125!
        '
        'Label177
        '
        Me.Label177.Height = 0.2604167!
        Me.Label177.HyperLink = Nothing
        Me.Label177.Left = 0.5555063!
        Me.Label177.Name = "Label177"
        Me.Label177.Style = "font-size: 8.5pt; vertical-align: middle"
        Me.Label177.Text = "100%"
        Me.Label177.Top = 5.145692!
        Me.Label177.Width = 1.456944!
        '
        'Label178
        '
        Me.Label178.Height = 0.2604167!
        Me.Label178.HyperLink = Nothing
        Me.Label178.Left = 0.5555063!
        Me.Label178.Name = "Label178"
        Me.Label178.Style = "font-size: 8.5pt; vertical-align: middle"
        Me.Label178.Text = "90%"
        Me.Label178.Top = 5.411664!
        Me.Label178.Width = 1.535417!
        '
        'Label179
        '
        Me.Label179.Height = 0.2604167!
        Me.Label179.HyperLink = Nothing
        Me.Label179.Left = 0.5555063!
        Me.Label179.Name = "Label179"
        Me.Label179.Style = "font-size: 8.5pt; vertical-align: middle"
        Me.Label179.Text = "75%"
        Me.Label179.Top = 5.677636!
        Me.Label179.Width = 1.495833!
        '
        'Label180
        '
        Me.Label180.Height = 0.2604167!
        Me.Label180.HyperLink = Nothing
        Me.Label180.Left = 0.5555063!
        Me.Label180.Name = "Label180"
        Me.Label180.Style = "font-size: 8.5pt; vertical-align: middle"
        Me.Label180.Text = "60%"
        Me.Label180.Top = 5.943609!
        Me.Label180.Width = 1.495833!
        '
        'Label181
        '
        Me.Label181.Height = 0.2604167!
        Me.Label181.HyperLink = Nothing
        Me.Label181.Left = 0.5555063!
        Me.Label181.Name = "Label181"
        Me.Label181.Style = "font-size: 8.5pt; vertical-align: middle"
        Me.Label181.Text = "40%"
        Me.Label181.Top = 6.20958!
        Me.Label181.Width = 1.417361!
        '
        'Label182
        '
        Me.Label182.Height = 0.2604167!
        Me.Label182.HyperLink = Nothing
        Me.Label182.Left = 0.3957841!
        Me.Label182.Name = "Label182"
        Me.Label182.Style = "font-size: 8.5pt; vertical-align: middle"
        Me.Label182.Text = "Tannutviklingsforstyrrelser"
        Me.Label182.Top = 4.615136!
        Me.Label182.Width = 1.8125!
        '
        'Label183
        '
        Me.Label183.Height = 0.2604167!
        Me.Label183.HyperLink = Nothing
        Me.Label183.Left = 0.5555063!
        Me.Label183.Name = "Label183"
        Me.Label183.Style = "font-size: 8.5pt; vertical-align: middle"
        Me.Label183.Text = "Undersøkelse"
        Me.Label183.Top = 4.87972!
        Me.Label183.Width = 1.554861!
        '
        'Label184
        '
        Me.Label184.Height = 0.2555556!
        Me.Label184.HyperLink = Nothing
        Me.Label184.Left = 0.3937008!
        Me.Label184.Name = "Label184"
        Me.Label184.Style = "font-size: 8.5pt; vertical-align: middle"
        Me.Label184.Text = "Attrisjon/erosjon"
        Me.Label184.Top = 6.474859!
        Me.Label184.Width = 1.811111!
        '
        'Label185
        '
        Me.Label185.Height = 0.2743279!
        Me.Label185.HyperLink = Nothing
        Me.Label185.Left = 0.3957841!
        Me.Label185.Name = "Label185"
        Me.Label185.Style = "font-size: 8.5pt; vertical-align: middle"
        Me.Label185.Text = "Sykdommer og anomalier i munn og kjeve"
        Me.Label185.Top = 3.79567!
        Me.Label185.Width = 1.395833!
        '
        'Label187
        '
        Me.Label187.Height = 0.25625!
        Me.Label187.HyperLink = Nothing
        Me.Label187.Left = 0.3957841!
        Me.Label187.Name = "Label187"
        Me.Label187.Style = "font-size: 8.5pt; vertical-align: middle"
        Me.Label187.Text = "Svulster i munnhulen, m.m."
        Me.Label187.Top = 3.265831!
        Me.Label187.Width = 1.790972!
        '
        'Label188
        '
        Me.Label188.Height = 0.2555556!
        Me.Label188.HyperLink = Nothing
        Me.Label188.Left = 0.3937008!
        Me.Label188.Name = "Label188"
        Me.Label188.Style = "font-size: 8.5pt; vertical-align: middle"
        Me.Label188.Text = "Infeksjonsforebyggende tannbeh."
        Me.Label188.Top = 3.561664!
        Me.Label188.Width = 1.909722!
        '
        'Label190
        '
        Me.Label190.Height = 0.2604167!
        Me.Label190.HyperLink = Nothing
        Me.Label190.Left = 0.3957841!
        Me.Label190.Name = "Label190"
        Me.Label190.Style = "font-size: 8.5pt; vertical-align: middle"
        Me.Label190.Text = "Hyposalivasjon"
        Me.Label190.Top = 6.740136!
        Me.Label190.Width = 1.770833!
        '
        'Line168
        '
        Me.Line168.Height = 8.2!
        Me.Line168.Left = 0.3434659!
        Me.Line168.LineWeight = 2.0!
        Me.Line168.Name = "Line168"
        Me.Line168.Top = 1.59!
        Me.Line168.Width = 0.0001640022!
        Me.Line168.X1 = 0.3434659!
        Me.Line168.X2 = 0.3436299!
        Me.Line168.Y1 = 1.59!
        Me.Line168.Y2 = 9.79!
        '
        'lblAmount1
        '
        Me.lblAmount1.Height = 0.2604167!
        Me.lblAmount1.HyperLink = Nothing
        Me.lblAmount1.Left = 2.361062!
        Me.lblAmount1.Name = "lblAmount1"
        Me.lblAmount1.Style = "font-size: 11.5pt; text-align: right; vertical-align: middle"
        Me.lblAmount1.Text = Nothing
        Me.lblAmount1.Top = 2.490136!
        Me.lblAmount1.Width = 1.388889!
        '
        'lblAmount2
        '
        Me.lblAmount2.Height = 0.2604167!
        Me.lblAmount2.HyperLink = Nothing
        Me.lblAmount2.Left = 2.361062!
        Me.lblAmount2.Name = "lblAmount2"
        Me.lblAmount2.Style = "font-size: 11.5pt; text-align: right; vertical-align: middle"
        Me.lblAmount2.Text = Nothing
        Me.lblAmount2.Top = 2.750553!
        Me.lblAmount2.Width = 1.388889!
        '
        'lblAmount3
        '
        Me.lblAmount3.Height = 0.2604167!
        Me.lblAmount3.HyperLink = Nothing
        Me.lblAmount3.Left = 2.361062!
        Me.lblAmount3.Name = "lblAmount3"
        Me.lblAmount3.Style = "font-size: 11.5pt; text-align: right; vertical-align: middle"
        Me.lblAmount3.Text = Nothing
        Me.lblAmount3.Top = 3.021386!
        Me.lblAmount3.Width = 1.388889!
        '
        'lblAmount4
        '
        Me.lblAmount4.Height = 0.2604167!
        Me.lblAmount4.HyperLink = Nothing
        Me.lblAmount4.Left = 2.361062!
        Me.lblAmount4.Name = "lblAmount4"
        Me.lblAmount4.Style = "font-size: 11.5pt; text-align: right; vertical-align: middle"
        Me.lblAmount4.Text = Nothing
        Me.lblAmount4.Top = 3.281803!
        Me.lblAmount4.Width = 1.388889!
        '
        'lblAmount5
        '
        Me.lblAmount5.Height = 0.2604167!
        Me.lblAmount5.HyperLink = Nothing
        Me.lblAmount5.Left = 2.361062!
        Me.lblAmount5.Name = "lblAmount5"
        Me.lblAmount5.Style = "font-size: 11.5pt; text-align: right; vertical-align: middle"
        Me.lblAmount5.Text = Nothing
        Me.lblAmount5.Top = 3.552636!
        Me.lblAmount5.Width = 1.388889!
        '
        'lblAmount6
        '
        Me.lblAmount6.Height = 0.2604167!
        Me.lblAmount6.HyperLink = Nothing
        Me.lblAmount6.Left = 2.361062!
        Me.lblAmount6.Name = "lblAmount6"
        Me.lblAmount6.Style = "font-size: 11.5pt; text-align: right; vertical-align: middle"
        Me.lblAmount6.Text = Nothing
        Me.lblAmount6.Top = 3.813053!
        Me.lblAmount6.Width = 1.388889!
        '
        'lblAmount7
        '
        Me.lblAmount7.Height = 0.2604167!
        Me.lblAmount7.HyperLink = Nothing
        Me.lblAmount7.Left = 2.361062!
        Me.lblAmount7.Name = "lblAmount7"
        Me.lblAmount7.Style = "font-size: 11.5pt; text-align: right; vertical-align: middle"
        Me.lblAmount7.Text = Nothing
        Me.lblAmount7.Top = 4.083886!
        Me.lblAmount7.Width = 1.388889!
        '
        'lblAmount8
        '
        Me.lblAmount8.Height = 0.2604167!
        Me.lblAmount8.HyperLink = Nothing
        Me.lblAmount8.Left = 2.361062!
        Me.lblAmount8.Name = "lblAmount8"
        Me.lblAmount8.Style = "font-size: 11.5pt; text-align: right; vertical-align: middle"
        Me.lblAmount8.Text = Nothing
        Me.lblAmount8.Top = 4.344303!
        Me.lblAmount8.Width = 1.388889!
        '
        'lblAmount9
        '
        Me.lblAmount9.Height = 0.2604167!
        Me.lblAmount9.HyperLink = Nothing
        Me.lblAmount9.Left = 2.361062!
        Me.lblAmount9.Name = "lblAmount9"
        Me.lblAmount9.Style = "font-size: 11.5pt; text-align: right; vertical-align: middle"
        Me.lblAmount9.Text = Nothing
        Me.lblAmount9.Top = 4.615136!
        Me.lblAmount9.Width = 1.388889!
        '
        'lblAmount10
        '
        Me.lblAmount10.Height = 0.2604167!
        Me.lblAmount10.HyperLink = Nothing
        Me.lblAmount10.Left = 2.361062!
        Me.lblAmount10.Name = "lblAmount10"
        Me.lblAmount10.Style = "font-size: 11.5pt; text-align: right; vertical-align: middle"
        Me.lblAmount10.Text = Nothing
        Me.lblAmount10.Top = 4.875553!
        Me.lblAmount10.Width = 1.388889!
        '
        'lblAmount11
        '
        Me.lblAmount11.Height = 0.2604167!
        Me.lblAmount11.HyperLink = Nothing
        Me.lblAmount11.Left = 2.361062!
        Me.lblAmount11.Name = "lblAmount11"
        Me.lblAmount11.Style = "font-size: 11.5pt; text-align: right; vertical-align: middle"
        Me.lblAmount11.Text = Nothing
        Me.lblAmount11.Top = 5.146386!
        Me.lblAmount11.Width = 1.388889!
        '
        'lblAmount12
        '
        Me.lblAmount12.Height = 0.2604167!
        Me.lblAmount12.HyperLink = Nothing
        Me.lblAmount12.Left = 2.361062!
        Me.lblAmount12.Name = "lblAmount12"
        Me.lblAmount12.Style = "font-size: 11.5pt; text-align: right; vertical-align: middle"
        Me.lblAmount12.Text = Nothing
        Me.lblAmount12.Top = 5.406803!
        Me.lblAmount12.Width = 1.388889!
        '
        'lblAmount14
        '
        Me.lblAmount14.Height = 0.2604167!
        Me.lblAmount14.HyperLink = Nothing
        Me.lblAmount14.Left = 2.361062!
        Me.lblAmount14.Name = "lblAmount14"
        Me.lblAmount14.Style = "font-size: 11.5pt; text-align: right; vertical-align: middle"
        Me.lblAmount14.Text = Nothing
        Me.lblAmount14.Top = 5.938053!
        Me.lblAmount14.Width = 1.388889!
        '
        'lblAmount15
        '
        Me.lblAmount15.Height = 0.2755908!
        Me.lblAmount15.HyperLink = Nothing
        Me.lblAmount15.Left = 2.362156!
        Me.lblAmount15.Name = "lblAmount15"
        Me.lblAmount15.Style = "font-size: 11.5pt; text-align: right; vertical-align: middle"
        Me.lblAmount15.Text = Nothing
        Me.lblAmount15.Top = 6.199126!
        Me.lblAmount15.Width = 1.377953!
        '
        'lblAmount16
        '
        Me.lblAmount16.Height = 0.2604167!
        Me.lblAmount16.HyperLink = Nothing
        Me.lblAmount16.Left = 2.361062!
        Me.lblAmount16.Name = "lblAmount16"
        Me.lblAmount16.Style = "font-size: 11.5pt; text-align: right; vertical-align: middle"
        Me.lblAmount16.Text = Nothing
        Me.lblAmount16.Top = 6.469303!
        Me.lblAmount16.Width = 1.388889!
        '
        'lblAmount17
        '
        Me.lblAmount17.Height = 0.2604167!
        Me.lblAmount17.HyperLink = Nothing
        Me.lblAmount17.Left = 2.361062!
        Me.lblAmount17.Name = "lblAmount17"
        Me.lblAmount17.Style = "font-size: 11.5pt; text-align: right; vertical-align: middle"
        Me.lblAmount17.Text = Nothing
        Me.lblAmount17.Top = 6.72972!
        Me.lblAmount17.Width = 1.388889!
        '
        'lblID
        '
        Me.lblID.Height = 0.1569444!
        Me.lblID.HyperLink = Nothing
        Me.lblID.Left = 6.091349!
        Me.lblID.Name = "lblID"
        Me.lblID.Style = "font-size: 8pt; text-align: right; ddo-char-set: 1"
        Me.lblID.Text = Nothing
        Me.lblID.Top = 11.06!
        Me.lblID.Visible = False
        Me.lblID.Width = 1.141667!
        '
        'Label152
        '
        Me.Label152.Height = 0.2166667!
        Me.Label152.HyperLink = Nothing
        Me.Label152.Left = 2.361062!
        Me.Label152.Name = "Label152"
        Me.Label152.Style = "font-size: 11.5pt; font-weight: bold; text-align: center; vertical-align: middle"
        Me.Label152.Text = "BELØP"
        Me.Label152.Top = 2.301247!
        Me.Label152.Width = 1.388889!
        '
        'Line269
        '
        Me.Line269.Height = 0.0!
        Me.Line269.Left = 0.3541175!
        Me.Line269.LineWeight = 1.0!
        Me.Line269.Name = "Line269"
        Me.Line269.Top = 2.734581!
        Me.Line269.Width = 3.425694!
        Me.Line269.X1 = 0.3541175!
        Me.Line269.X2 = 3.779812!
        Me.Line269.Y1 = 2.734581!
        Me.Line269.Y2 = 2.734581!
        '
        'Line268
        '
        Me.Line268.Height = 0.0!
        Me.Line268.Left = 0.3541175!
        Me.Line268.LineWeight = 2.0!
        Me.Line268.Name = "Line268"
        Me.Line268.Top = 2.301247!
        Me.Line268.Width = 3.425694!
        Me.Line268.X1 = 0.3541175!
        Me.Line268.X2 = 3.779812!
        Me.Line268.Y1 = 2.301247!
        Me.Line268.Y2 = 2.301247!
        '
        'Line311
        '
        Me.Line311.Height = 0.0!
        Me.Line311.Left = 0.3436299!
        Me.Line311.LineWeight = 1.0!
        Me.Line311.Name = "Line311"
        Me.Line311.Top = 9.506592!
        Me.Line311.Width = 3.425197!
        Me.Line311.X1 = 0.3436299!
        Me.Line311.X2 = 3.768827!
        Me.Line311.Y1 = 9.506592!
        Me.Line311.Y2 = 9.506592!
        '
        'Line310
        '
        Me.Line310.Height = 0.0!
        Me.Line310.Left = 0.3541175!
        Me.Line310.LineWeight = 1.0!
        Me.Line310.Name = "Line310"
        Me.Line310.Top = 6.979025!
        Me.Line310.Width = 3.425694!
        Me.Line310.X1 = 0.3541175!
        Me.Line310.X2 = 3.779812!
        Me.Line310.Y1 = 6.979025!
        Me.Line310.Y2 = 6.979025!
        '
        'Line328
        '
        Me.Line328.Height = 0.0!
        Me.Line328.Left = 3.858284!
        Me.Line328.LineWeight = 1.0!
        Me.Line328.Name = "Line328"
        Me.Line328.Top = 6.44847!
        Me.Line328.Width = 3.543056!
        Me.Line328.X1 = 3.858284!
        Me.Line328.X2 = 7.40134!
        Me.Line328.Y1 = 6.44847!
        Me.Line328.Y2 = 6.44847!
        '
        'Label195
        '
        Me.Label195.Angle = 900
        Me.Label195.Height = 0.5208333!
        Me.Label195.HyperLink = Nothing
        Me.Label195.Left = 0.3742563!
        Me.Label195.Name = "Label195"
        Me.Label195.Style = "font-size: 7pt; vertical-align: middle"
        Me.Label195.Text = "Periodontitt"
        Me.Label195.Top = 4.07347!
        Me.Label195.Width = 0.2159722!
        '
        'Label197
        '
        Me.Label197.Height = 0.2604167!
        Me.Label197.HyperLink = Nothing
        Me.Label197.Left = 0.5555063!
        Me.Label197.Name = "Label197"
        Me.Label197.Style = "font-size: 8.5pt; vertical-align: middle"
        Me.Label197.Text = "Rehabilitering ved tanntap"
        Me.Label197.Top = 4.347775!
        Me.Label197.Width = 1.495833!
        '
        'Line308
        '
        Me.Line308.Height = 0.0!
        Me.Line308.Left = 0.5381452!
        Me.Line308.LineWeight = 1.0!
        Me.Line308.Name = "Line308"
        Me.Line308.Top = 5.917913!
        Me.Line308.Width = 3.241667!
        Me.Line308.X1 = 0.5381452!
        Me.Line308.X2 = 3.779812!
        Me.Line308.Y1 = 5.917913!
        Me.Line308.Y2 = 5.917913!
        '
        'Line297
        '
        Me.Line297.Height = 0.0!
        Me.Line297.Left = 0.3541175!
        Me.Line297.LineWeight = 1.0!
        Me.Line297.Name = "Line297"
        Me.Line297.Top = 2.999857!
        Me.Line297.Width = 3.425694!
        Me.Line297.X1 = 0.3541175!
        Me.Line297.X2 = 3.779812!
        Me.Line297.Y1 = 2.999857!
        Me.Line297.Y2 = 2.999857!
        '
        'Line299
        '
        Me.Line299.Height = 0.0!
        Me.Line299.Left = 0.3541175!
        Me.Line299.LineWeight = 1.0!
        Me.Line299.Name = "Line299"
        Me.Line299.Top = 3.531803!
        Me.Line299.Width = 3.425694!
        Me.Line299.X1 = 0.3541175!
        Me.Line299.X2 = 3.779812!
        Me.Line299.Y1 = 3.531803!
        Me.Line299.Y2 = 3.531803!
        '
        'Line300
        '
        Me.Line300.Height = 0.0!
        Me.Line300.Left = 0.3541175!
        Me.Line300.LineWeight = 1.0!
        Me.Line300.Name = "Line300"
        Me.Line300.Top = 3.795691!
        Me.Line300.Width = 3.425694!
        Me.Line300.X1 = 0.3541175!
        Me.Line300.X2 = 3.779812!
        Me.Line300.Y1 = 3.795691!
        Me.Line300.Y2 = 3.795691!
        '
        'Line301
        '
        Me.Line301.Height = 0.0!
        Me.Line301.Left = 0.3541175!
        Me.Line301.LineWeight = 1.0!
        Me.Line301.Name = "Line301"
        Me.Line301.Top = 4.06097!
        Me.Line301.Width = 3.425694!
        Me.Line301.X1 = 0.3541175!
        Me.Line301.X2 = 3.779812!
        Me.Line301.Y1 = 4.06097!
        Me.Line301.Y2 = 4.06097!
        '
        'Line302
        '
        Me.Line302.Height = 0.0!
        Me.Line302.Left = 0.3541175!
        Me.Line302.LineWeight = 1.0!
        Me.Line302.Name = "Line302"
        Me.Line302.Top = 4.591525!
        Me.Line302.Width = 3.425694!
        Me.Line302.X1 = 0.3541175!
        Me.Line302.X2 = 3.779812!
        Me.Line302.Y1 = 4.591525!
        Me.Line302.Y2 = 4.591525!
        '
        'Line303
        '
        Me.Line303.Height = 0.0!
        Me.Line303.Left = 0.5381452!
        Me.Line303.LineWeight = 1.0!
        Me.Line303.Name = "Line303"
        Me.Line303.Top = 4.330414!
        Me.Line303.Width = 3.221528!
        Me.Line303.X1 = 0.5381452!
        Me.Line303.X2 = 3.759673!
        Me.Line303.Y1 = 4.330414!
        Me.Line303.Y2 = 4.330414!
        '
        'Line304
        '
        Me.Line304.Height = 0.0!
        Me.Line304.Left = 0.3541175!
        Me.Line304.LineWeight = 1.0!
        Me.Line304.Name = "Line304"
        Me.Line304.Top = 4.856802!
        Me.Line304.Width = 3.425694!
        Me.Line304.X1 = 0.3541175!
        Me.Line304.X2 = 3.779812!
        Me.Line304.Y1 = 4.856802!
        Me.Line304.Y2 = 4.856802!
        '
        'Line305
        '
        Me.Line305.Height = 0.0!
        Me.Line305.Left = 0.5381452!
        Me.Line305.LineWeight = 1.0!
        Me.Line305.Name = "Line305"
        Me.Line305.Top = 5.122081!
        Me.Line305.Width = 3.241667!
        Me.Line305.X1 = 0.5381452!
        Me.Line305.X2 = 3.779812!
        Me.Line305.Y1 = 5.122081!
        Me.Line305.Y2 = 5.122081!
        '
        'Line306
        '
        Me.Line306.Height = 0.0!
        Me.Line306.Left = 0.5381452!
        Me.Line306.LineWeight = 1.0!
        Me.Line306.Name = "Line306"
        Me.Line306.Top = 5.387359!
        Me.Line306.Width = 3.241667!
        Me.Line306.X1 = 0.5381452!
        Me.Line306.X2 = 3.779812!
        Me.Line306.Y1 = 5.387359!
        Me.Line306.Y2 = 5.387359!
        '
        'Line307
        '
        Me.Line307.Height = 0.0!
        Me.Line307.Left = 0.5381452!
        Me.Line307.LineWeight = 1.0!
        Me.Line307.Name = "Line307"
        Me.Line307.Top = 5.652636!
        Me.Line307.Width = 3.241667!
        Me.Line307.X1 = 0.5381452!
        Me.Line307.X2 = 3.779812!
        Me.Line307.Y1 = 5.652636!
        Me.Line307.Y2 = 5.652636!
        '
        'Line309
        '
        Me.Line309.Height = 0.0!
        Me.Line309.Left = 0.5381452!
        Me.Line309.LineWeight = 1.0!
        Me.Line309.Name = "Line309"
        Me.Line309.Top = 6.183192!
        Me.Line309.Width = 3.241667!
        Me.Line309.X1 = 0.5381452!
        Me.Line309.X2 = 3.779812!
        Me.Line309.Y1 = 6.183192!
        Me.Line309.Y2 = 6.183192!
        '
        'Line329
        '
        Me.Line329.Height = 0.0!
        Me.Line329.Left = 0.3541175!
        Me.Line329.LineWeight = 1.0!
        Me.Line329.Name = "Line329"
        Me.Line329.Top = 6.44847!
        Me.Line329.Width = 3.425694!
        Me.Line329.X1 = 0.3541175!
        Me.Line329.X2 = 3.779812!
        Me.Line329.Y1 = 6.44847!
        Me.Line329.Y2 = 6.44847!
        '
        'Line330
        '
        Me.Line330.Height = 0.0!
        Me.Line330.Left = 0.3541175!
        Me.Line330.LineWeight = 1.0!
        Me.Line330.Name = "Line330"
        Me.Line330.Top = 6.726248!
        Me.Line330.Width = 3.425694!
        Me.Line330.X1 = 0.3541175!
        Me.Line330.X2 = 3.779812!
        Me.Line330.Y1 = 6.726248!
        Me.Line330.Y2 = 6.726248!
        '
        'Line298
        '
        Me.Line298.Height = 0.0!
        Me.Line298.Left = 0.3541175!
        Me.Line298.LineWeight = 1.0!
        Me.Line298.Name = "Line298"
        Me.Line298.Top = 3.265136!
        Me.Line298.Width = 3.425694!
        Me.Line298.X1 = 0.3541175!
        Me.Line298.X2 = 3.779812!
        Me.Line298.Y1 = 3.265136!
        Me.Line298.Y2 = 3.265136!
        '
        'Line331
        '
        Me.Line331.Height = 0.0!
        Me.Line331.Left = 3.858284!
        Me.Line331.LineWeight = 1.0!
        Me.Line331.Name = "Line331"
        Me.Line331.Top = 6.726248!
        Me.Line331.Width = 3.543056!
        Me.Line331.X1 = 3.858284!
        Me.Line331.X2 = 7.40134!
        Me.Line331.Y1 = 6.726248!
        Me.Line331.Y2 = 6.726248!
        '
        'lblHPRdata
        '
        Me.lblHPRdata.Height = 0.1965278!
        Me.lblHPRdata.HyperLink = Nothing
        Me.lblHPRdata.Left = 2.361062!
        Me.lblHPRdata.Name = "lblHPRdata"
        Me.lblHPRdata.Style = "font-size: 11.5pt"
        Me.lblHPRdata.Text = Nothing
        Me.lblHPRdata.Top = 1.750553!
        Me.lblHPRdata.Width = 1.388889!
        '
        'lblHPR
        '
        Me.lblHPR.Height = 0.1576389!
        Me.lblHPR.HyperLink = Nothing
        Me.lblHPR.Left = 2.360975!
        Me.lblHPR.Name = "lblHPR"
        Me.lblHPR.Style = "font-size: 8pt; ddo-char-set: 1"
        Me.lblHPR.Text = "HPR-nummer"
        Me.lblHPR.Top = 1.603456!
        Me.lblHPR.Width = 1.388889!
        '
        'Label198
        '
        Me.Label198.Height = 0.2604167!
        Me.Label198.HyperLink = Nothing
        Me.Label198.Left = 0.3957841!
        Me.Label198.Name = "Label198"
        Me.Label198.Style = "font-size: 8.5pt; vertical-align: middle"
        Me.Label198.Text = "Leppe-kjeve-ganespalte"
        Me.Label198.Top = 3.021386!
        Me.Label198.Width = 1.8125!
        '
        'Label199
        '
        Me.Label199.Angle = 900
        Me.Label199.Height = 1.397917!
        Me.Label199.HyperLink = Nothing
        Me.Label199.Left = 0.3742563!
        Me.Label199.Name = "Label199"
        Me.Label199.Style = "font-size: 7pt; vertical-align: middle"
        Me.Label199.Text = "Bittanomalier"
        Me.Label199.Top = 4.899858!
        Me.Label199.Width = 0.2159722!
        '
        'Line332
        '
        Me.Line332.Height = 0.0!
        Me.Line332.Left = 3.858284!
        Me.Line332.LineWeight = 1.0!
        Me.Line332.Name = "Line332"
        Me.Line332.Top = 7.244303!
        Me.Line332.Width = 3.543056!
        Me.Line332.X1 = 3.858284!
        Me.Line332.X2 = 7.40134!
        Me.Line332.Y1 = 7.244303!
        Me.Line332.Y2 = 7.244303!
        '
        'Line333
        '
        Me.Line333.Height = 0.0!
        Me.Line333.Left = 0.3541175!
        Me.Line333.LineWeight = 1.0!
        Me.Line333.Name = "Line333"
        Me.Line333.Top = 7.244303!
        Me.Line333.Width = 3.425694!
        Me.Line333.X1 = 0.3541175!
        Me.Line333.X2 = 3.779812!
        Me.Line333.Y1 = 7.244303!
        Me.Line333.Y2 = 7.244303!
        '
        'lblCorr18
        '
        Me.lblCorr18.Height = 0.2604167!
        Me.lblCorr18.HyperLink = Nothing
        Me.lblCorr18.Left = 3.895784!
        Me.lblCorr18.Name = "lblCorr18"
        Me.lblCorr18.Style = "font-size: 11.5pt; text-align: right; vertical-align: middle"
        Me.lblCorr18.Text = Nothing
        Me.lblCorr18.Top = 7.000553!
        Me.lblCorr18.Width = 0.90625!
        '
        'Label201
        '
        Me.Label201.Height = 0.2777778!
        Me.Label201.HyperLink = Nothing
        Me.Label201.Left = 0.3957841!
        Me.Label201.Name = "Label201"
        Me.Label201.Style = "font-size: 8.5pt; vertical-align: middle"
        Me.Label201.Text = "Allergiske reaksjoner mot tann- restaureringsmateriale"
        Me.Label201.Top = 6.969303!
        Me.Label201.Width = 1.770833!
        '
        'lblAmount18
        '
        Me.lblAmount18.Height = 0.2604167!
        Me.lblAmount18.HyperLink = Nothing
        Me.lblAmount18.Left = 2.361062!
        Me.lblAmount18.Name = "lblAmount18"
        Me.lblAmount18.Style = "font-size: 11.5pt; text-align: right; vertical-align: middle"
        Me.lblAmount18.Text = Nothing
        Me.lblAmount18.Top = 7.000553!
        Me.lblAmount18.Width = 1.388889!
        '
        'Line334
        '
        Me.Line334.Height = 0.0!
        Me.Line334.Left = 3.858284!
        Me.Line334.LineWeight = 1.0!
        Me.Line334.Name = "Line334"
        Me.Line334.Top = 2.498469!
        Me.Line334.Width = 3.543056!
        Me.Line334.X1 = 3.858284!
        Me.Line334.X2 = 7.40134!
        Me.Line334.Y1 = 2.498469!
        Me.Line334.Y2 = 2.498469!
        '
        'Line335
        '
        Me.Line335.Height = 0.0!
        Me.Line335.Left = 0.3541175!
        Me.Line335.LineWeight = 1.0!
        Me.Line335.Name = "Line335"
        Me.Line335.Top = 2.498469!
        Me.Line335.Width = 3.425694!
        Me.Line335.X1 = 0.3541175!
        Me.Line335.X2 = 3.779812!
        Me.Line335.Y1 = 2.498469!
        Me.Line335.Y2 = 2.498469!
        '
        'lblCorr19
        '
        Me.lblCorr19.Height = 0.2604167!
        Me.lblCorr19.HyperLink = Nothing
        Me.lblCorr19.Left = 3.897868!
        Me.lblCorr19.Name = "lblCorr19"
        Me.lblCorr19.Style = "font-size: 11.5pt; text-align: right; vertical-align: middle"
        Me.lblCorr19.Text = Nothing
        Me.lblCorr19.Top = 7.265136!
        Me.lblCorr19.Width = 0.9055555!
        '
        'Label203
        '
        Me.Label203.Height = 0.2604167!
        Me.Label203.HyperLink = Nothing
        Me.Label203.Left = 0.3937008!
        Me.Label203.Name = "Label203"
        Me.Label203.Style = "font-size: 8.5pt; vertical-align: middle"
        Me.Label203.Text = "Yrkesskade"
        Me.Label203.Top = 7.273469!
        Me.Label203.Width = 1.771528!
        '
        'lblAmount19
        '
        Me.lblAmount19.Height = 0.2604167!
        Me.lblAmount19.HyperLink = Nothing
        Me.lblAmount19.Left = 2.361062!
        Me.lblAmount19.Name = "lblAmount19"
        Me.lblAmount19.Style = "font-size: 11.5pt; text-align: right; vertical-align: middle"
        Me.lblAmount19.Text = Nothing
        Me.lblAmount19.Top = 7.265136!
        Me.lblAmount19.Width = 1.388889!
        '
        'Line336
        '
        Me.Line336.Height = 0.0!
        Me.Line336.Left = 3.858284!
        Me.Line336.LineWeight = 1.0!
        Me.Line336.Name = "Line336"
        Me.Line336.Top = 7.509581!
        Me.Line336.Width = 3.543056!
        Me.Line336.X1 = 3.858284!
        Me.Line336.X2 = 7.40134!
        Me.Line336.Y1 = 7.509581!
        Me.Line336.Y2 = 7.509581!
        '
        'Line337
        '
        Me.Line337.Height = 0.0!
        Me.Line337.Left = 0.3541175!
        Me.Line337.LineWeight = 1.0!
        Me.Line337.Name = "Line337"
        Me.Line337.Top = 7.509581!
        Me.Line337.Width = 3.425694!
        Me.Line337.X1 = 0.3541175!
        Me.Line337.X2 = 3.779812!
        Me.Line337.Y1 = 7.509581!
        Me.Line337.Y2 = 7.509581!
        '
        'lblCorr20
        '
        Me.lblCorr20.Height = 0.2604167!
        Me.lblCorr20.HyperLink = Nothing
        Me.lblCorr20.Left = 3.897868!
        Me.lblCorr20.Name = "lblCorr20"
        Me.lblCorr20.Style = "font-size: 11.5pt; text-align: right; vertical-align: middle"
        Me.lblCorr20.Text = Nothing
        Me.lblCorr20.Top = 7.530414!
        Me.lblCorr20.Width = 0.9055555!
        '
        'lblAmount20
        '
        Me.lblAmount20.Height = 0.2604167!
        Me.lblAmount20.HyperLink = Nothing
        Me.lblAmount20.Left = 2.361062!
        Me.lblAmount20.Name = "lblAmount20"
        Me.lblAmount20.Style = "font-size: 11.5pt; text-align: right; vertical-align: middle"
        Me.lblAmount20.Text = Nothing
        Me.lblAmount20.Top = 7.530414!
        Me.lblAmount20.Width = 1.388889!
        '
        'Label208
        '
        Me.Label208.Height = 0.2777778!
        Me.Label208.HyperLink = Nothing
        Me.Label208.Left = 0.5555063!
        Me.Label208.Name = "Label208"
        Me.Label208.Style = "font-size: 8.5pt; vertical-align: middle"
        Me.Label208.Text = "Omfattende tannskade ved ulykke"
        Me.Label208.Top = 7.507498!
        Me.Label208.Width = 1.397222!
        '
        'Label209
        '
        Me.Label209.Angle = 900
        Me.Label209.Height = 0.5902778!
        Me.Label209.HyperLink = Nothing
        Me.Label209.Left = 0.3742563!
        Me.Label209.Name = "Label209"
        Me.Label209.Style = "font-size: 7pt; vertical-align: middle"
        Me.Label209.Text = "Tannskade"
        Me.Label209.Top = 7.490136!
        Me.Label209.Width = 0.2159722!
        '
        'Label210
        '
        Me.Label210.Height = 0.2777778!
        Me.Label210.HyperLink = Nothing
        Me.Label210.Left = 0.5555063!
        Me.Label210.Name = "Label210"
        Me.Label210.Style = "font-size: 8.5pt; vertical-align: middle"
        Me.Label210.Text = "Traumatiske tannskader ved fallskader som følge av sykdom"
        Me.Label210.Top = 7.767914!
        Me.Label210.Width = 1.693056!
        '
        'lblCorr21
        '
        Me.lblCorr21.Height = 0.2604167!
        Me.lblCorr21.HyperLink = Nothing
        Me.lblCorr21.Left = 3.895784!
        Me.lblCorr21.Name = "lblCorr21"
        Me.lblCorr21.Style = "font-size: 11.5pt; text-align: right; vertical-align: middle"
        Me.lblCorr21.Text = Nothing
        Me.lblCorr21.Top = 7.79222!
        Me.lblCorr21.Width = 0.90625!
        '
        'lblAmount21
        '
        Me.lblAmount21.Height = 0.2604167!
        Me.lblAmount21.HyperLink = Nothing
        Me.lblAmount21.Left = 2.361062!
        Me.lblAmount21.Name = "lblAmount21"
        Me.lblAmount21.Style = "font-size: 11.5pt; text-align: right; vertical-align: middle"
        Me.lblAmount21.Text = Nothing
        Me.lblAmount21.Top = 7.79222!
        Me.lblAmount21.Width = 1.388889!
        '
        'Line338
        '
        Me.Line338.Height = 0.0!
        Me.Line338.Left = 3.858284!
        Me.Line338.LineWeight = 1.0!
        Me.Line338.Name = "Line338"
        Me.Line338.Top = 7.774858!
        Me.Line338.Width = 3.543056!
        Me.Line338.X1 = 3.858284!
        Me.Line338.X2 = 7.40134!
        Me.Line338.Y1 = 7.774858!
        Me.Line338.Y2 = 7.774858!
        '
        'Line339
        '
        Me.Line339.Height = 0.0!
        Me.Line339.Left = 3.858284!
        Me.Line339.LineWeight = 1.0!
        Me.Line339.Name = "Line339"
        Me.Line339.Top = 8.040135!
        Me.Line339.Width = 3.543056!
        Me.Line339.X1 = 3.858284!
        Me.Line339.X2 = 7.40134!
        Me.Line339.Y1 = 8.040135!
        Me.Line339.Y2 = 8.040135!
        '
        'Line340
        '
        Me.Line340.Height = 0.0!
        Me.Line340.Left = 0.3541175!
        Me.Line340.LineWeight = 1.0!
        Me.Line340.Name = "Line340"
        Me.Line340.Top = 8.040135!
        Me.Line340.Width = 3.425694!
        Me.Line340.X1 = 0.3541175!
        Me.Line340.X2 = 3.779812!
        Me.Line340.Y1 = 8.040135!
        Me.Line340.Y2 = 8.040135!
        '
        'Line341
        '
        Me.Line341.Height = 0.0!
        Me.Line341.Left = 0.5381452!
        Me.Line341.LineWeight = 1.0!
        Me.Line341.Name = "Line341"
        Me.Line341.Top = 7.774858!
        Me.Line341.Width = 3.221528!
        Me.Line341.X1 = 0.5381452!
        Me.Line341.X2 = 3.759673!
        Me.Line341.Y1 = 7.774858!
        Me.Line341.Y2 = 7.774858!
        '
        'lblCorr22
        '
        Me.lblCorr22.Height = 0.2604167!
        Me.lblCorr22.HyperLink = Nothing
        Me.lblCorr22.Left = 3.897868!
        Me.lblCorr22.Name = "lblCorr22"
        Me.lblCorr22.Style = "font-size: 11.5pt; text-align: right; vertical-align: middle"
        Me.lblCorr22.Text = Nothing
        Me.lblCorr22.Top = 8.060968!
        Me.lblCorr22.Width = 0.9055555!
        '
        'Label214
        '
        Me.Label214.Height = 0.2777778!
        Me.Label214.HyperLink = Nothing
        Me.Label214.Left = 0.3937008!
        Me.Label214.Name = "Label214"
        Me.Label214.Style = "font-size: 8.5pt; vertical-align: middle"
        Me.Label214.Text = "Sterkt nedsatt evne til egenomsorg hos personer som har varig sykdom"
        Me.Label214.Top = 8.045691!
        Me.Label214.Width = 1.956299!
        '
        'lblAmount22
        '
        Me.lblAmount22.Height = 0.2604167!
        Me.lblAmount22.HyperLink = Nothing
        Me.lblAmount22.Left = 2.361062!
        Me.lblAmount22.Name = "lblAmount22"
        Me.lblAmount22.Style = "font-size: 11.5pt; text-align: right; vertical-align: middle"
        Me.lblAmount22.Text = Nothing
        Me.lblAmount22.Top = 8.060968!
        Me.lblAmount22.Width = 1.388889!
        '
        'lblCorr23
        '
        Me.lblCorr23.Height = 0.2604167!
        Me.lblCorr23.HyperLink = Nothing
        Me.lblCorr23.Left = 3.886937!
        Me.lblCorr23.Name = "lblCorr23"
        Me.lblCorr23.Style = "font-size: 11.5pt; text-align: right; vertical-align: middle"
        Me.lblCorr23.Text = Nothing
        Me.lblCorr23.Top = 9.231001!
        Me.lblCorr23.Width = 0.9055555!
        '
        'Line342
        '
        Me.Line342.Height = 0.0!
        Me.Line342.Left = 3.858284!
        Me.Line342.LineWeight = 1.0!
        Me.Line342.Name = "Line342"
        Me.Line342.Top = 8.323469!
        Me.Line342.Width = 3.543056!
        Me.Line342.X1 = 3.858284!
        Me.Line342.X2 = 7.40134!
        Me.Line342.Y1 = 8.323469!
        Me.Line342.Y2 = 8.323469!
        '
        'Line343
        '
        Me.Line343.Height = 0.0!
        Me.Line343.Left = 0.3541175!
        Me.Line343.LineWeight = 1.0!
        Me.Line343.Name = "Line343"
        Me.Line343.Top = 8.323469!
        Me.Line343.Width = 3.425694!
        Me.Line343.X1 = 0.3541175!
        Me.Line343.X2 = 3.779812!
        Me.Line343.Y1 = 8.323469!
        Me.Line343.Y2 = 8.323469!
        '
        'Line344
        '
        Me.Line344.Height = 0.5305552!
        Me.Line344.Left = 0.5381452!
        Me.Line344.LineWeight = 1.0!
        Me.Line344.Name = "Line344"
        Me.Line344.Top = 4.06097!
        Me.Line344.Width = 0.0!
        Me.Line344.X1 = 0.5381452!
        Me.Line344.X2 = 0.5381452!
        Me.Line344.Y1 = 4.06097!
        Me.Line344.Y2 = 4.591525!
        '
        'Line345
        '
        Me.Line345.Height = 1.591668!
        Me.Line345.Left = 0.5381452!
        Me.Line345.LineWeight = 1.0!
        Me.Line345.Name = "Line345"
        Me.Line345.Top = 4.856802!
        Me.Line345.Width = 0.0!
        Me.Line345.X1 = 0.5381452!
        Me.Line345.X2 = 0.5381452!
        Me.Line345.Y1 = 4.856802!
        Me.Line345.Y2 = 6.44847!
        '
        'Line346
        '
        Me.Line346.Height = 0.5305543!
        Me.Line346.Left = 0.5381452!
        Me.Line346.LineWeight = 1.0!
        Me.Line346.Name = "Line346"
        Me.Line346.Top = 7.509581!
        Me.Line346.Width = 0.0!
        Me.Line346.X1 = 0.5381452!
        Me.Line346.X2 = 0.5381452!
        Me.Line346.Y1 = 7.509581!
        Me.Line346.Y2 = 8.040135!
        '
        'Line1
        '
        Me.Line1.Height = 0.0!
        Me.Line1.Left = 0.3436299!
        Me.Line1.LineWeight = 1.0!
        Me.Line1.Name = "Line1"
        Me.Line1.Top = 9.191631!
        Me.Line1.Width = 3.425197!
        Me.Line1.X1 = 0.3436299!
        Me.Line1.X2 = 3.768827!
        Me.Line1.Y1 = 9.191631!
        Me.Line1.Y2 = 9.191631!
        '
        'Line3
        '
        Me.Line3.Height = 0.0!
        Me.Line3.Left = 0.3436299!
        Me.Line3.LineWeight = 1.0!
        Me.Line3.Name = "Line3"
        Me.Line3.Top = 8.91604!
        Me.Line3.Width = 3.425197!
        Me.Line3.X1 = 0.3436299!
        Me.Line3.X2 = 3.768827!
        Me.Line3.Y1 = 8.91604!
        Me.Line3.Y2 = 8.91604!
        '
        'Label1
        '
        Me.Label1.Height = 0.2604167!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 0.383!
        Me.Label1.Name = "Label1"
        Me.Label1.Style = "font-size: 8.5pt; vertical-align: bottom"
        Me.Label1.Text = "Tannlegeerklæring ved yrkesskade"
        Me.Label1.Top = 8.64045!
        Me.Label1.Width = 1.967372!
        '
        'lblAmount24
        '
        Me.lblAmount24.Height = 0.2604167!
        Me.lblAmount24.HyperLink = Nothing
        Me.lblAmount24.Left = 2.351504!
        Me.lblAmount24.Name = "lblAmount24"
        Me.lblAmount24.Style = "font-size: 11.5pt; text-align: right; vertical-align: middle"
        Me.lblAmount24.Text = Nothing
        Me.lblAmount24.Top = 8.64045!
        Me.lblAmount24.Width = 1.388889!
        '
        'Label3
        '
        Me.Label3.Height = 0.2604167!
        Me.Label3.HyperLink = Nothing
        Me.Label3.Left = 0.383!
        Me.Label3.Name = "Label3"
        Me.Label3.Style = "font-size: 8.5pt; vertical-align: middle"
        Me.Label3.Text = "Røntgen rekvirert av lege"
        Me.Label3.Top = 8.95541!
        Me.Label3.Width = 1.771528!
        '
        'lblAmount25
        '
        Me.lblAmount25.Height = 0.2604167!
        Me.lblAmount25.HyperLink = Nothing
        Me.lblAmount25.Left = 2.351504!
        Me.lblAmount25.Name = "lblAmount25"
        Me.lblAmount25.Style = "font-size: 11.5pt; text-align: right; vertical-align: middle"
        Me.lblAmount25.Text = Nothing
        Me.lblAmount25.Top = 8.95541!
        Me.lblAmount25.Width = 1.388889!
        '
        'Line4
        '
        Me.Line4.Height = 0.0!
        Me.Line4.Left = 3.847567!
        Me.Line4.LineWeight = 1.0!
        Me.Line4.Name = "Line4"
        Me.Line4.Top = 9.191631!
        Me.Line4.Width = 3.543307!
        Me.Line4.X1 = 3.847567!
        Me.Line4.X2 = 7.390874!
        Me.Line4.Y1 = 9.191631!
        Me.Line4.Y2 = 9.191631!
        '
        'Line5
        '
        Me.Line5.Height = 0.0041008!
        Me.Line5.Left = 3.843467!
        Me.Line5.LineWeight = 1.0!
        Me.Line5.Name = "Line5"
        Me.Line5.Top = 8.91194!
        Me.Line5.Width = 3.547407!
        Me.Line5.X1 = 3.843467!
        Me.Line5.X2 = 7.390874!
        Me.Line5.Y1 = 8.91194!
        Me.Line5.Y2 = 8.91604!
        '
        'lblCorr24
        '
        Me.lblCorr24.Height = 0.2604167!
        Me.lblCorr24.HyperLink = Nothing
        Me.lblCorr24.Left = 3.886937!
        Me.lblCorr24.Name = "lblCorr24"
        Me.lblCorr24.Style = "font-size: 11.5pt; text-align: right; vertical-align: middle"
        Me.lblCorr24.Text = Nothing
        Me.lblCorr24.Top = 8.64045!
        Me.lblCorr24.Width = 0.9055555!
        '
        'lblCorr25
        '
        Me.lblCorr25.Height = 0.2604167!
        Me.lblCorr25.HyperLink = Nothing
        Me.lblCorr25.Left = 3.886937!
        Me.lblCorr25.Name = "lblCorr25"
        Me.lblCorr25.Style = "font-size: 11.5pt; text-align: right; vertical-align: middle"
        Me.lblCorr25.Text = Nothing
        Me.lblCorr25.Top = 8.95541!
        Me.lblCorr25.Width = 0.9055555!
        '
        'Picture1
        '
        Me.Picture1.Height = 0.375!
        Me.Picture1.ImageData = CType(resources.GetObject("Picture1.ImageData"), System.IO.Stream)
        Me.Picture1.Left = 0.375!
        Me.Picture1.Name = "Picture1"
        Me.Picture1.SizeMode = DataDynamics.ActiveReports.SizeModes.Stretch
        Me.Picture1.Top = 0.0625!
        Me.Picture1.Width = 1.3125!
        '
        'Line264
        '
        Me.Line264.Height = 8.192!
        Me.Line264.Left = 2.35041!
        Me.Line264.LineWeight = 1.0!
        Me.Line264.Name = "Line264"
        Me.Line264.Top = 1.59!
        Me.Line264.Width = 0.001590014!
        Me.Line264.X1 = 2.35041!
        Me.Line264.X2 = 2.352!
        Me.Line264.Y1 = 1.59!
        Me.Line264.Y2 = 9.782001!
        '
        'Line6
        '
        Me.Line6.Height = 0.005000114!
        Me.Line6.Left = 0.34375!
        Me.Line6.LineWeight = 1.0!
        Me.Line6.Name = "Line6"
        Me.Line6.Top = 8.625!
        Me.Line6.Width = 3.43625!
        Me.Line6.X1 = 3.78!
        Me.Line6.X2 = 0.34375!
        Me.Line6.Y1 = 8.625!
        Me.Line6.Y2 = 8.63!
        '
        'Line7
        '
        Me.Line7.Height = 0.0!
        Me.Line7.Left = 3.867!
        Me.Line7.LineWeight = 1.0!
        Me.Line7.Name = "Line7"
        Me.Line7.Top = 8.625!
        Me.Line7.Width = 3.53925!
        Me.Line7.X1 = 3.867!
        Me.Line7.X2 = 7.40625!
        Me.Line7.Y1 = 8.625!
        Me.Line7.Y2 = 8.625!
        '
        'lblAmount26
        '
        Me.lblAmount26.Height = 0.2604167!
        Me.lblAmount26.HyperLink = Nothing
        Me.lblAmount26.Left = 2.362!
        Me.lblAmount26.Name = "lblAmount26"
        Me.lblAmount26.Style = "font-size: 11.5pt; text-align: right; vertical-align: middle"
        Me.lblAmount26.Text = Nothing
        Me.lblAmount26.Top = 8.365001!
        Me.lblAmount26.Width = 1.388889!
        '
        'Label7
        '
        Me.Label7.Height = 0.28!
        Me.Label7.HyperLink = Nothing
        Me.Label7.Left = 0.39!
        Me.Label7.Name = "Label7"
        Me.Label7.Style = "font-size: 8.5pt; vertical-align: middle"
        Me.Label7.Text = "Uten egne tenner i underkjeven"
        Me.Label7.Top = 8.36!
        Me.Label7.Width = 1.895!
        '
        'lblCorr26
        '
        Me.lblCorr26.Height = 0.2604167!
        Me.lblCorr26.HyperLink = Nothing
        Me.lblCorr26.Left = 3.898!
        Me.lblCorr26.Name = "lblCorr26"
        Me.lblCorr26.Style = "font-size: 11.5pt; text-align: right; vertical-align: middle"
        Me.lblCorr26.Text = Nothing
        Me.lblCorr26.Top = 8.365001!
        Me.lblCorr26.Width = 0.9055555!
        '
        'Line8
        '
        Me.Line8.Height = 0.0!
        Me.Line8.Left = 0.34!
        Me.Line8.LineWeight = 1.0!
        Me.Line8.Name = "Line8"
        Me.Line8.Top = 10.09!
        Me.Line8.Width = 3.43!
        Me.Line8.X1 = 0.34!
        Me.Line8.X2 = 3.77!
        Me.Line8.Y1 = 10.09!
        Me.Line8.Y2 = 10.09!
        '
        'Line9
        '
        Me.Line9.Height = 0.0!
        Me.Line9.Left = 0.34!
        Me.Line9.LineWeight = 1.0!
        Me.Line9.Name = "Line9"
        Me.Line9.Top = 10.35!
        Me.Line9.Width = 3.43!
        Me.Line9.X1 = 0.34!
        Me.Line9.X2 = 3.77!
        Me.Line9.Y1 = 10.35!
        Me.Line9.Y2 = 10.35!
        '
        'Line10
        '
        Me.Line10.Height = 0.0!
        Me.Line10.Left = 0.34!
        Me.Line10.LineWeight = 1.0!
        Me.Line10.Name = "Line10"
        Me.Line10.Top = 10.62!
        Me.Line10.Width = 3.43!
        Me.Line10.X1 = 0.34!
        Me.Line10.X2 = 3.77!
        Me.Line10.Y1 = 10.62!
        Me.Line10.Y2 = 10.62!
        '
        'Line11
        '
        Me.Line11.Height = 0.5700006!
        Me.Line11.Left = 1.97!
        Me.Line11.LineWeight = 1.0!
        Me.Line11.Name = "Line11"
        Me.Line11.Top = 9.78!
        Me.Line11.Width = 0.003000021!
        Me.Line11.X1 = 1.973!
        Me.Line11.X2 = 1.97!
        Me.Line11.Y1 = 10.35!
        Me.Line11.Y2 = 9.78!
        '
        'Line12
        '
        Me.Line12.Height = 0.62!
        Me.Line12.Left = 1.77!
        Me.Line12.LineWeight = 1.0!
        Me.Line12.Name = "Line12"
        Me.Line12.Top = 0.97!
        Me.Line12.Width = 0.003000021!
        Me.Line12.X1 = 1.773!
        Me.Line12.X2 = 1.77!
        Me.Line12.Y1 = 0.97!
        Me.Line12.Y2 = 1.59!
        '
        'Label8
        '
        Me.Label8.Height = 0.1965278!
        Me.Label8.HyperLink = Nothing
        Me.Label8.Left = 2.205!
        Me.Label8.Name = "Label8"
        Me.Label8.Style = "font-size: 9pt; font-weight: bold"
        Me.Label8.Text = "HELFO"
        Me.Label8.Top = 0.197!
        Me.Label8.Width = 1.188!
        '
        'Label9
        '
        Me.Label9.Height = 0.447!
        Me.Label9.HyperLink = Nothing
        Me.Label9.Left = 2.21!
        Me.Label9.Name = "Label9"
        Me.Label9.Style = "font-size: 9pt"
        Me.Label9.Text = "Postboks 2415" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "3104 TØNSBERG "
        Me.Label9.Top = 0.394!
        Me.Label9.Width = 1.188!
        '
        'lblProviderSignatureDate
        '
        Me.lblProviderSignatureDate.Height = 0.1972222!
        Me.lblProviderSignatureDate.HyperLink = Nothing
        Me.lblProviderSignatureDate.Left = 0.39!
        Me.lblProviderSignatureDate.Name = "lblProviderSignatureDate"
        Me.lblProviderSignatureDate.Style = "font-size: 11.5pt"
        Me.lblProviderSignatureDate.Text = Nothing
        Me.lblProviderSignatureDate.Top = 10.80594!
        Me.lblProviderSignatureDate.Width = 0.9055555!
        '
        'lblDentistName
        '
        Me.lblDentistName.Height = 0.2!
        Me.lblDentistName.HyperLink = Nothing
        Me.lblDentistName.Left = 1.374028!
        Me.lblDentistName.Name = "lblDentistName"
        Me.lblDentistName.Style = "font-size: 8.5pt"
        Me.lblDentistName.Text = Nothing
        Me.lblDentistName.Top = 10.80594!
        Me.lblDentistName.Visible = False
        Me.lblDentistName.Width = 2.3625!
        '
        'rptNoTSamleregning15
        '
        Me.MasterReport = False
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Margins.Bottom = 0.003472222!
        Me.PageSettings.Margins.Left = 0.3472222!
        Me.PageSettings.Margins.Right = 0.003472222!
        Me.PageSettings.Margins.Top = 0.4!
        Me.PageSettings.PaperHeight = 11.69291!
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperWidth = 8.267716!
        Me.PrintWidth = 7.5!
        Me.Sections.Add(Me.Detail)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule(resources.GetString("$this.StyleSheet"), "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: inherit; font-style: inherit; font-variant: inherit; font-weight: bold" & _
                    "; font-size: 16pt; font-size-adjust: inherit; font-stretch: inherit", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-style: italic; font-variant: inherit; font" & _
                    "-weight: bold; font-size: 14pt; font-size-adjust: inherit; font-stretch: inhe" & _
                    "rit", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: inherit; font-style: inherit; font-variant: inherit; font-weight: bold" & _
                    "; font-size: 13pt; font-size-adjust: inherit; font-stretch: inherit", "Heading3", "Normal"))
        CType(Me.Label153, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label217, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAmount23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCorr13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCorr1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCorr2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCorr3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCorr4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCorr5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCorr6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCorr7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCorr8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCorr9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCorr10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCorr11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCorr12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCorr14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCorr15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCorr16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCorr17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblSumAmount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAmount13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label194, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label173, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label169, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label170, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label168, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label167, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblProviderRemarks, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label160, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label162, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblProviderSSN, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label74, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label29, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblRejectedCount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblProviderName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label28, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label32, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblProviderAddress, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label34, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label49, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label129, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label144, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblProviderPostCodeOffice, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPeriod, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label147, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAttachmentCount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label149, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label150, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label151, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label154, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblRejectedAmount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label156, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label157, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label158, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label164, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label166, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblProviderAccount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblProviderTaxMunicipality, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label174, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label175, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label177, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label178, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label179, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label180, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label181, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label182, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label183, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label184, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label185, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label187, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label188, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label190, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAmount1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAmount2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAmount3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAmount4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAmount5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAmount6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAmount7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAmount8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAmount9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAmount10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAmount11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAmount12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAmount14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAmount15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAmount16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAmount17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblID, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label152, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label195, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label197, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblHPRdata, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblHPR, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label198, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label199, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCorr18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label201, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAmount18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCorr19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label203, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAmount19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCorr20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAmount20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label208, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label209, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label210, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCorr21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAmount21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCorr22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label214, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAmount22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCorr23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAmount24, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAmount25, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCorr24, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCorr25, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Picture1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAmount26, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCorr26, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblProviderSignatureDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDentistName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

End Class
End Namespace
