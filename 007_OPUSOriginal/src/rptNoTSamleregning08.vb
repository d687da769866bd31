Imports OPUS.BusinessLogic

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Public Class rptNoTSamleregning08
    Inherits DataDynamics.ActiveReports.ActiveReport

    ''' <summary>
    ''' Each Line and Label field is declared WithEvents, so any Handles clause on it stays bound to
    ''' whatever control the field currently holds. Assigning a new control to the field moves those
    ''' handlers with it. Until a control is assigned, the field is Nothing.
    ''' </summary>
    Friend WithEvents Line297 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line299 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line300 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line301 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line302 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line303 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line304 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line305 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line306 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line307 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line309 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line329 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line330 As DataDynamics.ActiveReports.Line
    ''' <summary>
    ''' Line298 and Line296 are declared after Line330, out of numeric order. The order in which
    ''' fields are declared has no effect on how they behave, so it implies no order on the page.
    ''' </summary>
    Friend WithEvents Line298 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line296 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line331 As DataDynamics.ActiveReports.Line
    ''' <summary>
    ''' lblDentistName, lblHPRdata and lblHPR are Friend. Any other code in the same assembly can
    ''' read or change these labels directly, without going through a method of this class.
    ''' </summary>
    Friend WithEvents lblDentistName As DataDynamics.ActiveReports.Label
    Friend WithEvents lblHPRdata As DataDynamics.ActiveReports.Label
    Friend WithEvents lblHPR As DataDynamics.ActiveReports.Label
    Friend WithEvents Label198 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label199 As DataDynamics.ActiveReports.Label
    Friend WithEvents Line332 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line333 As DataDynamics.ActiveReports.Line
    ''' <summary>
    ''' The lblCorrN and lblAmountN fields form pairs numbered 18 through 23. They are separate
    ''' fields with no array or collection behind them. Code that sets the values for one number,
    ''' such as 19, must therefore name both lblCorr19 and lblAmount19 explicitly.
    ''' </summary>
    Friend WithEvents lblCorr18 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label201 As DataDynamics.ActiveReports.Label
    Friend WithEvents lblAmount18 As DataDynamics.ActiveReports.Label
    Friend WithEvents Line334 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line335 As DataDynamics.ActiveReports.Line
    Friend WithEvents lblCorr19 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label203 As DataDynamics.ActiveReports.Label
    Friend WithEvents lblAmount19 As DataDynamics.ActiveReports.Label
    Friend WithEvents Line336 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line337 As DataDynamics.ActiveReports.Line
    Friend WithEvents lblCorr20 As DataDynamics.ActiveReports.Label
    Friend WithEvents lblAmount20 As DataDynamics.ActiveReports.Label
    ''' <summary>
    ''' Label208, Label209 and Label210 are declared between the 20 and 21 pairs. Nothing in this
    ''' class ties them to either pair.
    ''' </summary>
    Friend WithEvents Label208 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label209 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label210 As DataDynamics.ActiveReports.Label
    Friend WithEvents lblCorr21 As DataDynamics.ActiveReports.Label
    Friend WithEvents lblAmount21 As DataDynamics.ActiveReports.Label
    Friend WithEvents Line338 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line339 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line340 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line341 As DataDynamics.ActiveReports.Line
    Friend WithEvents lblCorr22 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label214 As DataDynamics.ActiveReports.Label
    Friend WithEvents lblAmount22 As DataDynamics.ActiveReports.Label
    Friend WithEvents lblCorr23 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label217 As DataDynamics.ActiveReports.Label
    Friend WithEvents lblAmount23 As DataDynamics.ActiveReports.Label
    ''' <summary>
    ''' Line342 through Line346 end the list of controls. Like the other fields, they are Friend
    ''' rather than Private, so code elsewhere in the assembly can replace or restyle them.
    ''' </summary>
    Friend WithEvents Line342 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line343 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line344 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line345 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line346 As DataDynamics.ActiveReports.Line

#Region " custom attachment property "
    ''' <summary>
    ''' ID and sID are plain public fields, not properties, so nothing checks what callers assign.
    ''' Both start at 0, and a 0 here cannot be told apart from a value that was never set.
    ''' </summary>
    Public ID As Long
    Public sID As Long
#End Region

    ''' <summary>
    ''' A single As clause covers both names, so CanvasTag and TOCnode are both String. Each holds
    ''' Nothing until something assigns it, so code that reads them must allow for Nothing.
    ''' </summary>
    Public CanvasTag, TOCnode As String
End Class
