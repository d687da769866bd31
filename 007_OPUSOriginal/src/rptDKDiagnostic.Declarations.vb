Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document

Partial Public Class rptDKDiagnostic
    Inherits DataDynamics.ActiveReports.ActiveReport
    ''' <summary>
    ''' Builds the report with its designed layout, then fixes the page margins. The margins are
    ''' assigned after InitializeComponent, so they replace any margins the layout itself sets.
    ''' Moving these assignments above that call would let the layout's values win instead.
    ''' </summary>
    Public Sub New()
        ' Visual Basic accepts a base constructor call only as the first statement of a
        ' constructor, so the ActiveReport base is fully built before InitializeComponent runs and
        ' before the margin lines below read MyBase.PageSettings.
        MyBase.New()

        InitializeComponent()

        ' ActiveReports measures page margins in inches. Left and right together take 0.675 + 0.15
        ' = 0.825 inch. On 8.5-inch paper that leaves 7.675 inches, and every control in the
        ' detail section has to fit inside that width. Widening either margin shrinks the space
        ' the controls have to fit in.
        MyBase.PageSettings.Margins.Left = 0.675
        ' Top and bottom together take 0.325 + 0.15 = 0.475 inch. On 11-inch paper that leaves
        ' 10.525 inches per page for the report's sections.
        MyBase.PageSettings.Margins.Top = 0.325
        ' The right margin is 0.525 inch narrower than the left (0.675 − 0.15), so the usable
        ' width is not centred on the sheet. On 8.5-inch paper its middle lies at 0.675 + 7.675 /
        ' 2 = 4.5125 inches, which is 0.2625 inch to the right of the paper's centre at 4.25.
        MyBase.PageSettings.Margins.Right = 0.15
        ' With 0.325 inch at the top and 0.15 at the bottom, the usable height of 10.525 inches
        ' runs from 0.325 to 10.85 inches. Its middle is at 5.5875 inches, 0.0875 inch below the
        ' centre of an 11-inch sheet at 5.5. This is the last page setting in the constructor, so
        ' nothing after it changes the bottom margin.
        MyBase.PageSettings.Margins.Bottom = 0.15
    End Sub

#Region " ActiveReports Designer generated code "

    ''' <summary>
    ''' This is the only section field declared here. It is Public, while every control field below
    ''' is Friend, so code outside this assembly can reach the section but not the individual
    ''' controls.
    ''' </summary>
    Public WithEvents Detail As DataDynamics.ActiveReports.Detail = Nothing

    ''' <summary>
    ''' Every control field is declared WithEvents and starts as Nothing. A handler written with
    ''' Handles on one of these fields attaches only once a control object is assigned to it.
    ''' Reading or setting a property on a field that is still Nothing throws a
    ''' NullReferenceException. Friend access lets any code in the same assembly read and write
    ''' these controls.
    ''' </summary>
    Friend WithEvents Shape39 As DataDynamics.ActiveReports.Shape = Nothing
    ''' <summary>
    ''' Shape field names run from Shape1 to Shape65 but skip Shape60 and Shape61, so 63 Shape
    ''' fields are declared. The highest number in a name does not tell how many shapes exist, and
    ''' the list is not sorted, so find a shape by searching for its exact name.
    ''' </summary>
    Friend WithEvents Shape40 As DataDynamics.ActiveReports.Shape = Nothing
    ''' <summary>
    ''' A WithEvents field compiles to a property. Assigning a different control to it detaches any
    ''' Handles-bound handlers from the old control and attaches them to the new one.
    ''' </summary>
    Friend WithEvents Shape41 As DataDynamics.ActiveReports.Shape = Nothing
    ''' <summary>
    ''' The = Nothing initializer sets the value a reference field would have by default anyway. It
    ''' does not create a control.
    ''' </summary>
    Friend WithEvents Shape42 As DataDynamics.ActiveReports.Shape = Nothing
    Friend WithEvents Shape43 As DataDynamics.ActiveReports.Shape = Nothing
    Friend WithEvents Shape44 As DataDynamics.ActiveReports.Shape = Nothing
    Friend WithEvents Shape45 As DataDynamics.ActiveReports.Shape = Nothing
    Friend WithEvents Shape46 As DataDynamics.ActiveReports.Shape = Nothing
    Friend WithEvents Shape47 As DataDynamics.ActiveReports.Shape = Nothing
    Friend WithEvents Shape48 As DataDynamics.ActiveReports.Shape = Nothing
    Friend WithEvents Shape49 As DataDynamics.ActiveReports.Shape = Nothing
    Friend WithEvents Shape50 As DataDynamics.ActiveReports.Shape = Nothing
    Friend WithEvents Shape51 As DataDynamics.ActiveReports.Shape = Nothing
    Friend WithEvents Shape52 As DataDynamics.ActiveReports.Shape = Nothing
    Friend WithEvents Shape53 As DataDynamics.ActiveReports.Shape = Nothing
    Friend WithEvents Shape54 As DataDynamics.ActiveReports.Shape = Nothing
    Friend WithEvents Shape55 As DataDynamics.ActiveReports.Shape = Nothing
    Friend WithEvents Shape56 As DataDynamics.ActiveReports.Shape = Nothing
    Friend WithEvents Shape57 As DataDynamics.ActiveReports.Shape = Nothing
    Friend WithEvents Shape58 As DataDynamics.ActiveReports.Shape = Nothing
    Friend WithEvents Shape59 As DataDynamics.ActiveReports.Shape = Nothing
    ''' <summary>
    ''' Shape62 interrupts the rising run that ends at Shape59, and a second run starts with Shape4
    ''' on the next line.
    ''' </summary>
    Friend WithEvents Shape62 As DataDynamics.ActiveReports.Shape = Nothing
    ''' <summary>
    ''' Shape4 to Shape38 form one unbroken run of 35 fields. Together with Shape39 to Shape59
    ''' above, they cover every number from 4 to 59.
    ''' </summary>
    Friend WithEvents Shape4 As DataDynamics.ActiveReports.Shape = Nothing
    Friend WithEvents Shape5 As DataDynamics.ActiveReports.Shape = Nothing
    Friend WithEvents Shape6 As DataDynamics.ActiveReports.Shape = Nothing
    Friend WithEvents Shape7 As DataDynamics.ActiveReports.Shape = Nothing
    Friend WithEvents Shape8 As DataDynamics.ActiveReports.Shape = Nothing
    Friend WithEvents Shape9 As DataDynamics.ActiveReports.Shape = Nothing
    Friend WithEvents Shape10 As DataDynamics.ActiveReports.Shape = Nothing
    Friend WithEvents Shape11 As DataDynamics.ActiveReports.Shape = Nothing
    Friend WithEvents Shape12 As DataDynamics.ActiveReports.Shape = Nothing
    Friend WithEvents Shape13 As DataDynamics.ActiveReports.Shape = Nothing
    Friend WithEvents Shape14 As DataDynamics.ActiveReports.Shape = Nothing
    Friend WithEvents Shape15 As DataDynamics.ActiveReports.Shape = Nothing
    Friend WithEvents Shape16 As DataDynamics.ActiveReports.Shape = Nothing
    Friend WithEvents Shape17 As DataDynamics.ActiveReports.Shape = Nothing
    Friend WithEvents Shape18 As DataDynamics.ActiveReports.Shape = Nothing
    Friend WithEvents Shape19 As DataDynamics.ActiveReports.Shape = Nothing
    Friend WithEvents Shape20 As DataDynamics.ActiveReports.Shape = Nothing
    Friend WithEvents Shape21 As DataDynamics.ActiveReports.Shape = Nothing
    Friend WithEvents Shape22 As DataDynamics.ActiveReports.Shape = Nothing
    Friend WithEvents Shape23 As DataDynamics.ActiveReports.Shape = Nothing
    Friend WithEvents Shape24 As DataDynamics.ActiveReports.Shape = Nothing
    Friend WithEvents Shape25 As DataDynamics.ActiveReports.Shape = Nothing
    Friend WithEvents Shape26 As DataDynamics.ActiveReports.Shape = Nothing
    Friend WithEvents Shape27 As DataDynamics.ActiveReports.Shape = Nothing
    Friend WithEvents Shape28 As DataDynamics.ActiveReports.Shape = Nothing
    Friend WithEvents Shape29 As DataDynamics.ActiveReports.Shape = Nothing
    Friend WithEvents Shape30 As DataDynamics.ActiveReports.Shape = Nothing
    Friend WithEvents Shape31 As DataDynamics.ActiveReports.Shape = Nothing
    Friend WithEvents Shape32 As DataDynamics.ActiveReports.Shape = Nothing
    Friend WithEvents Shape33 As DataDynamics.ActiveReports.Shape = Nothing
    Friend WithEvents Shape34 As DataDynamics.ActiveReports.Shape = Nothing
    Friend WithEvents Shape35 As DataDynamics.ActiveReports.Shape = Nothing
    Friend WithEvents Shape36 As DataDynamics.ActiveReports.Shape = Nothing
    Friend WithEvents Shape37 As DataDynamics.ActiveReports.Shape = Nothing
    Friend WithEvents Shape38 As DataDynamics.ActiveReports.Shape = Nothing
    ''' <summary>
    ''' Shape65 comes before Shape64, and Shape3, Shape2 and Shape1 follow in falling order, so
    ''' these five fields are declared highest first. Shape63 is declared on its own near the end of
    ''' the region.
    ''' </summary>
    Friend WithEvents Shape65 As DataDynamics.ActiveReports.Shape = Nothing
    Friend WithEvents Shape64 As DataDynamics.ActiveReports.Shape = Nothing
    Friend WithEvents Shape3 As DataDynamics.ActiveReports.Shape = Nothing
    Friend WithEvents Shape2 As DataDynamics.ActiveReports.Shape = Nothing
    Friend WithEvents Shape1 As DataDynamics.ActiveReports.Shape = Nothing
    Friend WithEvents lblTitle As DataDynamics.ActiveReports.Label = Nothing
    ''' <summary>
    ''' Visual Basic identifiers ignore case, so LBLtITLE2, lblTitle2 and lbltitle2 all name this
    ''' one field. Code may use any casing, and declaring another member of this class whose name
    ''' differs only in case is a compile error.
    ''' </summary>
    Friend WithEvents LBLtITLE2 As DataDynamics.ActiveReports.Label = Nothing
    ''' <summary>
    ''' Each of these five labels has a text box further down with the same suffix: LastName,
    ''' FirstName, SSN, Date and Dentist. Only the naming links a caption to its box, because
    ''' nothing in the declarations ties the two together.
    ''' </summary>
    Friend WithEvents lblLastName As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents lblFirstName As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents lblSSN As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents lblDate As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents lblDentist As DataDynamics.ActiveReports.Label = Nothing
    ''' <summary>
    ''' These boxes carry the patient and visit details printed at the head of the form. Each is a
    ''' separate field, so each must be set on its own.
    ''' </summary>
    Friend WithEvents txtLastName As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtFirstName As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtSSN As DataDynamics.ActiveReports.TextBox = Nothing
    ''' <summary>
    ''' txtDate is declared as a TextBox like its neighbours. No separate date control type is used
    ''' for it.
    ''' </summary>
    Friend WithEvents txtDate As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtDentist As DataDynamics.ActiveReports.TextBox = Nothing
    ''' <summary>
    ''' Line1 to Line3 start a numbering that continues at Line4 and again at Line19. Line1 through
    ''' Line44 are all declared with no gaps, 44 Line fields in total.
    ''' </summary>
    Friend WithEvents Line1 As DataDynamics.ActiveReports.Line = Nothing
    Friend WithEvents Line2 As DataDynamics.ActiveReports.Line = Nothing
    Friend WithEvents Line3 As DataDynamics.ActiveReports.Line = Nothing
    ''' <summary>
    ''' Some of these single labels do not share the exact stem of the numbered fields whose names
    ''' come closest. lblorthodontic sits near lblOrtho and txtOrtho, lblTreatFrequency near
    ''' lblTreatF and txtTreatF, and lblCommunication near lblCommunic and txtCommunic. A search on
    ''' the full heading name will not find those items.
    ''' </summary>
    Friend WithEvents lblAnamese As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents lblMedical As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents lblMedicalUse As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents lblSocial As DataDynamics.ActiveReports.Label = Nothing
    ''' <summary>
    ''' lblorthodontic starts its stem in lower case. Because case is ignored, lblOrthodontic in
    ''' code refers to this same field.
    ''' </summary>
    Friend WithEvents lblorthodontic As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents lblTreatFrequency As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents lblCondition As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents lblAttitude As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents lblCommunication As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents lblArea As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents lblHygiene As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents lblToothStatus As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents lblGeneral As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents lblOdontological As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents lbla1 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents lblb1 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents lblc1 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents lbld1 As DataDynamics.ActiveReports.Label = Nothing
    ''' <summary>
    ''' lblMedical1 to lblMedical4 line up by digit with txtMedical1 to txtMedical4. There are four
    ''' of each, so a caption and its box share the same trailing number.
    ''' </summary>
    Friend WithEvents lblMedical1 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents lblMedical2 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents lblMedical3 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents lblMedical4 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents txtMedical1 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtMedical2 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtMedical3 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtMedical4 As DataDynamics.ActiveReports.TextBox = Nothing
    ''' <summary>
    ''' Label1 to Label3 sit between the Medical and MedicalUse fields. Their numbered names say
    ''' nothing about their text or where they print.
    ''' </summary>
    Friend WithEvents Label1 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label2 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label3 As DataDynamics.ActiveReports.Label = Nothing
    ''' <summary>
    ''' The MedicalUse boxes are declared before their lbl fields, the reverse of the Medical group
    ''' above. Either order compiles to the same class.
    ''' </summary>
    Friend WithEvents txtMedicalUse1 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtMedicalUse2 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtMedicalUse3 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents lblMedicalUse1 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents lblMedicalUse2 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents lblMedicalUse3 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label4 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label5 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label6 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents lblSocial1 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents lblSocial2 As DataDynamics.ActiveReports.Label = Nothing
    ''' <summary>
    ''' txtsocial1 and txtsocial2 are written in lower case and txtSocial3 is not. Since Visual
    ''' Basic ignores case, txtSocial1 and txtsocial1 name the same field, so code can use one
    ''' casing for all three.
    ''' </summary>
    Friend WithEvents txtsocial1 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtsocial2 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtSocial3 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents lblSocial3 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label7 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label8 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label9 As DataDynamics.ActiveReports.Label = Nothing
    ''' <summary>
    ''' The Ortho fields make seven lbl and txt pairs, numbered 1 to 7. They are declared in three
    ''' runs: 1 to 3, then 4 to 6, then 7. Label10 to Label12 fall between the first two runs and
    ''' Label13 before the last.
    ''' </summary>
    Friend WithEvents lblOrtho1 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents lblOrtho2 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents txtOrtho1 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtOrtho2 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtOrtho3 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents lblOrtho3 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label10 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label11 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label12 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents lblOrtho4 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents lblOrtho5 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents txtOrtho4 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtOrtho5 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtOrtho6 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents lblOrtho6 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label13 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents txtOrtho7 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents lblOrtho7 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label14 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label15 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label16 As DataDynamics.ActiveReports.Label = Nothing
    ''' <summary>
    ''' The TreatF fields make three pairs, numbered 1 to 3. They are declared as two labels, three
    ''' boxes and then the third label.
    ''' </summary>
    Friend WithEvents lblTreatF1 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents lblTreatF2 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents txtTreatF1 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtTreatF2 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtTreatF3 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents lblTreatF3 As DataDynamics.ActiveReports.Label = Nothing
    ''' <summary>
    ''' No numbered fields share the Objective stem. The fields that follow use the Condition,
    ''' Attitude, Communic, Area and Hygiene stems.
    ''' </summary>
    Friend WithEvents lblObjective As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label17 As DataDynamics.ActiveReports.Label = Nothing
    ''' <summary>
    ''' From here most items are declared as a triple: a LabelN, a lbl field with a digit, and a txt
    ''' field with the same digit, as in Label17, lblCondition1 and txtCondition1. In some triples
    ''' the box comes before its lbl field, as with txtAttitude3 before lblAttitude3.
    ''' </summary>
    Friend WithEvents lblCondition1 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents txtCondition1 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents Label18 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents lblCondition2 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents txtCondition2 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents Label19 As DataDynamics.ActiveReports.Label = Nothing
    ''' <summary>
    ''' Attitude is the largest group in this run, with four pairs numbered 1 to 4 on both the lbl
    ''' and txt side.
    ''' </summary>
    Friend WithEvents lblAttitude1 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents txtAttitude1 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents Label21 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents lblAttitude2 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents txtAttitude2 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents Label22 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents txtAttitude3 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents lblAttitude3 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label23 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents lblAttitude4 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents txtAttitude4 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents Label24 As DataDynamics.ActiveReports.Label = Nothing
    ''' <summary>
    ''' Communic has three pairs. Its single label is spelled lblCommunication, so a search for the
    ''' full word finds only that label.
    ''' </summary>
    Friend WithEvents lblCommunic1 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents txtCommunic1 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents Label26 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents lblCommunic2 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents txtCommunic2 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents Label28 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents txtCommunic3 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents lblCommunic3 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label29 As DataDynamics.ActiveReports.Label = Nothing
    ''' <summary>
    ''' Area and Hygiene each have three pairs, numbered 1 to 3, and their stems match the single
    ''' labels lblArea and lblHygiene exactly.
    ''' </summary>
    Friend WithEvents lblArea1 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents txtArea1 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents Label30 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents lblArea2 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents txtArea2 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents Label31 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents txtArea3 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents lblArea3 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label32 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents lblHygiene1 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents txtHygiene1 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents Label34 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents lblHygiene2 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents txtHygiene2 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents Label36 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents txtHygiene3 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents lblHygiene3 As DataDynamics.ActiveReports.Label = Nothing
    ''' <summary>
    ''' lblToothStatusInfo is a separate field from lblToothStatus. Because they share a prefix, a
    ''' search for lblToothStatus matches both.
    ''' </summary>
    Friend WithEvents lblToothStatusInfo As DataDynamics.ActiveReports.Label = Nothing
    ''' <summary>
    ''' Label37 to Label44 are eight consecutive labels declared just before the first txtTooth
    ''' boxes. Their names give no hint of their text.
    ''' </summary>
    Friend WithEvents Label37 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label38 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label39 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label40 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label41 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label42 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label43 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label44 As DataDynamics.ActiveReports.Label = Nothing
    ''' <summary>
    ''' The txtTooth names follow the two-digit FDI tooth numbering. The first digit is the
    ''' quadrant, 1 to 4, and the second digit is the position, 1 to 8, counted from the midline.
    ''' For example, 11 is the tooth beside the midline in quadrant 1 and 18 is the last tooth in
    ''' that quadrant. There are 8 boxes per quadrant, 32 in all.
    ''' </summary>
    Friend WithEvents txtTooth11 As DataDynamics.ActiveReports.TextBox = Nothing
    ''' <summary>
    ''' txtTooth11 to txtTooth18 are declared in rising order, while the 3x and 4x boxes further
    ''' down are declared in falling order.
    ''' </summary>
    Friend WithEvents txtTooth12 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtTooth13 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtTooth14 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtTooth15 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtTooth16 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtTooth17 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtTooth18 As DataDynamics.ActiveReports.TextBox = Nothing
    ''' <summary>
    ''' Label45 to Label54 are ten consecutive labels. Label55 and Label56 are not declared, and the
    ''' numbering resumes at Label57.
    ''' </summary>
    Friend WithEvents Label45 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label46 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label47 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label48 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label49 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label50 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label51 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label52 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label53 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label54 As DataDynamics.ActiveReports.Label = Nothing
    ''' <summary>
    ''' The boxes for quadrant 4 are declared from 48 down to 41. Field declaration order has no
    ''' effect on layout, because an ActiveReports control prints at its own Location, not in
    ''' declaration order.
    ''' </summary>
    Friend WithEvents txtTooth48 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtTooth47 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtTooth46 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtTooth45 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtTooth44 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtTooth43 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtTooth42 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtTooth41 As DataDynamics.ActiveReports.TextBox = Nothing
    ''' <summary>
    ''' A PageBreak control starts a new page at its vertical position once it sits in a section.
    ''' Any controls placed below it print on the following page.
    ''' </summary>
    Friend WithEvents PageBreak1 As DataDynamics.ActiveReports.PageBreak = Nothing
    ''' <summary>
    ''' lblTreatlevel ends in a lower-case "level", while the numbered fields below are
    ''' lblTreatLevel1 to lblTreatLevel3. Case is ignored, so lblTreatLevel and lblTreatlevel are
    ''' one identifier, and only the trailing digit keeps the numbered fields apart from this one.
    ''' </summary>
    Friend WithEvents lblTreatlevel As DataDynamics.ActiveReports.Label = Nothing
    ''' <summary>
    ''' Most of these single labels share their stem with numbered fields further down: Caries has
    ''' pairs 1 to 3, Parod 1 to 4, Brace and Muscle 1 and 2, and ToothClean, Info, Instruction and
    ''' TreatPlan only 1. lblPatholog is the exception, because its numbered fields are spelled
    ''' Patolog.
    ''' </summary>
    Friend WithEvents lblCaries As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents lblParod As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents lblBrace As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents lblMuscle As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents lblPatholog As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label57 As DataDynamics.ActiveReports.Label = Nothing
    ''' <summary>
    ''' lblUS has a single box, txtUS, with no digit. That box is declared much further down, after
    ''' the DP boxes, rather than next to this label.
    ''' </summary>
    Friend WithEvents lblUS As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents lblToothClean As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents lblInfo As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents lblInstruction As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents lblTreatPlan As DataDynamics.ActiveReports.Label = Nothing
    ''' <summary>
    ''' The stem of lblNotes matches the fourteen txtNotes boxes, and lblIndications matches the
    ''' single txtIndications box. Neither has a numbered lbl field.
    ''' </summary>
    Friend WithEvents lblNotes As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents lblIndications As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label58 As DataDynamics.ActiveReports.Label = Nothing
    ''' <summary>
    ''' TreatLevel, Caries and Parod follow the triple pattern. TreatLevel and Caries have three
    ''' pairs each and Parod has four.
    ''' </summary>
    Friend WithEvents lblTreatLevel1 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents txtTreatLevel1 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents Label60 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents lblTreatLevel2 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents txtTreatLevel2 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents Label62 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents txtTreatLevel3 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents lblTreatLevel3 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label63 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents lblCaries1 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents txtCaries1 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents Label65 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents lblCaries2 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents txtCaries2 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents Label67 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents txtCaries3 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents lblCaries3 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label68 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents lblParod1 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents txtParod1 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents Label70 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents lblParod2 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents txtParod2 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents Label72 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents txtParod3 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents lblParod3 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label73 As DataDynamics.ActiveReports.Label = Nothing
    ''' <summary>
    ''' txtParod4 is declared before lblParod4, as in the third pair of each group in this run.
    ''' </summary>
    Friend WithEvents txtParod4 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents lblParod4 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label74 As DataDynamics.ActiveReports.Label = Nothing
    ''' <summary>
    ''' Brace, Muscle and Patolog each have two pairs, numbered 1 and 2, each inside a triple with a
    ''' LabelN.
    ''' </summary>
    Friend WithEvents lblBrace1 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents txtBrace1 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents Label76 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents lblBrace2 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents txtBrace2 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents Label77 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents lblMuscle1 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents txtMuscle1 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents Label79 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents lblMuscle2 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents txtMuscle2 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents Label80 As DataDynamics.ActiveReports.Label = Nothing
    ''' <summary>
    ''' lblPatolog1 and txtPatolog1 lack the "h" in lblPatholog, so both spellings must be searched
    ''' when changing this group.
    ''' </summary>
    Friend WithEvents lblPatolog1 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents txtPatolog1 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents Label82 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents lblPatolog2 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents txtPatolog2 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents Label83 As DataDynamics.ActiveReports.Label = Nothing
    ''' <summary>
    ''' The denture details pair each of type, age and function with a UJ box and an LJ box, giving
    ''' a three by two grid of text boxes. lblDPUJ and lblDPLJ carry the same two suffixes.
    ''' </summary>
    Friend WithEvents lblDentalPlate1 As DataDynamics.ActiveReports.Label = Nothing
    ''' <summary>
    ''' The DentalPlate stem has two boxes but one lbl field. txtDentalPlate2 follows Label85, and
    ''' no field named lblDentalPlate2 is declared.
    ''' </summary>
    Friend WithEvents txtDentalPlate1 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents Label85 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents txtDentalPlate2 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents lblDPType As DataDynamics.ActiveReports.Label = Nothing
    ''' <summary>
    ''' lblDBAge uses "DB" where lblDPType and lblDPFunction use "DP", while its boxes are
    ''' txtDPAgeUJ and txtDPAgeLJ. Search for both spellings when changing the age row.
    ''' </summary>
    Friend WithEvents lblDBAge As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents lblDPFunction As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents lblDPUJ As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents lblDPLJ As DataDynamics.ActiveReports.Label = Nothing
    ''' <summary>
    ''' Each box name joins a row stem (Type, Age or Function) with a column suffix (UJ or LJ),
    ''' which gives six boxes. Adding a row means declaring one new txt field for each suffix.
    ''' </summary>
    Friend WithEvents txtDPTypeUJ As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtDPTypeLJ As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtDPAgeUJ As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtDPAgeLJ As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtDPFunctionUJ As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtDPFunctionLJ As DataDynamics.ActiveReports.TextBox = Nothing
    ''' <summary>
    ''' txtUS is the only box with the US stem, and it goes with lblUS, which is declared well
    ''' above.
    ''' </summary>
    Friend WithEvents txtUS As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents Label86 As DataDynamics.ActiveReports.Label = Nothing
    ''' <summary>
    ''' ToothClean, Info, Instruction and TreatPlan each have exactly one pair, numbered 1. Each
    ''' sits in the usual triple after Label86, Label87, Label88 and Label89 in turn.
    ''' </summary>
    Friend WithEvents lblToothClean1 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents txtToothClean1 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents Label87 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents lblInfo1 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents txtInfo1 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents Label88 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents lblInstruction1 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents txtInstruction1 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents Label89 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents lblTreatPlan1 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents txtTreatPlan1 As DataDynamics.ActiveReports.TextBox = Nothing
    ''' <summary>
    ''' Line4 to Line18 are fifteen consecutive Line fields, continuing the numbering from Line3.
    ''' </summary>
    Friend WithEvents Line4 As DataDynamics.ActiveReports.Line = Nothing
    Friend WithEvents Line5 As DataDynamics.ActiveReports.Line = Nothing
    Friend WithEvents Line6 As DataDynamics.ActiveReports.Line = Nothing
    Friend WithEvents Line7 As DataDynamics.ActiveReports.Line = Nothing
    Friend WithEvents Line8 As DataDynamics.ActiveReports.Line = Nothing
    Friend WithEvents Line9 As DataDynamics.ActiveReports.Line = Nothing
    Friend WithEvents Line10 As DataDynamics.ActiveReports.Line = Nothing
    Friend WithEvents Line11 As DataDynamics.ActiveReports.Line = Nothing
    Friend WithEvents Line12 As DataDynamics.ActiveReports.Line = Nothing
    Friend WithEvents Line13 As DataDynamics.ActiveReports.Line = Nothing
    Friend WithEvents Line14 As DataDynamics.ActiveReports.Line = Nothing
    Friend WithEvents Line15 As DataDynamics.ActiveReports.Line = Nothing
    Friend WithEvents Line16 As DataDynamics.ActiveReports.Line = Nothing
    Friend WithEvents Line17 As DataDynamics.ActiveReports.Line = Nothing
    Friend WithEvents Line18 As DataDynamics.ActiveReports.Line = Nothing
    ''' <summary>
    ''' The notes are spread over fourteen separate text boxes rather than one box. Text set on one
    ''' box does not flow into the next, so each box holds only what is assigned to it.
    ''' </summary>
    Friend WithEvents txtNotes1 As DataDynamics.ActiveReports.TextBox = Nothing
    ''' <summary>
    ''' Because these are separate fields and not an array, code that fills them in turn has to name
    ''' each of txtNotes1 to txtNotes14, or gather them into a collection first.
    ''' </summary>
    Friend WithEvents txtNotes2 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtNotes3 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtNotes4 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtNotes5 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtNotes6 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtNotes7 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtNotes8 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtNotes9 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtNotes10 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtNotes11 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtNotes12 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtNotes13 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtNotes14 As DataDynamics.ActiveReports.TextBox = Nothing
    ''' <summary>
    ''' txtIndications is a single box with no digit, unlike the numbered txtNotes boxes just above
    ''' it.
    ''' </summary>
    Friend WithEvents txtIndications As DataDynamics.ActiveReports.TextBox = Nothing
    ''' <summary>
    ''' Quadrant 2 uses the same numbering as quadrant 1: 21 is the tooth beside the midline and 28
    ''' is the last.
    ''' </summary>
    Friend WithEvents txtTooth21 As DataDynamics.ActiveReports.TextBox = Nothing
    ''' <summary>
    ''' txtTooth21 to txtTooth28 are declared in rising order, like the 1x boxes.
    ''' </summary>
    Friend WithEvents txtTooth22 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtTooth23 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtTooth24 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtTooth25 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtTooth26 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtTooth27 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtTooth28 As DataDynamics.ActiveReports.TextBox = Nothing
    ''' <summary>
    ''' Label90 to Label97 are eight consecutive labels declared between the 2x and 3x boxes.
    ''' </summary>
    Friend WithEvents Label90 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label91 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label92 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label93 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label94 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label95 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label96 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label97 As DataDynamics.ActiveReports.Label = Nothing
    ''' <summary>
    ''' Quadrant 3 boxes are declared from 38 down to 31, like quadrant 4. Only the field names, not
    ''' their order, tie a box to a tooth.
    ''' </summary>
    Friend WithEvents txtTooth38 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtTooth37 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtTooth36 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtTooth35 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtTooth34 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtTooth33 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtTooth32 As DataDynamics.ActiveReports.TextBox = Nothing
    Friend WithEvents txtTooth31 As DataDynamics.ActiveReports.TextBox = Nothing
    ''' <summary>
    ''' Label98 to Label111 are fourteen consecutive labels.
    ''' </summary>
    Friend WithEvents Label98 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label99 As DataDynamics.ActiveReports.Label = Nothing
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
    ''' <summary>
    ''' Tooth labels use the same 32 numbers as the txtTooth boxes, 11 to 18, 21 to 28, 31 to 38 and
    ''' 41 to 48. Each number appears exactly once among the labels and once among the boxes.
    ''' Tooth14 and Tooth44 are declared out of sequence, which changes nothing because declaration
    ''' order does not affect layout.
    ''' </summary>
    Friend WithEvents Tooth18 As DataDynamics.ActiveReports.Label = Nothing
    ''' <summary>
    ''' The Tooth fields are Label controls and the txtTooth fields are TextBox controls. Only the
    ''' txt prefix tells them apart, so Tooth11 and txtTooth11 are two distinct fields of different
    ''' types.
    ''' </summary>
    Friend WithEvents Tooth17 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Tooth16 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Tooth15 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Tooth13 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Tooth12 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Tooth11 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Tooth21 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Tooth22 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Tooth23 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Tooth24 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Tooth25 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Tooth26 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Tooth27 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Tooth28 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Tooth14 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Tooth48 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Tooth47 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Tooth46 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Tooth45 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Tooth43 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Tooth42 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Tooth41 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Tooth31 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Tooth32 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Tooth33 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Tooth34 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Tooth35 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Tooth36 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Tooth37 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Tooth38 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Tooth44 As DataDynamics.ActiveReports.Label = Nothing
    ''' <summary>
    ''' Label112 to Label129 are eighteen consecutive labels. Label129 is the highest Label number
    ''' declared in the class.
    ''' </summary>
    Friend WithEvents Label112 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label113 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label114 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label115 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label116 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label117 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label118 As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents Label119 As DataDynamics.ActiveReports.Label = Nothing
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
    ''' <summary>
    ''' Shape63 is declared after all the labels, apart from every other Shape field. Like Shape62,
    ''' it falls outside the two main runs of shape numbers.
    ''' </summary>
    Friend WithEvents Shape63 As DataDynamics.ActiveReports.Shape = Nothing
    ''' <summary>
    ''' These line fields, like the other Line and Shape fields, hold no data. Each starts as
    ''' Nothing like every other control field here.
    ''' </summary>
    Friend WithEvents Line19 As DataDynamics.ActiveReports.Line = Nothing
    ''' <summary>
    ''' Line19 to Line44 are twenty-six consecutive Line fields, the last run of controls declared
    ''' in the region.
    ''' </summary>
    Friend WithEvents Line20 As DataDynamics.ActiveReports.Line = Nothing
    Friend WithEvents Line21 As DataDynamics.ActiveReports.Line = Nothing
    Friend WithEvents Line22 As DataDynamics.ActiveReports.Line = Nothing
    Friend WithEvents Line23 As DataDynamics.ActiveReports.Line = Nothing
    Friend WithEvents Line24 As DataDynamics.ActiveReports.Line = Nothing
    Friend WithEvents Line25 As DataDynamics.ActiveReports.Line = Nothing
    Friend WithEvents Line26 As DataDynamics.ActiveReports.Line = Nothing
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
    ''' <summary>
    ''' Line44 is the final field before the region and the class close. A new control field
    ''' compiles the same whether it is declared here or anywhere else in the list.
    ''' </summary>
    Friend WithEvents Line44 As DataDynamics.ActiveReports.Line = Nothing
#End Region

End Class
