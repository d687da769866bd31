Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class rptNoTSamleregning18
    Inherits DataDynamics.ActiveReports.ActiveReport

    ''' <summary>
    ''' Each control field is declared Friend WithEvents, so other code in the same assembly can
    ''' reach it. Any method whose Handles clause names the field is attached to the control the
    ''' field holds, and assigning a different control to the field moves those handlers to the new
    ''' instance.
    ''' </summary>
    Friend WithEvents Line305 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line306 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line307 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line309 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line329 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line330 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line298 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line331 As DataDynamics.ActiveReports.Line
    ''' <summary>
    ''' A label declaration alone gives no text. Each of these labels renders whatever its Text
    ''' property holds at the time the report is drawn, so any value such as a name must be placed
    ''' there before rendering.
    ''' </summary>
    Friend WithEvents lblDentistName As DataDynamics.ActiveReports.Label
    Friend WithEvents lblHPRdata As DataDynamics.ActiveReports.Label
    Friend WithEvents lblHPR As DataDynamics.ActiveReports.Label
    Friend WithEvents Label198 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label199 As DataDynamics.ActiveReports.Label
    Friend WithEvents Line332 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line333 As DataDynamics.ActiveReports.Line
    ''' <summary>
    ''' The lblCorr and lblAmount fields pair by numeric suffix. Every number from 18 through 26 has
    ''' exactly one lblCorr and one lblAmount field, so a row identified by its number can be
    ''' reached through both names.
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
    Friend WithEvents Line342 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line343 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line344 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line345 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line346 As DataDynamics.ActiveReports.Line
    ''' <summary>
    ''' Detail is an ActiveReports section. The library renders the detail section once for each
    ''' record in the report's data source, or once when no data source is set, so controls placed
    ''' in it repeat with every record.
    ''' </summary>
    Friend WithEvents Detail As DataDynamics.ActiveReports.Detail
    Friend WithEvents Line1 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line3 As DataDynamics.ActiveReports.Line
    Friend WithEvents Label1 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label2 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label3 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label4 As DataDynamics.ActiveReports.Label
    ''' <summary>
    ''' lblAmount24 and lblAmount25 are declared before their partners lblCorr24 and lblCorr25,
    ''' which appear further down. Declaration order therefore does not follow the numbering, and a
    ''' search by suffix is needed to find each pair.
    ''' </summary>
    Friend WithEvents lblAmount24 As DataDynamics.ActiveReports.Label
    Friend WithEvents lblAmount25 As DataDynamics.ActiveReports.Label
    Friend WithEvents Line4 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line5 As DataDynamics.ActiveReports.Line
    Friend WithEvents Label5 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label6 As DataDynamics.ActiveReports.Label
    Friend WithEvents lblCorr24 As DataDynamics.ActiveReports.Label
    Friend WithEvents lblCorr25 As DataDynamics.ActiveReports.Label
    ''' <summary>
    ''' Picture1 is an ActiveReports Picture control, which draws the image assigned to its Image
    ''' property within the control's bounds.
    ''' </summary>
    Friend WithEvents Picture1 As DataDynamics.ActiveReports.Picture
    Friend WithEvents Line6 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line7 As DataDynamics.ActiveReports.Line
    Friend WithEvents Label7 As DataDynamics.ActiveReports.Label
    ''' <summary>
    ''' The pair with suffix 26 is the highest-numbered lblAmount and lblCorr pair declared.
    ''' </summary>
    Friend WithEvents lblAmount26 As DataDynamics.ActiveReports.Label
    Friend WithEvents lblCorr26 As DataDynamics.ActiveReports.Label
    ''' <summary>
    ''' Shape4 is an ActiveReports Shape control, which draws an outline such as a rectangle or
    ''' ellipse according to its style. The Line fields differ: each draws one straight segment
    ''' between two points.
    ''' </summary>
    Friend WithEvents Shape4 As DataDynamics.ActiveReports.Shape
    Friend WithEvents Line8 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line9 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line10 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line11 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line12 As DataDynamics.ActiveReports.Line
    Friend WithEvents Label8 As DataDynamics.ActiveReports.Label
    ''' <summary>
    ''' Label8 and Label9 are the last control fields. The public fields after them hold plain
    ''' values rather than controls, so they are never drawn on the report.
    ''' </summary>
    Friend WithEvents Label9 As DataDynamics.ActiveReports.Label

        ''' <summary>
        ''' These members sit among designer-declared controls in a class marked DesignerGenerated.
        ''' Hand-written members are better placed in the other partial part, where the designer
        ''' will not rewrite them.
        ''' </summary>
        Public ID As Long
        ''' <summary>
        ''' sID is a plain public Long with the same default of 0. Nothing here keeps it consistent
        ''' with ID.
        ''' </summary>
        Public sID As Long
        ''' <summary>
        ''' String fields start as Nothing until assigned. Code that reads them must handle Nothing
        ''' as well as any assigned value.
        ''' </summary>
        Public CanvasTag As String
        ''' <summary>
        ''' TOCnode has the same default of Nothing as CanvasTag.
        ''' </summary>
        Public TOCnode As String
        ''' <summary>
        ''' InsuranceSystem defaults to 0 when no caller sets it. Any code that branches on it will
        ''' treat that 0 as a real value.
        ''' </summary>
        Public InsuranceSystem As Integer

End Class
