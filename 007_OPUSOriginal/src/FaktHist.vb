' This form lists the journal rows tied to one key (lngID), where intType picks the link: FaktID
' for 1, BetID or the row's own ID for 2, and a SEPrerequest case for 3. Load sets bLoading,
' builds the grid columns (IniGrid), fills the rows (SettData) and reads the panel settings
' (SettInfo), and only then clears bLoading. Clearing it last means change handlers enable the
' Save buttons only for user edits. When OpusLang is 2 and objPas.Code1 is not -32000, a DKdanmark
' panel edits DKdanmarkJournal rows. When OpusLang is 1 with type 3, a status panel edits the
' SEPrerequest row. Printing sends the bound grid to rptTrueDBGrid.
Option Strict Off
Option Explicit On

Imports OPUS.Original
Imports OPUS.UI.General
Imports OPUS.Rome.Service
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Namespace Global.OPUS.Original
Friend Class FaktHist
	Inherits OPUS.UI.General.frmBase
    ''' <summary>
    ''' Backing field for DefInstance; it holds the shared form until that form is disposed.
    ''' </summary>
    Private Shared m_vb6FormDefInstance As FaktHist
    ''' <summary>
    ''' Set true only for the duration of the constructor call inside DefInstance.
    ''' </summary>
    Private Shared m_InitializingDefInstance As Boolean
	''' <summary>
	''' Key used by every query here; it must be set before Load because SettData and SettInfo read
	''' it there.
	''' </summary>
	Public lngID As Integer
	''' <summary>
	''' Chooses the title, the SQL in SettData, the DK update in UpdateDKdanmarkJournal and the
	''' print layout; values other than 1–3 set no title and open no query.
	''' </summary>
	Public intType As Short
	''' <summary>
	''' True while Load fills the controls, so programmatic option changes do not enable the Save
	''' buttons and FormResize does no layout.
	''' </summary>
	Private bLoading As Boolean
	''' <summary>
	''' Column indices shared by arrGrid and TDBGrid; they hold only because IniGrid appends columns
	''' in exactly this order.
	''' </summary>
	Private Const colDate As Short = 0
	Private Const colGruppe As Short = 1
	Private Const colTekst As Short = 2
	Private Const colInsurance1 As Short = 3
	Private Const colInsurance2 As Short = 4
	Private Const colHon As Short = 5
	Private Const colKODE As Short = 6
    ''' <summary>
    ''' In-memory table bound to TDBGrid; IniGrid replaces it and defines its columns, and SettData
    ''' clears and refills it.
    ''' </summary>
    Private arrGrid As OPUSXarrayDB = New OPUSXarrayDB

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Returns the shared form and creates a new one when none exists or the previous one was
    ''' disposed, so callers can set lngID and intType on it before showing it.
    ''' </summary>
    Public Shared Property DefInstance() As FaktHist
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New FaktHist()
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As FaktHist)
            m_vb6FormDefInstance = Value
        End Set
    End Property

    ''' <summary>
    ''' Any user change to the new-member box makes the DK settings savable.
    ''' </summary>
    Private Sub chkDKNewMember_CheckStateChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles chkDKNewMember.CheckStateChanged
        Try
            If bLoading = False Then
                cmdSave.Enabled = True
            End If
        Catch ex As Exception
            VisErr(Me, ex, "FaktHist.chkDKNewMember_CheckStateChanged")
        End Try
    End Sub

    ''' <summary>
    ''' Saves the DKdanmark options; the Save button is not disabled again afterwards.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdSave.Click
        Try
            UpdateDKdanmarkJournal()
        Catch ex As Exception
            VisErr(Me, ex, "FaktHist.cmdSave_Click")
        End Try
    End Sub

    ''' <summary>
    ''' Maps the checked status option to a number from 0 to 3 and writes it with the note to the
    ''' SEPrerequest row. If no option is checked, Status stays at its default 0.
    ''' </summary>
    Private Sub cmdSaveSEFHP_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdSaveSEFHP.Click
        Dim Status As Short
        Try
            Dim strSQL As String
            Select Case True
                Case optSEFHP(1).Checked
                    Status = 1
                Case optSEFHP(2).Checked
                    Status = 2
                    ' CaseNo and PID both come from the same SEPrerequest row; quotes in CaseNo
                    ' are doubled so the text stays a valid SQL literal.
                    Dim CaseNo As String = CStr(sqlGet("SELECT CaseNo FROM SEPrerequest as S WHERE S.SEPrerequestID = " & lngID, True, Nothing))
                    Dim lngPID As Long = CLng(sqlGet("SELECT PID FROM seprerequest WHERE seprerequestID = " & lngID, True, Nothing))
                    ' The journal row links back through RefTBID to lngID and is written before
                    ' the status update, so every click with option 2 checked adds another row
                    ' even if the later update fails.
                    Dim strJournalSQL As String = "Insert into Journal (PID,Tekst,BID,RID,User_ID,Dato,KODE,Status,Fakturert, RefTBID) " & _
                            "values (" & lngPID & ",'Godkänd förhandsprövning, ärendenr " & Replace(CaseNo, "'", "''") & "'," & pubWID & "," & pubCID & "," & OPUS.Global.OpusGlobal.Instance.ActiveUser.UserID.ToString & "," & sqlDato(Today, False, (VB6.Format(Now, "HH:MM"))) & _
                            ", " & 22305 & ",'U'," & Val(CStr(True)) & ", " & lngID & ")"
                    sqlExecute(strJournalSQL, 0, True)
                Case optSEFHP(3).Checked
                    Status = 3
                Case optSEFHP(0).Checked
                    Status = 0
            End Select

            strSQL = "UPDATE SEPrerequest SET Status = " & Status
            ' An empty note is stored as NULL; SettInfo reads it back through IkkeNull into the
            ' text box.
            If txtSEFHP.Text = "" Then
                strSQL = strSQL & ", StatusNote = NULL"
            Else
                strSQL = strSQL & ", StatusNote = '" & Replace(txtSEFHP.Text, "'", "''") & "'"
            End If

            strSQL = strSQL & " WHERE SEPrerequestID = " & lngID

            AdoCon.Execute(strSQL)
        Catch ex As Exception
            VisErr(Me, ex, "FaktHist.cmdSaveSEFHP_Click")
        End Try
    End Sub

    ''' <summary>
    ''' The order matters: columns must exist before rows are added, and options must be set while
    ''' bLoading is still true.
    ''' </summary>
    Private Sub FaktHist_Load(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles MyBase.Load
        Try
            bLoading = True
            Select Case intType
                Case 1
                    Me.Text = LoadResString(2061)
                Case 2
                    Me.Text = LoadResString(2072)
                Case 3
                    Me.Text = LoadResString(2076)
            End Select

            Translate()

            ' The DK and SE panels need different OpusLang values, so at most one is shown; the
            ' grid is moved 5 pixels below whichever panel appears.
            If OpusLang = 2 And objPas.Code1 <> -32000 Then
                fraDKdanmark.Visible = True
                TDBGrid.Top = fraDKdanmark.Top + fraDKdanmark.Height + 5
            End If

            If OpusLang = 1 And intType = 3 Then
                fraSEFHP.Visible = True
                TDBGrid.Top = fraSEFHP.Top + fraSEFHP.Height + 5
            End If
            IniGrid()
            SettData()
            SettInfo()
            bLoading = False
            ' Called after bLoading is cleared because FormResize does nothing while loading.
            FormResize()
        Catch ex As Exception
            VisErr(Me, ex, "FaktHist_Load")
        End Try
    End Sub

    Private Sub FaktHist_Resize(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles MyBase.Resize
        FormResize()
    End Sub

    ''' <summary>
    ''' On Error Resume Next lets a layout failure, for example on a grid with missing columns, end
    ''' the resize silently instead of raising.
    ''' </summary>
    Private Sub FormResize()
        On Error Resume Next
        If bLoading = False Then
            'Don't attempt to resize anything if form is minimized
            If Me.WindowState = System.Windows.Forms.FormWindowState.Minimized Then Exit Sub
            ' Keeps the left margin on both sides by subtracting TDBGrid.Left twice; the twips
            ' round trip keeps the units consistent.
            TDBGrid.Width = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(Me.ClientRectangle.Width) - VB6.PixelsToTwipsX(TDBGrid.Left) * 2)
            ' The height leaves room for MainPanel, the area above the grid and a further 200
            ' twips at the bottom.
            TDBGrid.Height = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(Me.ClientRectangle.Height) - VB6.PixelsToTwipsY(MainPanel.Height) - VB6.PixelsToTwipsY(TDBGrid.Top) - 200)
            With TDBGrid
                If .Splits(0).DisplayColumns.Count <> 0 Then
                    ' The text column takes whatever width the other visible columns leave, minus
                    ' 25. For example, a 600-wide grid with date 70, group 50 and fee 75, with
                    ' both insurance columns at 0, gives 600−70−50−75−25 = 380. With both
                    ' insurance columns at 75 it gives 230.
                    .Splits(0).DisplayColumns(2).Width = TDBGrid.Width - .Splits(0).DisplayColumns(0).Width - .Splits(0).DisplayColumns(1).Width - TDBGrid.Splits(0).DisplayColumns(colHon).Width - .Splits(0).DisplayColumns(colInsurance1).Width - .Splits(0).DisplayColumns(colInsurance2).Width - 25
                    ' Keeps the text column readable on narrow windows at the cost of a horizontal
                    ' scrollbar.
                    If .Splits(0).DisplayColumns(2).Width < 100 Then
                        .Splits(0).DisplayColumns(2).Width = 100
                    End If
                End If
            End With
        End If
    End Sub

    Private Sub LukkPB_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles LukkPB.Click
        Try
            Me.Close()
        Catch ex As Exception
            VisErr(Me, ex, "FaktHist.LukkPB_Click")
        End Try
    End Sub

    Private Sub cmdPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdPrint.Click
        Try
            Utskrift()
        Catch ex As Exception
            VisErr(Me, ex, "FaktHist.OKPB_Click")
        End Try
    End Sub

    ''' <summary>
    ''' Builds a report from the current grid; only type 1 changes orientation, alignment and the
    ''' header position.
    ''' </summary>
    Private Sub Utskrift()
        Try
            Dim rptTGrid As rptTrueDBGrid
            Dim PrintHeader As String
            rptTGrid = New rptTrueDBGrid
            PrintHeader = ""

            rptTGrid.bOrientationLandscape = True
            Select Case intType
                Case 1
                    ' The date, group, text and fee columns are widened while the grid is assigned
                    ' to the report and reduced by the same amounts afterwards, so the screen
                    ' layout returns to its earlier widths.
                    TDBGrid.Splits(0).DisplayColumns(colDate).Width = TDBGrid.Splits(0).DisplayColumns(colDate).Width + 40
                    TDBGrid.Splits(0).DisplayColumns(colGruppe).Width = TDBGrid.Splits(0).DisplayColumns(colGruppe).Width + 30
                    TDBGrid.Splits(0).DisplayColumns(colTekst).Width = TDBGrid.Splits(0).DisplayColumns(colTekst).Width + 150
                    TDBGrid.Splits(0).DisplayColumns(colHon).Width = TDBGrid.Splits(0).DisplayColumns(colHon).Width + 20
                    rptTGrid.bOrientationLandscape = False
                    rptTGrid.bAlignCenter = True
                    rptTGrid.Grid = TDBGrid
                    ' Moves the title and date labels up by 1.5 and shrinks the header by 1.3 in
                    ' the report's own units.
                    rptTGrid.P1.Top = rptTGrid.P1.Top - 1.5
                    rptTGrid.P1.Text = LoadResString(2061)
                    rptTGrid.D2.Top = rptTGrid.D2.Top - 1.5
                    rptTGrid.D2.Text = LoadResString(2067) & " " & VB6.Format(Now, "Short Date")
                    PrintHeader = LoadResString(2061)
                    rptTGrid.ReportHeader.Height = rptTGrid.ReportHeader.Height - 1.3

                    TDBGrid.Splits(0).DisplayColumns(colDate).Width = TDBGrid.Splits(0).DisplayColumns(colDate).Width - 40
                    TDBGrid.Splits(0).DisplayColumns(colGruppe).Width = TDBGrid.Splits(0).DisplayColumns(colGruppe).Width - 30
                    TDBGrid.Splits(0).DisplayColumns(colTekst).Width = TDBGrid.Splits(0).DisplayColumns(colTekst).Width - 150
                    TDBGrid.Splits(0).DisplayColumns(colHon).Width = TDBGrid.Splits(0).DisplayColumns(colHon).Width - 20
                    PrintUI.PrintReport(rptTGrid, PrintHeader)

                Case 2
                    rptTGrid.Grid = TDBGrid
                    PrintHeader = "\t" & LoadResString(2072) & "\t" & LoadResString(2067) & " " & VB6.Format(Now, "Short Date")
                    PrintUI.PrintReport(rptTGrid, PrintHeader)
                Case 3
                    rptTGrid.Grid = TDBGrid
                    PrintHeader = "\t" & LoadResString(2077) & "\t" & LoadResString(2067) & " " & VB6.Format(Now, "Short Date")
                    PrintUI.PrintReport(rptTGrid, PrintHeader)

            End Select

            ' Recomputes the text column width after the print changes.
            FormResize()
        Catch ex As Exception
            VisErr(Me, ex, "FaktHist.Utskrift")
        End Try
    End Sub

    ''' <summary>
    ''' Only the button that becomes checked runs the body, so one user choice enables Save once
    ''' rather than once for the old button and again for the new one.
    ''' </summary>
    Private Sub optCorrectionCode_CheckedChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles optCorrectionCode.CheckedChanged
        Try
            If eventSender.Checked Then
                Dim Index As Short = optCorrectionCode.GetIndex(eventSender)
                If bLoading = False Then
                    cmdSave.Enabled = True
                End If
            End If
        Catch ex As Exception
            VisErr(Me, ex, "FaktHist.optCorrectionCode_CheckedChanged")
        End Try
    End Sub

    Private Sub optDKdanmark_CheckedChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles optDKdanmark.CheckedChanged
        Try
            If eventSender.Checked Then
                Dim Index As Short = optDKdanmark.GetIndex(eventSender)
                If bLoading = False Then
                    cmdSave.Enabled = True
                End If
            End If
        Catch ex As Exception
            VisErr(Me, ex, "FaktHist.optDKdanmark_CheckedChanged")
        End Try
    End Sub

    Private Sub optSEFHP_CheckedChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles optSEFHP.CheckedChanged
        Try
            If eventSender.Checked Then
                Dim Index As Short = optSEFHP.GetIndex(eventSender)
                If bLoading = False Then
                    cmdSaveSEFHP.Enabled = True
                End If
            End If
        Catch ex As Exception
            VisErr(Me, ex, "FaktHist.optSEFHP_CheckedChanged")
        End Try
    End Sub

    ''' <summary>
    ''' Builds the seven columns in the order of the col constants. The insurance columns are always
    ''' created and only hidden with width 0, so colHon and colKODE keep the same index whether or
    ''' not the DK panel is shown.
    ''' </summary>
    Private Sub IniGrid()
        Try
            arrGrid = Nothing
            arrGrid = New OPUSXarrayDB

            arrGrid.AppendColumn(LoadResString(2062), Type.GetType("System.String"), 70)
            arrGrid.AppendColumn(LoadResString(2063), Type.GetType("System.String"), 50)
            If intType = 3 Then
                arrGrid.AppendColumn(LoadResString(2078), Type.GetType("System.String"), 50)
            Else
                arrGrid.AppendColumn(LoadResString(2064), Type.GetType("System.String"), 50)
            End If

            If OpusLang = 2 And objPas.Code1 <> -32000 Then
                arrGrid.AppendColumn(LoadResString(7002), Type.GetType("System.Decimal"), 75)
                arrGrid.AppendColumn(LoadResString(7003), Type.GetType("System.Decimal"), 75)
            Else
                arrGrid.AppendColumn(LoadResString(7002), Type.GetType("System.Decimal"), 0)
                arrGrid.AppendColumn(LoadResString(7003), Type.GetType("System.Decimal"), 0)
                arrGrid.DataColumn(colInsurance1).ExtendedProperties("Visible") = False
                arrGrid.DataColumn(colInsurance2).ExtendedProperties("Visible") = False
            End If
            arrGrid.AppendColumn(LoadResString(2065), Type.GetType("System.Decimal"), 75)
            ' Holds the raw code next to the group name so the number stays in the grid without
            ' being displayed.
            arrGrid.AppendColumn("Kod", Type.GetType("System.String"), 0)
            arrGrid.DataColumn(colKODE).ExtendedProperties("Visible") = False

            ' The grid must be bound before Splits(0).DisplayColumns is configured, because the
            ' display columns come from the data source.
            TDBGrid.DataSource = arrGrid.DataTable

            With TDBGrid.Splits(0)
                .DisplayColumns(colKODE).Locked = True
                .DisplayColumns(colKODE).Visible = False
                .DisplayColumns(colDate).Locked = True
                .DisplayColumns(colGruppe).Locked = True
                .DisplayColumns(colHon).Locked = True
                .DisplayColumns(colDate).Width = 70
                .DisplayColumns(colGruppe).Width = 50
                .DisplayColumns(colHon).Width = 75
                .DisplayColumns(colKODE).Width = 0

                If OpusLang = 2 And objPas.Code1 <> -32000 Then
                    .DisplayColumns(colInsurance1).Width = 75
                    .DisplayColumns(colInsurance2).Width = 75
                Else
                    .DisplayColumns(colInsurance1).Width = 0
                    .DisplayColumns(colInsurance2).Width = 0
                    .DisplayColumns(colInsurance1).Locked = True
                    .DisplayColumns(colInsurance1).Visible = False
                    .DisplayColumns(colInsurance2).Locked = True
                    .DisplayColumns(colInsurance2).Visible = False
                End If

                With TDBGrid
                    .Splits(0).DisplayColumns(colTekst).Style.WrapText = True
                    .Anchor = System.Windows.Forms.AnchorStyles.Right

                    .ExtendRightColumn = True

                    .CellTips = C1.Win.C1TrueDBGrid.CellTipEnum.Anchored
                    .HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
                    .RecordSelectors = False
                    .Splits(0).DisplayColumns(colDate).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
                    .Columns(colDate).NumberFormat = "Short Date"
                    .Columns(colHon).NumberFormat = "Fixed"
                    .Splits(0).DisplayColumns(colHon).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far

                    .Splits(0).DisplayColumns(colKODE).Visible = False

                    If OpusLang = 2 And objPas.Code1 <> -32000 Then
                        .Columns(colInsurance1).NumberFormat = "Fixed"
                        .Splits(0).DisplayColumns(colInsurance1).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
                        .Columns(colInsurance2).NumberFormat = "Fixed"
                        .Splits(0).DisplayColumns(colInsurance2).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
                    End If
                End With
            End With

            ' Rebind(True) rebinds while keeping the column setup made above.
            TDBGrid.Rebind(True)
        Catch ex As Exception
            VisErr(Me, ex, "FaktHist.IniGrid")
        End Try
    End Sub

    ''' <summary>
    ''' Reloads the grid from Journal for the current key; the recordset is client-side,
    ''' forward-only and read-only because it is only read once.
    ''' </summary>
    Private Sub SettData()
        Dim rsData As New ADODB.Recordset
        Try
            arrGrid.Clear()
            rsData.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            Select Case intType
                Case 1
                    rsData.Open("SELECT DATO,KODE,Tekst,Hon,FKHon,FKHon2 FROM Journal WHERE FaktID = " & lngID & " ORDER BY Dato", AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

                Case 2
                    ' Matching ID as well as BetID includes the row whose own ID is lngID.
                    rsData.Open("SELECT DATO,KODE,Tekst,Hon,FKHon,FKHon2 FROM Journal WHERE BetID = " & lngID & " OR ID = " & lngID & "  ORDER BY Dato", AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

                Case 3
                    ' Type 3 takes rows with Kode 32000 or 32001 for GLBPID whose FKassen row has
                    ' Side 1 and an FHPNo equal to this prerequest's case number; unlike the other
                    ' types, it has no ORDER BY.
                    rsData.Open("SELECT J.DATO, J.KODE, J.Tekst, J.Hon, J.FKHon, J.FKHon2" & _
                            " from Journal as J INNER JOIN FKassen as F" & _
                            " ON J.TVRID = F.FKID" & _
                            " WHERE J.Kode IN(32000, 32001) AND J.PID = " & GLBPID & _
                            " AND F.Side = 1 AND F.FHPNo = (SELECT CaseNo FROM SEPrerequest as S WHERE S.SEPrerequestID = " & lngID & ")", AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
            End Select

            ' Starts at −1 so that the first AppendRows is filled at row 0.
            Dim i As Integer = -1

            While rsData.EOF = False
                i = i + 1
                arrGrid.AppendRows()
                arrGrid(i, colDate) = CStr(IkkeNull(rsData.Fields("Dato").Value))
                ' The group column shows the name GrNavn returns for the code, and colKODE keeps
                ' the code itself.
                arrGrid(i, colGruppe) = GrNavn(IkkeNullTall((rsData.Fields("Kode").Value)), "", 0)
                arrGrid(i, colTekst) = CStr(IkkeNull(rsData.Fields("Tekst").Value))
                arrGrid(i, colHon) = CStr(IkkeNullTall(rsData.Fields("Hon").Value))
                arrGrid(i, colKODE) = CStr(IkkeNullTall(rsData.Fields("Kode").Value))
                ' Insurance1 is filled from FKHon2 and Insurance2 from FKHon.
                arrGrid(i, colInsurance1) = CStr(IkkeNullTall(rsData.Fields("FKHon2").Value))
                arrGrid(i, colInsurance2) = CStr(IkkeNullTall(rsData.Fields("FKHon").Value))

                rsData.MoveNext()

            End While

            ' Rebinding is needed because arrGrid was cleared and refilled after IniGrid bound it.
            TDBGrid.DataSource = arrGrid.DataTable
            TDBGrid.Rebind(True)
        Catch ex As Exception
            VisErr(Me, ex, "FaktHist.SettData")
        Finally
            ' Closes the recordset even when reading failed part way.
            If rsData.State = ADODB.ObjectStateEnum.adStateOpen Then rsData.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Fills the info label and sets the DK or SE panel controls from the database; it runs while
    ''' bLoading is true.
    ''' </summary>
    Private Sub SettInfo()
        lblBetInfo.Text = ""
        'Vis sist betalt dato for en journalpost
        If intType = 1 Then
            ' Takes the latest refdato of journal rows with codes 2000–2400 for this FaktID whose
            ' payment is paid or has no remainder. MAX yields NULL when nothing matches, which
            ' leaves the label empty.
            Dim sistbet As Object = sqlGet("select max(J1.refdato) as Dato from journal as J1 inner join betaling on J1.faktid = betaling.id " & _
                    " Where (betaling.betalt <> 0 OR betaling.RestBel = 0) and J1.kode between 2000 and 2400 AND J1.faktid = " & lngID, True, Nothing)

            If IsDBNull(sistbet) = False Then
                lblBetInfo.Text = LoadResString(4977) & ": " & sistbet
            End If
        End If
        If OpusLang = 2 And objPas.Code1 <> -32000 Then
            Dim rsData As New ADODB.Recordset
            Dim varData As Object
            Select Case intType
                Case 1
                    ' TOP 1 with no ORDER BY reads one arbitrary row; UpdateDKdanmarkJournal
                    ' writes the same values to all matching rows.
                    rsData.Open("Select Top 1 CorrectionCode,NewMember,DebitingType,DKDanmark_ID" & _
                        " FROM DKdanmarkJournal left join Journal on Journal.ID = DKdanmarkJournal.Journal_ID" & _
                        " WHERE FaktID = " & lngID, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

                Case 2
                    rsData.Open("Select Top 1 CorrectionCode,NewMember,DebitingType,DKDanmark_ID" & _
                        " FROM DKdanmarkJournal left join Journal on Journal.ID = DKdanmarkJournal.Journal_ID" & _
                        " WHERE BetID = " & lngID, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                ' This leaves the whole method, not just the Select. The SE block below is
                ' unaffected only because it needs OpusLang 1.
                Case Else
                    Exit Sub
            End Select
            If rsData.EOF = False Then
                varData = rsData.Fields("CorrectionCode").Value
                Select Case True
                    ' Both 0 and 1 show the first option. Saving writes 0 but skips rows holding
                    ' 1, so a stored 1 is kept.
                    Case varData = 0 OrElse varData = 1
                        optCorrectionCode(0).Checked = True
                    Case varData = 2
                        optCorrectionCode(1).Checked = True
                    Case varData = 3
                        optCorrectionCode(2).Checked = True
                End Select
                ' The 0, 8 and −1 mapping mirrors the values UpdateDKdanmarkJournal writes for the
                ' same three options.
                varData = rsData.Fields("DebitingType").Value
                Select Case True
                    Case varData = 0
                        optDKdanmark(0).Checked = True
                    Case varData = 8
                        optDKdanmark(1).Checked = True
                    Case varData = -1
                        optDKdanmark(2).Checked = True
                End Select
                ' A stored 5 is the only value that checks the box; saving writes 5 or 0.
                If rsData.Fields("NewMember").Value = 5 Then
                    chkDKNewMember.CheckState = System.Windows.Forms.CheckState.Checked
                End If

                ' A row with no DKDanmark_ID stays editable. Otherwise the label shows the linked
                ' CreationDate, the panel is locked and Save is hidden.
                If IsDBNull(rsData.Fields("DKDanmark_ID").Value) Then
                    'Not send to DKDanmark 
                    lblBetInfo.Text = lblBetInfo.Text & "   " & LoadResString(2075)
                    fraDKdanmark.Enabled = True
                Else
                    'send DKDanmark
                    varData = sqlGet("Select CreationDate from DKDanmark where DKdanmarkID = " & rsData.Fields("DKDanmark_ID").Value, True, Nothing)
                    lblBetInfo.Text = lblBetInfo.Text & "   " & LoadResString(2074) & " " & varData
                    fraDKdanmark.Enabled = False
                    cmdSave.Visible = False
                End If

            End If
            rsData.Close()
            rsData = Nothing
        End If

        ' Any status other than 1, 2 or 3 selects the first option, matching the 0 that
        ' cmdSaveSEFHP_Click writes for it.
        If OpusLang = 1 And intType = 3 Then
            Dim rsData As New ADODB.Recordset
            rsData.Open("SELECT Status, StatusNote FROM SEPrerequest WHERE SEPrerequestID = " & lngID, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
            If rsData.EOF = False Then
                txtSEFHP.Text = CStr(IkkeNull(rsData.Fields("StatusNote").Value))
                Select Case IkkeNullTall(rsData.Fields("Status").Value)
                    Case 1
                        optSEFHP(1).Checked = True
                    Case 2
                        optSEFHP(2).Checked = True
                    Case 3
                        optSEFHP(3).Checked = True
                    Case Else
                        optSEFHP(0).Checked = True
                End Select
            End If
            rsData.Close()
            rsData = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Turns the options into stored codes and updates the DKdanmarkJournal rows of the matching
    ''' journal rows; intType 3 updates nothing. With no debiting option checked, −1 is written;
    ''' with no correction option checked, the default 0 is written.
    ''' </summary>
    Private Sub UpdateDKdanmarkJournal()
        Dim intDebitingType As Short
        Dim intCorrectionCode As Short
        Dim intNewMember As Short

        Select Case True
            Case optDKdanmark(0).Checked
                intDebitingType = 0
            Case optDKdanmark(1).Checked
                intDebitingType = 8
            Case optDKdanmark(2).Checked
                intDebitingType = -1
            Case Else
                intDebitingType = -1
        End Select

        Select Case True
            Case optCorrectionCode(0).Checked
                intCorrectionCode = 0
            Case optCorrectionCode(1).Checked
                intCorrectionCode = 2
            Case optCorrectionCode(2).Checked
                intCorrectionCode = 3
        End Select
        If chkDKNewMember.CheckState = System.Windows.Forms.CheckState.Checked Then
            intNewMember = 5
        Else
            intNewMember = 0
        End If
        If intType = 1 Then
            ' Type 1 covers the journal rows whose FaktID is lngID.
            AdoCon.Execute("Update DKdanmarkJournal set DebitingType = " & intDebitingType & ", NewMember = " & intNewMember & " WHERE Journal_ID IN (select ID from journal where FaktID = " & lngID & ")")

            ' Rows whose CorrectionCode is 1 are excluded, so this update never overwrites that
            ' value.
            AdoCon.Execute("Update DKdanmarkJournal set CorrectionCode = " & intCorrectionCode & " WHERE Journal_ID IN (select ID from journal where FaktID = " & lngID & ") AND (CorrectionCode <> 1 OR CorrectionCode IS Null)")

        ElseIf intType = 2 Then
            ' Type 2 covers the journal rows with BetID equal to lngID, except those with KODE
            ' 2000.
            AdoCon.Execute("Update DKdanmarkJournal set DebitingType = " & intDebitingType & ", NewMember = " & intNewMember & " WHERE Journal_ID IN (select ID from journal where BetID = " & lngID & " AND KODE <> " & 2000 & ")")

            AdoCon.Execute("Update DKdanmarkJournal set CorrectionCode = " & intCorrectionCode & " WHERE Journal_ID IN (select ID from journal where BetID = " & lngID & " AND KODE <> " & 2000 & ") AND (CorrectionCode <> 1 OR CorrectionCode IS Null)")
        End If
    End Sub


    ''' <summary>
    ''' On Error Resume Next lets one failing resource lookup skip only its own control while the
    ''' rest are still labelled.
    ''' </summary>
    Private Sub Translate()
        On Error Resume Next
        LukkPB.Text = LoadResString(2069)
        toolTip.SetToolTip(cmdPrint, LoadResString(2070))
        fraDKdanmark.Text = LoadResString(7002)
        fraDKSend.Text = LoadResString(4387)
        optDKdanmark(0).Text = LoadResString(49)
        optDKdanmark(1).Text = LoadResString(4389)
        optDKdanmark(2).Text = LoadResString(4390)
        fraDKCorrectionCode.Text = LoadResString(4388)
        optCorrectionCode(0).Text = LoadResString(4391)
        optCorrectionCode(1).Text = LoadResString(4392)
        optCorrectionCode(2).Text = LoadResString(4393)
        chkDKNewMember.Text = LoadResString(2071)
        cmdSave.Text = LoadResString(42) 'Save
        cmdSaveSEFHP.Text = LoadResString(42)
    End Sub

    ''' <summary>
    ''' Editing the note makes the SE status savable, but not while SettInfo fills it during Load.
    ''' </summary>
    Private Sub txtSEFHP_TextChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles txtSEFHP.TextChanged
        Try
            If bLoading = False Then
                cmdSaveSEFHP.Enabled = True
            End If
        Catch ex As Exception
            VisErr(Me, ex, "FaktHist.txtSEFHP_TextChanged")
        End Try
    End Sub


End Class
End Namespace
