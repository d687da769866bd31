' Declares the controls and page margins of an ActiveReports report whose Detail section lays out
' a form built from text boxes, labels, shapes, lines and one picture. Construction runs the base
' report constructor, then InitializeComponent, then overwrites the four page margins, so the
' margin values set here win over any assigned earlier in that sequence. Every control field is
' reachable from code in the same assembly, so that code can set values on the text boxes, and
' because each field is WithEvents, handler methods can bind to it with Handles clauses. Most of
' the fields form five per-tooth series of 32 text boxes each, 160 in all, told apart only by a
' two-digit suffix.
Partial Public Class rptSEPreRequest
    Inherits DataDynamics.ActiveReports.ActiveReport

    ''' <summary>
    ''' Builds a report whose layout is ready to run; the order of the three steps below matters,
    ''' because each later step can overwrite what an earlier one set.
    ''' </summary>
    Public Sub New()
        ' This call has to stay first in the constructor. VB runs the field initializers of this
        ' class right after it returns, so every "= Nothing" below resets its field before
        ' InitializeComponent runs, whatever the base constructor did to those fields.
        MyBase.New()
        InitializeComponent()
        ' ActiveReports page settings are in inches, and the F suffix makes each literal a Single
        ' to match the margin properties. These four assignments come after InitializeComponent,
        ' so any margin values assigned while it ran are replaced. Moving them above that call
        ' would let it override them.
        Me.PageSettings.Margins.Left = 0.25F
        ' The top and bottom margins add up to 0.3 + 0.15 = 0.45 inches of vertical space lost per
        ' page. On an 11-inch-tall page that leaves 10.55 inches for printed content.
        Me.PageSettings.Margins.Top = 0.3F
        ' A zero right margin lets content run to the right paper edge. The horizontal space lost
        ' is only the 0.25-inch left margin, so on an 8.5-inch-wide page the printable width is
        ' 8.25 inches. Controls placed past that width fall off the page, or into whatever area
        ' the printer itself cannot reach.
        Me.PageSettings.Margins.Right = 0.0F
        ' The smallest of the non-zero margins. Any change to the bottom or top value shifts how
        ' much of the Detail section fits on one page, by the same amount in inches.
        Me.PageSettings.Margins.Bottom = 0.15F
    End Sub

    ''' <summary>
    ''' The section object that holds the report's content. It is Public, unlike the Friend control
    ''' fields that follow, so code outside the assembly can also reach it. Like every field here it
    ''' starts as Nothing, and touching it before an instance is assigned throws
    ''' NullReferenceException.
    ''' </summary>
    Public WithEvents Detail As DataDynamics.ActiveReports.Detail = Nothing
    ''' <summary>
    ''' Shape and text box fields are paired by suffix: each of the 14 shp fields (Voluntary, Aids,
    ''' IncreasedComp, TwoStepTrial, TimeCharge, Par16, Orthodontics, Inlay, HighExpCover, Implant,
    ''' EstimateOfCost, Compl, LSP, LAF) has a txt field with the same suffix. Renaming one side
    ''' breaks that match for anyone reading the two together.
    ''' </summary>
    Friend WithEvents shpVoluntary As DataDynamics.ActiveReports.Shape = Nothing
    ''' <summary>
    ''' Used as it stands; it pairs with shpPar16 declared further down.
    ''' </summary>
    Friend WithEvents txtPar16 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents shpAids As DataDynamics.ActiveReports.Shape = Nothing
    Friend WithEvents shpIncreasedComp As DataDynamics.ActiveReports.Shape = Nothing
    Friend WithEvents shpTwoStepTrial As DataDynamics.ActiveReports.Shape = Nothing
    ''' <summary>
    ''' Pairs with shpTimeCharge. Because the field is WithEvents, assigning it a new TextBox
    ''' detaches any Handles-bound handlers from the old instance and attaches them to the new one.
    ''' </summary>
    Friend WithEvents txtTimeCharge As DataDynamics.ActiveReports.TextBox = Nothing
    ''' <summary>
    ''' The numbered Shape, Line and Label fields carry no meaning in their names. The only way to
    ''' tell one from another is by the position and size each instance is given.
    ''' </summary>
    Friend WithEvents Shape4 As DataDynamics.ActiveReports.Shape = Nothing
    ''' <summary>
    ''' First of six txtProv fields: LevNo, OrgData, City, ZipCode, Name and Address. They are
    ''' spread through the declarations rather than grouped, so a search on the txtProv prefix finds
    ''' all of them.
    ''' </summary>
    Friend WithEvents txtProvLevNo As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtProvOrgData As DataDynamics.ActiveReports.TextBox = Nothing
    ''' <summary>
    ''' The numbered Shape fields here interleave with the paired shp and txt fields. The
    ''' declaration order has no runtime effect, since every initializer is the same Nothing.
    ''' </summary>
    Friend WithEvents Shape35 As DataDynamics.ActiveReports.Shape = Nothing
    Friend WithEvents Shape38 As DataDynamics.ActiveReports.Shape = Nothing
    Friend WithEvents txtProvCity As DataDynamics.ActiveReports.TextBox = Nothing
    ''' <summary>
    ''' Pairs with shpHighExpCover. Its value is only what code in the assembly assigns to its Text,
    ''' or what a bound data field supplies.
    ''' </summary>
    Friend WithEvents txtHighExpCover As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtVoluntary As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents shpPar16 As DataDynamics.ActiveReports.Shape = Nothing
    Friend WithEvents shpOrthodontics As DataDynamics.ActiveReports.Shape = Nothing
    Friend WithEvents txtIncreasedComp As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtTwoStepTrial As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents shpTimeCharge As DataDynamics.ActiveReports.Shape = Nothing
    Friend WithEvents Shape37 As DataDynamics.ActiveReports.Shape = Nothing
    Friend WithEvents shpInlay As DataDynamics.ActiveReports.Shape = Nothing
    Friend WithEvents shpHighExpCover As DataDynamics.ActiveReports.Shape = Nothing
    Friend WithEvents shpImplant As DataDynamics.ActiveReports.Shape = Nothing
    Friend WithEvents txtAids As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtOrthodontics As DataDynamics.ActiveReports.TextBox = Nothing
    ''' <summary>
    ''' One of the six txtProv fields. It is declared Friend, so only code in this assembly can fill
    ''' it.
    ''' </summary>
    Friend WithEvents txtProvZipCode As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents Shape36 As DataDynamics.ActiveReports.Shape = Nothing
    Friend WithEvents Shape40 As DataDynamics.ActiveReports.Shape = Nothing
    ''' <summary>
    ''' The first labels appear here, numbered out of sequence (57, 56, 53, 54). The numbers are
    ''' names only and say nothing about display order.
    ''' </summary>
    Friend WithEvents Label57 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label56 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label53 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label54 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Shape26 As DataDynamics.ActiveReports.Shape = Nothing
    Friend WithEvents Shape31 As DataDynamics.ActiveReports.Shape = Nothing
    Friend WithEvents Shape23 As DataDynamics.ActiveReports.Shape = Nothing
    Friend WithEvents Shape19 As DataDynamics.ActiveReports.Shape = Nothing
    ''' <summary>
    ''' A lone text box with no paired shape. Its Text is set independently of the surrounding
    ''' checkbox-style pairs.
    ''' </summary>
    Friend WithEvents txtAnamnes As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents Shape32 As DataDynamics.ActiveReports.Shape = Nothing
    Friend WithEvents Shape34 As DataDynamics.ActiveReports.Shape = Nothing
    Friend WithEvents Shape33 As DataDynamics.ActiveReports.Shape = Nothing
    Friend WithEvents Shape39 As DataDynamics.ActiveReports.Shape = Nothing
    ''' <summary>
    ''' The provider name field, one of the six txtProv fields.
    ''' </summary>
    Friend WithEvents txtProvName As DataDynamics.ActiveReports.TextBox = Nothing
    ''' <summary>
    ''' Pairs with txtEstimateOfCost, declared a few fields below.
    ''' </summary>
    Friend WithEvents shpEstimateOfCost As DataDynamics.ActiveReports.Shape = Nothing
    Friend WithEvents shpCompl As DataDynamics.ActiveReports.Shape = Nothing
    ''' <summary>
    ''' shpLSP and shpLAF are used as named and pair with txtLSP and txtLAF below.
    ''' </summary>
    Friend WithEvents shpLSP As DataDynamics.ActiveReports.Shape = Nothing
    Friend WithEvents shpLAF As DataDynamics.ActiveReports.Shape = Nothing
    Friend WithEvents txtImplant As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtInlay As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtEstimateOfCost As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtCompl As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtLSP As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtLAF As DataDynamics.ActiveReports.TextBox = Nothing
    ''' <summary>
    ''' The first of many Line fields. All are plain drawing objects with no data of their own, so
    ''' changing them affects only what the page draws.
    ''' </summary>
    Friend WithEvents Line2 As DataDynamics.ActiveReports.Line = Nothing
    ''' <summary>
    ''' Together with txtPatSSN it holds the patient fields. Both are Friend, so only code in this
    ''' assembly can fill them.
    ''' </summary>
    Friend WithEvents txtPatName As DataDynamics.ActiveReports.TextBox = Nothing
    ''' <summary>
    ''' These two text boxes are set separately from each other; the suffix 81 is a name only.
    ''' </summary>
    Friend WithEvents txtTimeEstimate81 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtTimeEstimateDentalTechnic As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents Shape25 As DataDynamics.ActiveReports.Shape = Nothing
    Friend WithEvents Shape21 As DataDynamics.ActiveReports.Shape = Nothing
    Friend WithEvents Label29 As DataDynamics.ActiveReports.Label = Nothing
    ''' <summary>
    ''' The only Picture control on the report, despite the Image prefix. Whatever image it shows
    ''' comes from what is assigned to the instance.
    ''' </summary>
    Friend WithEvents Image2 As DataDynamics.ActiveReports.Picture = Nothing
    ''' <summary>
    ''' Labels hold fixed captions. Unlike the txt fields they are not expected to change per
    ''' record, though being Friend they can still be rewritten from code in the assembly.
    ''' </summary>
    Friend WithEvents Label6 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label4 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label3 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label5 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Line3 As DataDynamics.ActiveReports.Line = Nothing
    Friend WithEvents Line4 As DataDynamics.ActiveReports.Line = Nothing
    Friend WithEvents Line5 As DataDynamics.ActiveReports.Line = Nothing
    Friend WithEvents Line6 As DataDynamics.ActiveReports.Line = Nothing
    Friend WithEvents Line7 As DataDynamics.ActiveReports.Line = Nothing
    Friend WithEvents Line8 As DataDynamics.ActiveReports.Line = Nothing
    Friend WithEvents Label20 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label21 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label22 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label23 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label24 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label26 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label27 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label28 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label30 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label31 As DataDynamics.ActiveReports.Label = Nothing
    ''' <summary>
    ''' Five count boxes (XRay, OPG, Models, Photo, Certificate) with txtSentBy in between. Each is
    ''' an independent TextBox, so leaving one unset simply leaves it empty.
    ''' </summary>
    Friend WithEvents txtNoOfXRay As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtNoOfOPG As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtSentBy As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtNoOfModels As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtNoOfPhoto As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtNoOfCertificate As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents Label32 As DataDynamics.ActiveReports.Label = Nothing
    ''' <summary>
    ''' Another of the six txtProv fields, declared apart from the others.
    ''' </summary>
    Friend WithEvents txtProvAddress As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtPatSSN As DataDynamics.ActiveReports.TextBox = Nothing
    ''' <summary>
    ''' Start of the txtPlanTreatm series, 32 boxes in all. The first 16 suffixes run 18 down to 11
    ''' and then 21 up to 28, and the next 16 run 48 down to 41 and then 31 up to 38. The first
    ''' digit is 1 to 4 and the second 1 to 8. Code that loops over this grid must build the same
    ''' suffixes, for example from first digit 1 with second 8 gives txtPlanTreatm18.
    ''' </summary>
    Friend WithEvents txtPlanTreatm18 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtPlanTreatm17 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtPlanTreatm16 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtPlanTreatm15 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtPlanTreatm14 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtPlanTreatm13 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtPlanTreatm12 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtPlanTreatm11 As DataDynamics.ActiveReports.TextBox = Nothing
    ''' <summary>
    ''' The suffix switches here from the 1x group to the 2x group and the order flips from
    ''' descending to ascending. Eight boxes per group times two groups gives the 16 in this row.
    ''' </summary>
    Friend WithEvents txtPlanTreatm21 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtPlanTreatm22 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtPlanTreatm23 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtPlanTreatm24 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtPlanTreatm25 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtPlanTreatm26 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtPlanTreatm27 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtPlanTreatm28 As DataDynamics.ActiveReports.TextBox = Nothing
    ''' <summary>
    ''' Second row of txtPlanTreatm: 4x suffixes descending, then 3x ascending, mirroring the first
    ''' row's 1x/2x layout.
    ''' </summary>
    Friend WithEvents txtPlanTreatm48 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtPlanTreatm47 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtPlanTreatm46 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtPlanTreatm45 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtPlanTreatm44 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtPlanTreatm43 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtPlanTreatm42 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtPlanTreatm41 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtPlanTreatm31 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtPlanTreatm32 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtPlanTreatm33 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtPlanTreatm34 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtPlanTreatm35 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtPlanTreatm36 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtPlanTreatm37 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtPlanTreatm38 As DataDynamics.ActiveReports.TextBox = Nothing
    ''' <summary>
    ''' txtPerio follows the same 32-suffix scheme as txtPlanTreatm. This half holds the 1x and 2x
    ''' suffixes, and the 4x and 3x half is declared after the txtCaries block.
    ''' </summary>
    Friend WithEvents txtPerio18 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtPerio17 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtPerio16 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtPerio15 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtPerio14 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtPerio13 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtPerio12 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtPerio11 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtPerio21 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtPerio22 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtPerio23 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtPerio24 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtPerio25 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtPerio26 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtPerio27 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtPerio28 As DataDynamics.ActiveReports.TextBox = Nothing
    ''' <summary>
    ''' txtPrevDentalCare is declared lower half first (4x then 3x); its 1x and 2x half appears
    ''' after txtPlanTreatmLJaw. Since field order has no runtime effect, this split does not change
    ''' the layout.
    ''' </summary>
    Friend WithEvents txtPrevDentalCare48 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtPrevDentalCare47 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtPrevDentalCare46 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtPrevDentalCare45 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtPrevDentalCare44 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtPrevDentalCare43 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtPrevDentalCare42 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtPrevDentalCare41 As DataDynamics.ActiveReports.TextBox = Nothing
    ''' <summary>
    ''' The 3x group runs ascending from 31 to 38, matching the order used by every other per-tooth
    ''' series.
    ''' </summary>
    Friend WithEvents txtPrevDentalCare31 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtPrevDentalCare32 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtPrevDentalCare33 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtPrevDentalCare34 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtPrevDentalCare35 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtPrevDentalCare36 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtPrevDentalCare37 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtPrevDentalCare38 As DataDynamics.ActiveReports.TextBox = Nothing
    ''' <summary>
    ''' Lower half of txtCaries, 16 boxes with 4x then 3x suffixes. The upper half follows later,
    ''' completing the same 32-suffix set as the other series.
    ''' </summary>
    Friend WithEvents txtCaries48 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtCaries47 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtCaries46 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtCaries45 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtCaries44 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtCaries43 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtCaries42 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtCaries41 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtCaries31 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtCaries32 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtCaries33 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtCaries34 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtCaries35 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtCaries36 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtCaries37 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtCaries38 As DataDynamics.ActiveReports.TextBox = Nothing
    ''' <summary>
    ''' Lower half of txtPerio, completing its 32 boxes together with the upper half declared
    ''' earlier.
    ''' </summary>
    Friend WithEvents txtPerio48 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtPerio47 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtPerio46 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtPerio45 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtPerio44 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtPerio43 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtPerio42 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtPerio41 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtPerio31 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtPerio32 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtPerio33 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtPerio34 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtPerio35 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtPerio36 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtPerio37 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtPerio38 As DataDynamics.ActiveReports.TextBox = Nothing
    ''' <summary>
    ''' A single numbered shape between the per-tooth blocks; its role is set only by its position
    ''' and size.
    ''' </summary>
    Friend WithEvents Shape20 As DataDynamics.ActiveReports.Shape = Nothing
    Friend WithEvents Line11 As DataDynamics.ActiveReports.Line = Nothing
    ''' <summary>
    ''' These two text boxes cover a whole jaw rather than one suffix, one for U and one for L, next
    ''' to the 32 per-tooth txtPlanTreatm boxes. Code that fills the plan by tooth does not reach
    ''' them unless it sets them explicitly.
    ''' </summary>
    Friend WithEvents txtPlanTreatmUJaw As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtPlanTreatmLJaw As DataDynamics.ActiveReports.TextBox = Nothing
    ''' <summary>
    ''' Upper half of txtPrevDentalCare. Here 17 is declared before 18, unlike the strict descending
    ''' order elsewhere; this only affects reading order, not the controls themselves.
    ''' </summary>
    Friend WithEvents txtPrevDentalCare17 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtPrevDentalCare18 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtPrevDentalCare16 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtPrevDentalCare15 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtPrevDentalCare14 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtPrevDentalCare13 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtPrevDentalCare12 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtPrevDentalCare11 As DataDynamics.ActiveReports.TextBox = Nothing
    ''' <summary>
    ''' The ascending 2x group of txtPrevDentalCare, eight boxes from 21 to 28.
    ''' </summary>
    Friend WithEvents txtPrevDentalCare21 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtPrevDentalCare22 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtPrevDentalCare23 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtPrevDentalCare24 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtPrevDentalCare25 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtPrevDentalCare26 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtPrevDentalCare27 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtPrevDentalCare28 As DataDynamics.ActiveReports.TextBox = Nothing
    ''' <summary>
    ''' Upper half of txtCaries, 1x descending then 2x ascending. With the lower half this gives 32
    ''' boxes. Across the five series txtPlanTreatm, txtPerio, txtPrevDentalCare, txtCaries and
    ''' txtApikal that makes 5 × 32 = 160 per-tooth text boxes.
    ''' </summary>
    Friend WithEvents txtCaries18 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtCaries17 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtCaries16 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtCaries15 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtCaries14 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtCaries13 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtCaries12 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtCaries11 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtCaries21 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtCaries22 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtCaries23 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtCaries24 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtCaries25 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtCaries26 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtCaries27 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtCaries28 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents Line12 As DataDynamics.ActiveReports.Line = Nothing
    Friend WithEvents Line13 As DataDynamics.ActiveReports.Line = Nothing
    Friend WithEvents Line14 As DataDynamics.ActiveReports.Line = Nothing
    Friend WithEvents Line15 As DataDynamics.ActiveReports.Line = Nothing
    ''' <summary>
    ''' Numbered caption labels; gaps in the numbering have no effect, since each field is an
    ''' independent reference.
    ''' </summary>
    Friend WithEvents Label33 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label34 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label35 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label36 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label37 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label38 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label39 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label41 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label43 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Line16 As DataDynamics.ActiveReports.Line = Nothing
    Friend WithEvents Line17 As DataDynamics.ActiveReports.Line = Nothing
    Friend WithEvents Line18 As DataDynamics.ActiveReports.Line = Nothing
    Friend WithEvents Line19 As DataDynamics.ActiveReports.Line = Nothing
    Friend WithEvents Line20 As DataDynamics.ActiveReports.Line = Nothing
    Friend WithEvents Line21 As DataDynamics.ActiveReports.Line = Nothing
    Friend WithEvents Line22 As DataDynamics.ActiveReports.Line = Nothing
    Friend WithEvents Line23 As DataDynamics.ActiveReports.Line = Nothing
    Friend WithEvents Line24 As DataDynamics.ActiveReports.Line = Nothing
    Friend WithEvents Line25 As DataDynamics.ActiveReports.Line = Nothing
    ''' <summary>
    ''' The case number box sits apart from the patient and provider fields and is filled
    ''' independently.
    ''' </summary>
    Friend WithEvents txtCaseNo As DataDynamics.ActiveReports.TextBox = Nothing
    ''' <summary>
    ''' More numbered caption labels, 44 through 64 with gaps. Their text belongs to each instance,
    ''' not to the field name.
    ''' </summary>
    Friend WithEvents Label44 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label45 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label47 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label49 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label51 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label59 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label60 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label61 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label62 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label63 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label64 As DataDynamics.ActiveReports.Label = Nothing
    ''' <summary>
    ''' A single line between label runs.
    ''' </summary>
    Friend WithEvents Line9 As DataDynamics.ActiveReports.Line = Nothing
    ''' <summary>
    ''' Labels 65 to 75, interrupted only by Line26.
    ''' </summary>
    Friend WithEvents Label65 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label66 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label67 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label68 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label69 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label70 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label72 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label73 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label74 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Line26 As DataDynamics.ActiveReports.Line = Nothing
    Friend WithEvents Label75 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Line27 As DataDynamics.ActiveReports.Line = Nothing
    Friend WithEvents Line28 As DataDynamics.ActiveReports.Line = Nothing
    Friend WithEvents Line29 As DataDynamics.ActiveReports.Line = Nothing
    Friend WithEvents Line30 As DataDynamics.ActiveReports.Line = Nothing
    Friend WithEvents Line31 As DataDynamics.ActiveReports.Line = Nothing
    Friend WithEvents Line32 As DataDynamics.ActiveReports.Line = Nothing
    Friend WithEvents Line33 As DataDynamics.ActiveReports.Line = Nothing
    Friend WithEvents Line34 As DataDynamics.ActiveReports.Line = Nothing
    Friend WithEvents Line35 As DataDynamics.ActiveReports.Line = Nothing
    Friend WithEvents Line36 As DataDynamics.ActiveReports.Line = Nothing
    Friend WithEvents Line37 As DataDynamics.ActiveReports.Line = Nothing
    Friend WithEvents Line38 As DataDynamics.ActiveReports.Line = Nothing
    Friend WithEvents Line39 As DataDynamics.ActiveReports.Line = Nothing
    Friend WithEvents Line40 As DataDynamics.ActiveReports.Line = Nothing
    Friend WithEvents Line41 As DataDynamics.ActiveReports.Line = Nothing
    Friend WithEvents Line42 As DataDynamics.ActiveReports.Line = Nothing
    Friend WithEvents Line43 As DataDynamics.ActiveReports.Line = Nothing
    Friend WithEvents Line44 As DataDynamics.ActiveReports.Line = Nothing
    Friend WithEvents Line45 As DataDynamics.ActiveReports.Line = Nothing
    Friend WithEvents Line46 As DataDynamics.ActiveReports.Line = Nothing
    Friend WithEvents Line47 As DataDynamics.ActiveReports.Line = Nothing
    Friend WithEvents Line48 As DataDynamics.ActiveReports.Line = Nothing
    Friend WithEvents Line49 As DataDynamics.ActiveReports.Line = Nothing
    Friend WithEvents Line50 As DataDynamics.ActiveReports.Line = Nothing
    Friend WithEvents Line51 As DataDynamics.ActiveReports.Line = Nothing
    Friend WithEvents Line52 As DataDynamics.ActiveReports.Line = Nothing
    Friend WithEvents Line53 As DataDynamics.ActiveReports.Line = Nothing
    Friend WithEvents Line54 As DataDynamics.ActiveReports.Line = Nothing
    Friend WithEvents Line55 As DataDynamics.ActiveReports.Line = Nothing
    Friend WithEvents Line56 As DataDynamics.ActiveReports.Line = Nothing
    Friend WithEvents Line57 As DataDynamics.ActiveReports.Line = Nothing
    Friend WithEvents Line58 As DataDynamics.ActiveReports.Line = Nothing
    Friend WithEvents Line59 As DataDynamics.ActiveReports.Line = Nothing
    Friend WithEvents Line60 As DataDynamics.ActiveReports.Line = Nothing
    Friend WithEvents Line61 As DataDynamics.ActiveReports.Line = Nothing
    Friend WithEvents Line62 As DataDynamics.ActiveReports.Line = Nothing
    Friend WithEvents Line63 As DataDynamics.ActiveReports.Line = Nothing
    Friend WithEvents Line64 As DataDynamics.ActiveReports.Line = Nothing
    Friend WithEvents Line65 As DataDynamics.ActiveReports.Line = Nothing
    Friend WithEvents Line66 As DataDynamics.ActiveReports.Line = Nothing
    Friend WithEvents Line67 As DataDynamics.ActiveReports.Line = Nothing
    Friend WithEvents Line68 As DataDynamics.ActiveReports.Line = Nothing
    Friend WithEvents Line69 As DataDynamics.ActiveReports.Line = Nothing
    Friend WithEvents Line70 As DataDynamics.ActiveReports.Line = Nothing
    Friend WithEvents Line71 As DataDynamics.ActiveReports.Line = Nothing
    Friend WithEvents Line72 As DataDynamics.ActiveReports.Line = Nothing
    Friend WithEvents Line73 As DataDynamics.ActiveReports.Line = Nothing
    Friend WithEvents Line74 As DataDynamics.ActiveReports.Line = Nothing
    Friend WithEvents Line75 As DataDynamics.ActiveReports.Line = Nothing
    Friend WithEvents Line76 As DataDynamics.ActiveReports.Line = Nothing
    Friend WithEvents Line77 As DataDynamics.ActiveReports.Line = Nothing
    Friend WithEvents Line78 As DataDynamics.ActiveReports.Line = Nothing
    Friend WithEvents Line79 As DataDynamics.ActiveReports.Line = Nothing
    ''' <summary>
    ''' Labels 76 through 146, 71 consecutive caption fields, followed by Label148. As with every
    ''' label here, the number carries no ordering meaning.
    ''' </summary>
    Friend WithEvents Label76 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label77 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label78 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label79 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label80 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label81 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label82 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label83 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label84 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label85 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label86 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label87 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label88 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label89 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label90 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label91 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label92 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label93 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label94 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label95 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label96 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label97 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label98 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label99 As DataDynamics.ActiveReports.Label = Nothing
    ''' <summary>
    ''' Still inside the Label76 to Label146 run; every entry is declared the same way, so any one
    ''' can be renamed without affecting the others except through code that refers to it by name.
    ''' </summary>
    Friend WithEvents Label100 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label101 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label102 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label103 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label104 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label105 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label106 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label107 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label108 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label109 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label110 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label111 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label112 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label113 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label114 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label115 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label116 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label117 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label118 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label119 As DataDynamics.ActiveReports.Label = Nothing
    ''' <summary>
    ''' Continuation of the same label run; these Friend fields can be rewritten from code in this
    ''' assembly if a caption must change per report.
    ''' </summary>
    Friend WithEvents Label120 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label121 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label122 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label123 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label124 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label125 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label126 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label127 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label128 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label129 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label130 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label131 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label132 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label133 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label134 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label135 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label136 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label137 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label138 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label139 As DataDynamics.ActiveReports.Label = Nothing
    ''' <summary>
    ''' End of the long label run; Label148 closes it two fields below.
    ''' </summary>
    Friend WithEvents Label140 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label141 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label142 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label143 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label144 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label145 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label146 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label148 As DataDynamics.ActiveReports.Label = Nothing
    ''' <summary>
    ''' Two text boxes at the end of the form, txtCityDate and txtTel, each set independently of the
    ''' per-tooth grids.
    ''' </summary>
    Friend WithEvents txtCityDate As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtTel As DataDynamics.ActiveReports.TextBox = Nothing
    ''' <summary>
    ''' Uses the lbl prefix instead of a LabelNN number. Like lblApikal1 and lblApikal2 further
    ''' down, it can be found by name rather than by position.
    ''' </summary>
    Friend WithEvents lblPatientInfo As DataDynamics.ActiveReports.Label = Nothing
    ''' <summary>
    ''' Upper row of txtApikal, 16 boxes with suffixes 18 down to 11 then 21 up to 28, matching the
    ''' other per-tooth series.
    ''' </summary>
    Friend WithEvents txtApikal18 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtApikal17 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtApikal16 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtApikal15 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtApikal14 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtApikal13 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtApikal12 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtApikal11 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtApikal21 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtApikal22 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtApikal23 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtApikal24 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtApikal25 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtApikal26 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtApikal27 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtApikal28 As DataDynamics.ActiveReports.TextBox = Nothing
    ''' <summary>
    ''' The caption and line for the upper txtApikal row are declared right after its 16 boxes. The
    ''' lower row below repeats that pattern with lblApikal2 and Line81.
    ''' </summary>
    Friend WithEvents lblApikal1 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Line80 As DataDynamics.ActiveReports.Line = Nothing
    ''' <summary>
    ''' Lower row of txtApikal: 4x descending then 3x ascending, 16 boxes, bringing txtApikal to 32.
    ''' </summary>
    Friend WithEvents txtApikal48 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtApikal47 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtApikal46 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtApikal45 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtApikal44 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtApikal43 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtApikal42 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtApikal41 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtApikal31 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtApikal32 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtApikal33 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtApikal34 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtApikal35 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtApikal36 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtApikal37 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtApikal38 As DataDynamics.ActiveReports.TextBox = Nothing
    ''' <summary>
    ''' Caption for the lower txtApikal row; it pairs with lblApikal1 above.
    ''' </summary>
    Friend WithEvents lblApikal2 As DataDynamics.ActiveReports.Label = Nothing
    ''' <summary>
    ''' Rule line for the lower txtApikal row, the counterpart of Line80.
    ''' </summary>
    Friend WithEvents Line81 As DataDynamics.ActiveReports.Line = Nothing
    ''' <summary>
    ''' Three closing captions, then Line82, then two more labels. These are the last fields
    ''' declared, and like all the others they start as Nothing.
    ''' </summary>
    Friend WithEvents Label149 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label150 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label151 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Line82 As DataDynamics.ActiveReports.Line = Nothing
    Friend WithEvents Label152 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label153 As DataDynamics.ActiveReports.Label = Nothing

End Class
