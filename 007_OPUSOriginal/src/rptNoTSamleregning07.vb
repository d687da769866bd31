' Defines a report layout on the ActiveReports ActiveReport base class: one Detail section field,
' many Label, Line and Shape controls held as public fields, and a plain ID string. The
' constructor calls the base constructor and then InitializeComponent, so whatever setup
' InitializeComponent does is finished before a caller gets the object. Every control is a public
' field, so code outside the class can reach any label by name and change it before the report
' runs. Two parallel sets of labels, lblCorr and lblAmount, are numbered 1 to 17. All control
' fields start as Nothing, so touching one before it has been assigned raises a
' NullReferenceException.
Imports OPUS.UI.GUI.Common
Partial Public Class rptNoTSamleregning07
    Inherits DataDynamics.ActiveReports.ActiveReport

    ''' <summary>
    ''' Parameterless constructor. VB requires MyBase.New to be the first statement, so the base
    ''' report is fully constructed before InitializeComponent runs on it.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

#Region " ActiveReports Designer generert kode "
    ''' <summary>
    ''' Detail is declared WithEvents, so any method with a Handles clause on one of its events is
    ''' bound to whichever section object this field holds. Assigning a new section moves those
    ''' bindings to the new object. While the field is Nothing, no such handler can fire.
    ''' </summary>
    Public WithEvents Detail As DataDynamics.ActiveReports.Detail = Nothing
    ''' <summary>
    ''' The lblCorr labels run from 1 to 17, and lblCorr13 is declared apart from the others.
    ''' Declaration order plays no part in how code reaches a field, so the gap in the sequence
    ''' changes nothing at run time.
    ''' </summary>
    Public lblCorr13 As DataDynamics.ActiveReports.Label = Nothing
    Public lblCorr1 As DataDynamics.ActiveReports.Label = Nothing
    Public lblCorr2 As DataDynamics.ActiveReports.Label = Nothing
    Public lblCorr3 As DataDynamics.ActiveReports.Label = Nothing
    Public lblCorr4 As DataDynamics.ActiveReports.Label = Nothing
    Public lblCorr5 As DataDynamics.ActiveReports.Label = Nothing
    Public lblCorr6 As DataDynamics.ActiveReports.Label = Nothing
    Public lblCorr7 As DataDynamics.ActiveReports.Label = Nothing
    Public lblCorr8 As DataDynamics.ActiveReports.Label = Nothing
    Public lblCorr9 As DataDynamics.ActiveReports.Label = Nothing
    Public lblCorr10 As DataDynamics.ActiveReports.Label = Nothing
    Public lblCorr11 As DataDynamics.ActiveReports.Label = Nothing
    Public lblCorr12 As DataDynamics.ActiveReports.Label = Nothing
    Public lblCorr14 As DataDynamics.ActiveReports.Label = Nothing
    Public lblCorr15 As DataDynamics.ActiveReports.Label = Nothing
    Public lblCorr16 As DataDynamics.ActiveReports.Label = Nothing
    Public lblCorr17 As DataDynamics.ActiveReports.Label = Nothing
    ''' <summary>
    ''' No code in this class computes this label's text from lblAmount1 to lblAmount17. Changing an
    ''' amount label leaves this one unchanged unless it is set as well.
    ''' </summary>
    Public lblSumAmount As DataDynamics.ActiveReports.Label = Nothing
    ''' <summary>
    ''' Shape and Line fields are drawing controls, not text controls. Their numbering has gaps, for
    ''' example Shape16 to Shape23 and Line2 to Line331 with many numbers missing, so a loop over a
    ''' numeric range of names cannot reach them all.
    ''' </summary>
    Public Shape23 As DataDynamics.ActiveReports.Shape = Nothing
    Public lblAmount13 As DataDynamics.ActiveReports.Label = Nothing
    Public Label194 As DataDynamics.ActiveReports.Label = Nothing
    Public Label173 As DataDynamics.ActiveReports.Label = Nothing
    Public Label169 As DataDynamics.ActiveReports.Label = Nothing
    Public Label170 As DataDynamics.ActiveReports.Label = Nothing
    Public Shape22 As DataDynamics.ActiveReports.Shape = Nothing
    Public Label168 As DataDynamics.ActiveReports.Label = Nothing
    Public Shape21 As DataDynamics.ActiveReports.Shape = Nothing
    Public Label167 As DataDynamics.ActiveReports.Label = Nothing
    Public lblProviderRemarks As DataDynamics.ActiveReports.Label = Nothing
    Public Label160 As DataDynamics.ActiveReports.Label = Nothing
    Public lblProviderSignatureDate As DataDynamics.ActiveReports.Label = Nothing
    Public Label162 As DataDynamics.ActiveReports.Label = Nothing
    Public Shape20 As DataDynamics.ActiveReports.Shape = Nothing
    Public Shape17 As DataDynamics.ActiveReports.Shape = Nothing
    Public Shape16 As DataDynamics.ActiveReports.Shape = Nothing
    Public lblProviderSSN As DataDynamics.ActiveReports.Label = Nothing
    Public Label74 As DataDynamics.ActiveReports.Label = Nothing
    Public Label29 As DataDynamics.ActiveReports.Label = Nothing
    ''' <summary>
    ''' Label.Text is a String, so a count or amount must be turned into text, with any number
    ''' formatting it needs, before it is stored here. Nothing in this class does that formatting.
    ''' </summary>
    Public lblRejectedCount As DataDynamics.ActiveReports.Label = Nothing
    Public lblProviderName As DataDynamics.ActiveReports.Label = Nothing
    Public Label17 As DataDynamics.ActiveReports.Label = Nothing
    Public Label19 As DataDynamics.ActiveReports.Label = Nothing
    Public Label20 As DataDynamics.ActiveReports.Label = Nothing
    Public Line155 As DataDynamics.ActiveReports.Line = Nothing
    Public Label28 As DataDynamics.ActiveReports.Label = Nothing
    Public Label32 As DataDynamics.ActiveReports.Label = Nothing
    Public lblProviderAddress As DataDynamics.ActiveReports.Label = Nothing
    Public Label34 As DataDynamics.ActiveReports.Label = Nothing
    Public Line163 As DataDynamics.ActiveReports.Line = Nothing
    Public Line169 As DataDynamics.ActiveReports.Line = Nothing
    Public Label49 As DataDynamics.ActiveReports.Label = Nothing
    Public Line166 As DataDynamics.ActiveReports.Line = Nothing
    Public Line2 As DataDynamics.ActiveReports.Line = Nothing
    Public Line158 As DataDynamics.ActiveReports.Line = Nothing
    Public Line66 As DataDynamics.ActiveReports.Line = Nothing
    Public Label129 As DataDynamics.ActiveReports.Label = Nothing
    Public Label144 As DataDynamics.ActiveReports.Label = Nothing
    Public Label145 As DataDynamics.ActiveReports.Label = Nothing
    Public lblProviderPostCodeOffice As DataDynamics.ActiveReports.Label = Nothing
    Public Line256 As DataDynamics.ActiveReports.Line = Nothing
    Public Line259 As DataDynamics.ActiveReports.Line = Nothing
    Public Line260 As DataDynamics.ActiveReports.Line = Nothing
    ''' <summary>
    ''' Like the other data labels, this one holds whatever text is assigned to it. The class itself
    ''' never parses or validates that text.
    ''' </summary>
    Public lblPeriod As DataDynamics.ActiveReports.Label = Nothing
    Public Label147 As DataDynamics.ActiveReports.Label = Nothing
    Public lblAttachmentCount As DataDynamics.ActiveReports.Label = Nothing
    Public Label149 As DataDynamics.ActiveReports.Label = Nothing
    Public Line170 As DataDynamics.ActiveReports.Line = Nothing
    Public Label150 As DataDynamics.ActiveReports.Label = Nothing
    Public Label151 As DataDynamics.ActiveReports.Label = Nothing
    Public Shape18 As DataDynamics.ActiveReports.Shape = Nothing
    Public Shape19 As DataDynamics.ActiveReports.Shape = Nothing
    Public Label153 As DataDynamics.ActiveReports.Label = Nothing
    Public Line271 As DataDynamics.ActiveReports.Line = Nothing
    Public Label154 As DataDynamics.ActiveReports.Label = Nothing
    ''' <summary>
    ''' This label is independent of lblRejectedCount. Setting one does not change the other, so
    ''' code that updates both values must set both labels.
    ''' </summary>
    Public lblRejectedAmount As DataDynamics.ActiveReports.Label = Nothing
    Public Label156 As DataDynamics.ActiveReports.Label = Nothing
    Public Line257 As DataDynamics.ActiveReports.Line = Nothing
    Public Label157 As DataDynamics.ActiveReports.Label = Nothing
    Public Line273 As DataDynamics.ActiveReports.Line = Nothing
    Public Line272 As DataDynamics.ActiveReports.Line = Nothing
    Public Line274 As DataDynamics.ActiveReports.Line = Nothing
    Public Line275 As DataDynamics.ActiveReports.Line = Nothing
    Public Line276 As DataDynamics.ActiveReports.Line = Nothing
    Public Line277 As DataDynamics.ActiveReports.Line = Nothing
    Public Line278 As DataDynamics.ActiveReports.Line = Nothing
    Public Line279 As DataDynamics.ActiveReports.Line = Nothing
    Public Line280 As DataDynamics.ActiveReports.Line = Nothing
    Public Line281 As DataDynamics.ActiveReports.Line = Nothing
    Public Line282 As DataDynamics.ActiveReports.Line = Nothing
    Public Line283 As DataDynamics.ActiveReports.Line = Nothing
    Public Line284 As DataDynamics.ActiveReports.Line = Nothing
    Public Line285 As DataDynamics.ActiveReports.Line = Nothing
    Public Line286 As DataDynamics.ActiveReports.Line = Nothing
    Public Line287 As DataDynamics.ActiveReports.Line = Nothing
    Public Line288 As DataDynamics.ActiveReports.Line = Nothing
    Public Line289 As DataDynamics.ActiveReports.Line = Nothing
    Public Line290 As DataDynamics.ActiveReports.Line = Nothing
    Public Line294 As DataDynamics.ActiveReports.Line = Nothing
    Public Line295 As DataDynamics.ActiveReports.Line = Nothing
    Public Label158 As DataDynamics.ActiveReports.Label = Nothing
    Public Line177 As DataDynamics.ActiveReports.Line = Nothing
    Public Line315 As DataDynamics.ActiveReports.Line = Nothing
    Public Line316 As DataDynamics.ActiveReports.Line = Nothing
    Public Line317 As DataDynamics.ActiveReports.Line = Nothing
    Public Line319 As DataDynamics.ActiveReports.Line = Nothing
    Public Line320 As DataDynamics.ActiveReports.Line = Nothing
    Public Label164 As DataDynamics.ActiveReports.Label = Nothing
    Public Label166 As DataDynamics.ActiveReports.Label = Nothing
    Public Line321 As DataDynamics.ActiveReports.Line = Nothing
    Public Line322 As DataDynamics.ActiveReports.Line = Nothing
    Public Line323 As DataDynamics.ActiveReports.Line = Nothing
    Public Line324 As DataDynamics.ActiveReports.Line = Nothing
    Public Line325 As DataDynamics.ActiveReports.Line = Nothing
    ''' <summary>
    ''' Like the other provider labels, this is a separate public Label field. Any text a caller
    ''' writes to it is kept as given, with no formatting or checks applied by this class.
    ''' </summary>
    Public lblProviderAccount As DataDynamics.ActiveReports.Label = Nothing
    Public lblProviderTaxMunicipality As DataDynamics.ActiveReports.Label = Nothing
    Public Label175 As DataDynamics.ActiveReports.Label = Nothing
    Public Label177 As DataDynamics.ActiveReports.Label = Nothing
    Public Label178 As DataDynamics.ActiveReports.Label = Nothing
    Public Label179 As DataDynamics.ActiveReports.Label = Nothing
    Public Label180 As DataDynamics.ActiveReports.Label = Nothing
    Public Label181 As DataDynamics.ActiveReports.Label = Nothing
    Public Label182 As DataDynamics.ActiveReports.Label = Nothing
    Public Label183 As DataDynamics.ActiveReports.Label = Nothing
    Public Label184 As DataDynamics.ActiveReports.Label = Nothing
    Public Label185 As DataDynamics.ActiveReports.Label = Nothing
    Public Label187 As DataDynamics.ActiveReports.Label = Nothing
    Public Label188 As DataDynamics.ActiveReports.Label = Nothing
    Public Label190 As DataDynamics.ActiveReports.Label = Nothing
    Public Line168 As DataDynamics.ActiveReports.Line = Nothing
    ''' <summary>
    ''' lblAmount1 to lblAmount12 and lblAmount14 to lblAmount17 are declared here, and lblAmount13
    ''' is declared earlier beside lblCorr13. Code that builds field names from a number from 1 to
    ''' 17 must still cover all seventeen, including the one declared apart.
    ''' </summary>
    Public lblAmount1 As DataDynamics.ActiveReports.Label = Nothing
    Public lblAmount2 As DataDynamics.ActiveReports.Label = Nothing
    Public lblAmount3 As DataDynamics.ActiveReports.Label = Nothing
    Public lblAmount4 As DataDynamics.ActiveReports.Label = Nothing
    Public lblAmount5 As DataDynamics.ActiveReports.Label = Nothing
    Public lblAmount6 As DataDynamics.ActiveReports.Label = Nothing
    Public lblAmount7 As DataDynamics.ActiveReports.Label = Nothing
    Public lblAmount8 As DataDynamics.ActiveReports.Label = Nothing
    Public lblAmount9 As DataDynamics.ActiveReports.Label = Nothing
    Public lblAmount10 As DataDynamics.ActiveReports.Label = Nothing
    Public lblAmount11 As DataDynamics.ActiveReports.Label = Nothing
    Public lblAmount12 As DataDynamics.ActiveReports.Label = Nothing
    Public lblAmount14 As DataDynamics.ActiveReports.Label = Nothing
    Public lblAmount15 As DataDynamics.ActiveReports.Label = Nothing
    Public lblAmount16 As DataDynamics.ActiveReports.Label = Nothing
    Public lblAmount17 As DataDynamics.ActiveReports.Label = Nothing
    ''' <summary>
    ''' lblID is a Label control and is separate from the ID string field at the end of the class.
    ''' Assigning one never updates the other, so showing the ID on the report means setting this
    ''' label's text explicitly.
    ''' </summary>
    Public lblID As DataDynamics.ActiveReports.Label = Nothing
    Public Label152 As DataDynamics.ActiveReports.Label = Nothing
    Public Line269 As DataDynamics.ActiveReports.Line = Nothing
    Public Line268 As DataDynamics.ActiveReports.Line = Nothing
    Public Line311 As DataDynamics.ActiveReports.Line = Nothing
    Public Line310 As DataDynamics.ActiveReports.Line = Nothing
    Public Line328 As DataDynamics.ActiveReports.Line = Nothing
    Public Label195 As DataDynamics.ActiveReports.Label = Nothing
    Public Label197 As DataDynamics.ActiveReports.Label = Nothing
    Public Line308 As DataDynamics.ActiveReports.Line = Nothing
    Public Line297 As DataDynamics.ActiveReports.Line = Nothing
    Public Line299 As DataDynamics.ActiveReports.Line = Nothing
    Public Line300 As DataDynamics.ActiveReports.Line = Nothing
    Public Line301 As DataDynamics.ActiveReports.Line = Nothing
    Public Line302 As DataDynamics.ActiveReports.Line = Nothing
    Public Line303 As DataDynamics.ActiveReports.Line = Nothing
    Public Line304 As DataDynamics.ActiveReports.Line = Nothing
    Public Line305 As DataDynamics.ActiveReports.Line = Nothing
    Public Line306 As DataDynamics.ActiveReports.Line = Nothing
    Public Line307 As DataDynamics.ActiveReports.Line = Nothing
    Public Line309 As DataDynamics.ActiveReports.Line = Nothing
    Public Line329 As DataDynamics.ActiveReports.Line = Nothing
    Public Line330 As DataDynamics.ActiveReports.Line = Nothing
    Public Line298 As DataDynamics.ActiveReports.Line = Nothing
    Public Line296 As DataDynamics.ActiveReports.Line = Nothing
    Public Line331 As DataDynamics.ActiveReports.Line = Nothing
    Public lblDentistName As DataDynamics.ActiveReports.Label = Nothing
    Public Line258 As DataDynamics.ActiveReports.Line = Nothing
    Public Line270 As DataDynamics.ActiveReports.Line = Nothing
    Public Line264 As DataDynamics.ActiveReports.Line = Nothing
    Public Line145 As DataDynamics.ActiveReports.Line = Nothing
    ''' <summary>
    ''' Label174 is the only Label declared WithEvents, so it is the only label that a Handles
    ''' clause can target. It has no = Nothing initializer, but a reference-type field defaults to
    ''' Nothing anyway, so it starts out in the same state as its neighbours.
    ''' </summary>
    Public WithEvents Label174 As DataDynamics.ActiveReports.Label
    Public Line318 As DataDynamics.ActiveReports.Line = Nothing
#End Region
    ''' <summary>
    ''' ID is a plain public String outside the region of control fields. It starts as Nothing, so
    ''' code that reads it before it has been assigned must allow for a null value. Because it is
    ''' not tied to lblID, a value stored here does not appear on the report by itself.
    ''' </summary>
    Public ID As String
End Class
