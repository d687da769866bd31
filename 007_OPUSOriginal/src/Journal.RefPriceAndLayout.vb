Option Strict Off
Option Explicit On

Imports log4net
Imports Rallavik.BusinessLogic
Imports Rallavik.ERecept
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Imports OPUS.[Global]
Imports OPUS.UI.General.UserMessage

Imports OPUS.UI

Partial Public Class Journal
	Inherits OPUS.UI.General.frmBase

	'EV-125245-->
	'EV-125245<--

#Region "Updating values for Refprice change"

    Public Sub UpdateOldPlanedValues(ByVal currentInsuranceList As Guid, ByRef row As ADODB.Fields, ByRef id As Integer)
        'Do nothing with clinic interface
    End Sub

    Public Sub UpdateOldFKHonValues(ByRef row As ADODB.Fields)
        'Do nothing with clinic interface
    End Sub

    ''' <summary>
    ''' Every value sent comes from the current record of objJr.rs, which must be positioned on the
    ''' record being repriced. Guid.Parse throws when InsuranceList_GUID is not a GUID string.
    ''' </summary>
    Public Sub ChangeRefPrice(ByRef row As ADODB.Fields, ByVal elevatedPrice As Boolean)
        Dim ID As Integer = objJr.rs("ID").Value
        Dim diagCode As String = objJr.rs("DiagnosisCode").Value
        Dim takstID As String = objJr.rs("TakstID").Value
        Dim insuranceList As Guid = Guid.Parse(objJr.rs("InsuranceList_GUID").Value)
        Dim refPrice As Decimal = objJr.rs("Hon").Value
        OpusGlobal.Instance.DentalWebService.UpdateJournalRecordSetRefPrice(ID, insuranceList, takstID, diagCode, refPrice, elevatedPrice)
    End Sub

#End Region

    ''' <summary>
    ''' Scrolls so the last row is the first displayed and clears the selection; skipped on an empty
    ''' grid, where the index would be -1.
    ''' </summary>
    Friend Sub PosSS()
        If DV.RowCount > 0 Then
            DV.FirstDisplayedScrollingRowIndex = DV.RowCount - 1
            Me.DeselectGridRows()
        End If
    End Sub

    ''' <summary>
    ''' Resets on Status1 the teeth flagged in TnDirty for 11-18, 21-28, 31-38 and 41-48, then
    ''' clears the flags and the marked surfaces. When TnDirty is Nothing, nothing runs, not even
    ''' ClearMarkedSurfaces.
    ''' </summary>
    Private Sub RensTenner()
		'
		Dim i As Short
		'
		If (Not (TnDirty) Is Nothing) Then
			For i = 11 To 18
				' TnDirty is Short and Option Strict is Off, so True converts to -1 here; only an
				' entry of -1 counts as dirty, and a stored 1 is skipped.
				If (TnDirty(i) = True) Then
					Status1.XReset(i)
				End If
			Next 
			For i = 21 To 28
				If (TnDirty(i) = True) Then
					Status1.XReset(i)
				End If
			Next 
			For i = 31 To 38
				If (TnDirty(i) = True) Then
					Status1.XReset(i)
				End If
			Next 
			For i = 41 To 48
				If (TnDirty(i) = True) Then
					Status1.XReset(i)
				End If
			Next 
			' ReDim without Preserve allocates indices 0 to 88, all 0, which clears every flag at
			' once; the bound must stay at least 48 for the loops above.
			ReDim TnDirty(88)
            Me.JournalStatus1.ClearMarkedSurfaces()
		End If
		
	End Sub
	
	''' <summary>
	''' Sets each tooth caption in the four ranges from GetToothName.
	''' </summary>
	Private Sub SettTLabler()
		'
		Dim i As Short
		'
		For i = 11 To 18
			Status1.TnLCaption(i) = GetToothName(i)
		Next 
		For i = 21 To 28
			Status1.TnLCaption(i) = GetToothName(i)
		Next 
		For i = 31 To 38
			Status1.TnLCaption(i) = GetToothName(i)
		Next 
		For i = 41 To 48
			Status1.TnLCaption(i) = GetToothName(i)
		Next 
		'
	End Sub
	




    ''' <summary>
    ''' Asks only when the journal row has a record in Cat whose ConfirmationAnswer is not -1; with
    ''' no such record it returns yesDelete without prompting. Every branch assigns a value, so none
    ''' is never returned.
    ''' </summary>
    Private Function DoDeleteCardPaymentByPayTerminal(ByVal journalID As Integer) As DeleteCardPaymentByPayTerminal
        Dim retValue As DeleteCardPaymentByPayTerminal = DeleteCardPaymentByPayTerminal.none
        Dim SQLString As String = ""

        Dim RsBet As New ADODB.RecordsetClass
        SQLString = "SELECT TOP 1 ID FROM Cat WHERE RefID = " & journalID & "and ConfirmationAnswer != -1"
        RsBet.Open(SQLString, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic)
        If RsBet.EOF = False Then
            If ShowWarningQuestion(Me, LoadResString("Journal_Msg_DeletePayTerminalCardPayment") & vbCrLf & vbCrLf & LoadResString(2870)) = System.Windows.Forms.DialogResult.Yes Then
                retValue = DeleteCardPaymentByPayTerminal.yesDelete
            Else
                retValue = DeleteCardPaymentByPayTerminal.noDoNotDelete
            End If
        Else
            retValue = DeleteCardPaymentByPayTerminal.yesDelete
        End If

        RsBet.Close()

        Return retValue
    End Function



    ''' <summary>
    ''' Lays out the journal for the current patient and worker: centres Status1, places the imaging
    ''' panel, sets grid columns by objWkr.KjOrt, objPas.JType and language, and chains the sum
    ''' labels leftward from cmdFinn. Errors go to HandleError.
    ''' </summary>
    Friend Sub ResizeJournal() 'вместо ResizeBehJournal

        Try
            Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            Status1.Visible = False 'Husk at SSTab rutiner ikke må kjøre før Status1 er okkupert med rett pasient
            'UPGRADE_WARNING: Couldn't resolve default property of object kjKasusTekst.Visible. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            kjKasusTekst.Visible = False

            ' / gives a Double that is rounded on assignment. Example: DV.Left 0, DV.Width 801,
            ' Status1.Width 300 gives 400.5 - 150 = 250.5, stored as 250 by banker's rounding.
            Status1.Left = (DV.Left + DV.Width) / 2 - Status1.Width / 2 'Alltid midt i

            Me.PosSpesialist()
            ' ResizeXrayPanel places pic2 and PanelImaging from the current DV.Width and
            ' PanelStatus.Height.
            Me.ResizeXrayPanel()

            'UPGRADE_WARNING: Couldn't resolve default property of object kjKasusTekst.Top. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            kjKasusTekst.Top = 0
            'UPGRADE_WARNING: Couldn't resolve default property of object kjKasusTekst.Left. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            kjKasusTekst.Left = (DV.Left + DV.Width) / 2 - PanelStatus.Width / 2
            'UPGRADE_WARNING: Couldn't resolve default property of object kjKasusTekst.Width. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            'UPGRADE_WARNING: Couldn't resolve default property of object pic2.Width. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            kjKasusTekst.Width = pic2.Width
            'UPGRADE_WARNING: Couldn't resolve default property of object kjKasusTekst.Height. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            'UPGRADE_WARNING: Couldn't resolve default property of object pic2.Height. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            kjKasusTekst.Height = pic2.Height 'Ikke overta litt av Status1 sin underside

            'UPGRADE_WARNING: Couldn't resolve default property of object picU.Width. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            picU.Width = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(Me.ClientRectangle.Width) - VB6.PixelsToTwipsX(picU.Left))
            'UPGRADE_WARNING: Couldn't resolve default property of object picD.Width. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            picD.Width = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(Me.ClientRectangle.Width) - VB6.PixelsToTwipsX(picD.Left))

            ' SettKnapper runs only when height is left below SplitContainer1.Top after pic(2),
            ' and objPas.Code1 is not negative. Example: client height 700, SplitContainer1.Top
            ' 100 and pic(2).Height 150 leave 450.
            If (Me.ClientRectangle.Height - SplitContainer1.Top - pic.Item(2).Height > 0) AndAlso (objPas.Code1 >= 0) Then Me.SettKnapper(iVenstreKnapp)

            'UPGRADE_WARNING: Couldn't resolve default property of object objWkr. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
            If objWkr.KjOrt = False Then
                'Privat/tannlege
                'UPGRADE_WARNING: Couldn't resolve default property of object DV.Columns. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                'UPGRADE_WARNING: Couldn't resolve default property of object DV.Columns.Tn. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                DV.Columns(SSCol.Tn).Width = 20
                DV.Columns(SSCol.Tn).Visible = True
                'UPGRADE_WARNING: Couldn't resolve default property of object DV.Columns.Flate. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                DV.Columns(SSCol.Flate).Width = 40
                DV.Columns(SSCol.Flate).Visible = True
                ' In Danish the Takst column widens to 71 and takes the strProdNo header; other
                ' languages keep their header at width 37.
                Select Case OpusLang
                    Case Language.Danish
                        'UPGRADE_WARNING: Couldn't resolve default property of object DV.Columns.Takst. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                        DV.Columns(SSCol.Takst).Width = 71
                        'UPGRADE_WARNING: Couldn't resolve default property of object DV.Columns.Takst.Header_. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                        DV.Columns(SSCol.Takst).HeaderText = LoadResString("strProdNo")
                    Case Else
                        'UPGRADE_WARNING: Couldn't resolve default property of object DV.Columns. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                        'UPGRADE_WARNING: Couldn't resolve default property of object DV.Columns.Takst. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                        DV.Columns(SSCol.Takst).Width = 37
                End Select
                'UPGRADE_WARNING: Couldn't resolve default property of object DV.Columns.ProductID. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                DV.Columns(SSCol.ProductID).Visible = False
                'UPGRADE_WARNING: Couldn't resolve default property of object DV.Columns.ReferencePrice. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                DV.Columns(SSCol.ReferencePrice).Visible = False
                'UPGRADE_WARNING: Couldn't resolve default property of object DV.Columns.Diagnose. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                DV.Columns(SSCol.Diagnose).Visible = False
                'UPGRADE_WARNING: Couldn't resolve default property of object DV.Columns.Takst. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                'UPGRADE_WARNING: Couldn't resolve default property of object DV.Columns.Takst.Visible. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                DV.Columns(SSCol.Takst).Visible = True
                'UPGRADE_WARNING: Couldn't resolve default property of object DV.Columns.t. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                DV.Columns(SSCol.t).Width = 17
                'UPGRADE_WARNING: Couldn't resolve default property of object DV.Columns.t.Visible. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                DV.Columns(SSCol.t).Visible = True
            Else
                'Kjeveortoped
                If objPas.JType = True Then
                    'Private
                    'UPGRADE_WARNING: Couldn't resolve default property of object DV.Columns. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    'UPGRADE_WARNING: Couldn't resolve default property of object DV.Columns.Tn. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    DV.Columns(SSCol.Tn).Width = 0
                    'UPGRADE_WARNING: Couldn't resolve default property of object DV.Columns.Tn.Visible. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    DV.Columns(SSCol.Tn).Visible = False
                    'UPGRADE_WARNING: Couldn't resolve default property of object DV.Columns.Flate. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    DV.Columns(SSCol.Flate).Width = 0
                    'UPGRADE_WARNING: Couldn't resolve default property of object DV.Columns.Flate.Visible. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    DV.Columns(SSCol.Flate).Visible = False
                    ' Same Takst rule as in the first branch; here the tooth, surface, product,
                    ' diagnosis, reference price and t columns are hidden.
                    Select Case OpusLang
                        Case Language.Danish
                            'UPGRADE_WARNING: Couldn't resolve default property of object DV.Columns.Takst. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                            DV.Columns(SSCol.Takst).Width = 71
                            'UPGRADE_WARNING: Couldn't resolve default property of object DV.Columns.Takst.Header_. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                            DV.Columns(SSCol.Takst).HeaderText = LoadResString("strProdNo")
                        Case Else
                            'UPGRADE_WARNING: Couldn't resolve default property of object DV.Columns.Takst. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                            DV.Columns(SSCol.Takst).Width = 37
                    End Select
                    'UPGRADE_WARNING: Couldn't resolve default property of object DV.Columns.Takst. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    'UPGRADE_WARNING: Couldn't resolve default property of object DV.Columns.Takst.Visible. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    DV.Columns(SSCol.Takst).Visible = True
                    'UPGRADE_WARNING: Couldn't resolve default property of object DV.Columns. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    'UPGRADE_WARNING: Couldn't resolve default property of object DV.Columns.ProductID. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    DV.Columns(SSCol.ProductID).Width = 0
                    'UPGRADE_WARNING: Couldn't resolve default property of object DV.Columns.ProductID. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    DV.Columns(SSCol.ProductID).Visible = False
                    'UPGRADE_WARNING: Couldn't resolve default property of object DV.Columns.Diagnose. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    DV.Columns(SSCol.Diagnose).Width = 0
                    'UPGRADE_WARNING: Couldn't resolve default property of object DV.Columns.Diagnose. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    DV.Columns(SSCol.Diagnose).Visible = False
                    'UPGRADE_WARNING: Couldn't resolve default property of object DV.Columns.ReferencePrice. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    DV.Columns(SSCol.ReferencePrice).Width = 0
                    'UPGRADE_WARNING: Couldn't resolve default property of object DV.Columns.ReferencePrice. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    DV.Columns(SSCol.ReferencePrice).Visible = False
                    'UPGRADE_WARNING: Couldn't resolve default property of object DV.Columns.t. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    DV.Columns(SSCol.t).Width = 0
                    'UPGRADE_WARNING: Couldn't resolve default property of object DV.Columns.t. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    DV.Columns(SSCol.t).Visible = False
                Else
                    'Trygd
                    DV.Columns(SSCol.Tn).Width = 20
                    'UPGRADE_WARNING: Couldn't resolve default property of object DV.Columns.Tn.Visible. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    DV.Columns(SSCol.Tn).Visible = True
                    'UPGRADE_WARNING: Couldn't resolve default property of object DV.Columns.Flate. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    DV.Columns(SSCol.Flate).Width = 40
                    'UPGRADE_WARNING: Couldn't resolve default property of object DV.Columns.Flate.Visible. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    DV.Columns(SSCol.Flate).Visible = True
                    ' Same Takst rule as in the first branch.
                    Select Case OpusLang
                        Case Language.Danish
                            'UPGRADE_WARNING: Couldn't resolve default property of object DV.Columns.Takst. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                            DV.Columns(SSCol.Takst).Width = 71
                            'UPGRADE_WARNING: Couldn't resolve default property of object DV.Columns.Takst.Header_. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                            DV.Columns(SSCol.Takst).HeaderText = LoadResString("strProdNo")
                        Case Else
                            'UPGRADE_WARNING: Couldn't resolve default property of object DV.Columns.Takst. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                            DV.Columns(SSCol.Takst).Width = 37
                    End Select

                    'UPGRADE_WARNING: Couldn't resolve default property of object DV.Columns. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    'UPGRADE_WARNING: Couldn't resolve default property of object DV.Columns.ProductID. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    DV.Columns(SSCol.ProductID).Visible = False
                    'UPGRADE_WARNING: Couldn't resolve default property of object DV.Columns.ReferencePrice. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    DV.Columns(SSCol.ReferencePrice).Visible = False
                    'UPGRADE_WARNING: Couldn't resolve default property of object DV.Columns.Diagnose. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    DV.Columns(SSCol.Diagnose).Visible = False
                    'UPGRADE_WARNING: Couldn't resolve default property of object DV.Columns.Takst. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    'UPGRADE_WARNING: Couldn't resolve default property of object DV.Columns.Takst.Visible. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    DV.Columns(SSCol.Takst).Visible = True
                    'UPGRADE_WARNING: Couldn't resolve default property of object DV.Columns.t. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    DV.Columns(SSCol.t).Width = 17
                    'UPGRADE_WARNING: Couldn't resolve default property of object DV.Columns.t.Visible. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    DV.Columns(SSCol.t).Visible = True
                End If
            End If

            'UPGRADE_WARNING: Couldn't resolve default property of object DV.Columns.Tekst. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            DV.Columns(SSCol.Tekst).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            If GlbSuperBin = True Then
            End If
            'UPGRADE_WARNING: Couldn't resolve default property of object DV.Columns. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            'UPGRADE_WARNING: Couldn't resolve default property of object DV.Columns.Hon. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            lSum.Width = DV.Columns(SSCol.Hon).Width
            'UPGRADE_WARNING: Couldn't resolve default property of object DV.Columns. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            'UPGRADE_WARNING: Couldn't resolve default property of object DV.Columns.Hon. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            lBehSum.Width = DV.Columns(SSCol.Hon).Width
            ' All summary labels take the Hon column's width.
            lFBehSum.Width = lBehSum.Width
            lblPatAvgSum.Width = lBehSum.Width
            lblFKArvodeSum.Width = lBehSum.Width
            lblKarensVal.Width = lBehSum.Width
            ' Labels are chained right to left from cmdFinn, each Left computed from the one set
            ' just before, so these lines must keep their order. Example: cmdFinn.Left 900 and
            ' lSum.Width 80 give lSum.Left 816 and lFSum.Left 816 - lFSum.Width.
            lSum.Left = cmdFinn.Left - lSum.Width - 4
            lFSum.Left = lSum.Left - lFSum.Width
            lBehSum.Left = lFSum.Left - lBehSum.Width
            lFBehSum.Left = lBehSum.Left - lFBehSum.Width
            lblPatAvgSum.Left = lFBehSum.Left - lblPatAvgSum.Width
            lblPatAvg.Left = lblPatAvgSum.Left - lblPatAvg.Width
            lblFKArvodeSum.Left = lblPatAvg.Left - lblFKArvodeSum.Width
            lblFKArvode.Left = lblFKArvodeSum.Left - lblFKArvode.Width
            lblKarensVal.Left = lblFKArvode.Left - lblKarensVal.Width
            lblKarens.Left = lblKarensVal.Left - lblKarens.Width
            ' Placed from lblFKArvode, so its right edge lines up with that of lblKarensVal.
            lblKarensToolTip.Left = lblFKArvode.Left - lblKarensToolTip.Width

            If newGraphics Then
                ' With newGraphics the split container ends where _pic_2 begins.
                SplitContainer1.Height = _pic_2.Top - SplitContainer1.Top
            End If

            Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Catch ex As Exception
            Me.HandleError(ex, "Journal.ResizeJournal")
        End Try

    End Sub

    ''' <summary>
    ''' With movePaneOnly it only recentres pic2, and PanelImaging beside it, when both objPas.KjOrt
    ''' and objWkr.KjOrt are set, and starts no imaging.
    ''' </summary>
    Private Sub ResizeXrayPanel(Optional ByVal movePaneOnly As Boolean = False)
        If movePaneOnly Then
            'modified just slider position
            If objPas.KjOrt AndAlso objWkr.KjOrt Then
                'EV-125245-->
                'if ortho antell ortho and use
                If bDimaxisImaging OrElse bShickImaging OrElse bVisiQuickImaging Then
                    'EV-188282
                    Dim iLeft As Integer = (Me.DV.Width - pic2.Width - PanelImaging.Width - 10) / 2
                    ' Positions are written only when they differ, so repeated calls at an
                    ' unchanged width leave the controls alone.
                    If iLeft <> pic2.Left Then
                        pic2.Left = iLeft
                        PanelImaging.Left = pic2.Right + 10
                    End If
                Else
                    'EV-188282
                    Dim iLeft As Integer = (Me.DV.Width - pic2.Width) / 2
                    If iLeft <> pic2.Left Then
                        pic2.Left = iLeft

                    End If
                End If
                'EV-125245<--
            End If
            Exit Sub
        End If
        Dim picTop As Integer = 0
        Dim intImgCnt As Integer
        PanelStatus.Top = picTop

        'EV-125245-->
        If bDimaxisImaging OrElse bShickImaging OrElse bVisiQuickImaging Then
            ' Imaging starts only for Code1 above 0, while ResizeJournal calls SettKnapper already
            ' at 0.
            If objPas.Code1 > 0 Then
                ' Only the first set flag, in the order Dimaxis, Shick, VisiQuick, is used.
                If bDimaxisImaging Then
                    Call modDigitalNorrador.StartNorrador(Me.Handle.ToInt32, 10, V8Hybrid, "I", True)
                    Call ShowImageList(DxImgCnt)
                ElseIf bShickImaging Then
                    Call ShowImageList(CDR.CdrStudies(objPas.Code1))
                ElseIf bVisiQuickImaging Then
                    Call ShowImageList(intImgCnt)
                End If

            End If
        End If
        'EV-125245<--

        If objPas.KjOrt AndAlso objWkr.KjOrt Then
            If PanelImaging.Height <> PanelStatus.Height Then

                PanelImaging.Height = PanelStatus.Height
            End If

            'EV-125245-->
            'if ortho antell ortho and use
            If bDimaxisImaging OrElse bShickImaging OrElse bVisiQuickImaging Then
                ' Same centring as the movePaneOnly path, with a 10 pixel gap between pic2 and
                ' PanelImaging.
                pic2.Left = (Me.DV.Width - pic2.Width - PanelImaging.Width - 10) / 2
                PanelImaging.Left = pic2.Right + 10
            Else
                pic2.Left = (Me.DV.Width - pic2.Width) / 2
            End If
            'EV-125245<--
        Else
            ' Left is reset only together with Height; when Height is already 388, PanelImaging
            ' keeps whatever Left it has.
            If (PanelImaging.Height <> 388) Then
                'EV-197129
                PanelImaging.Left = 988
                PanelImaging.Height = 388
            End If
        End If
    End Sub

    ''' <summary>
    ''' Norwegian only: voids the rounding lines (Kode 2600) of invoice intFaktID for the current
    ''' patient and returns the sum of their Hon. In other languages it returns 0 and changes
    ''' nothing.
    ''' </summary>
    Private Function ClearRoundingAmount(ByVal intFaktID As Integer, ByVal intBetID As Integer) As Double
        Dim retVal As Double = 0
        Try
            If (OpusLang = Language.Norwegian) Then
                Dim sqlStr As String = ""
                Dim avrund As New ADODB.Recordset
                sqlStr = "SELECT * FROM Journal " & "WHERE FaktID = " & intFaktID & " AND PID=" & GLBPID & " AND Kode = " & 2600
                avrund.Open(sqlStr, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic)
                If avrund.EOF = False Then
                    Do While Not avrund.EOF
                        ' Hon is summed and written into Tekst before it is set to DBNull below,
                        ' so these steps must keep their order. Example: rounding rows of 0.40 and
                        ' -0.15 return 0.25.
                        retVal += avrund("Hon").Value
                        ' Negating Kode to -2600 takes the line out of the Kode = 2600 query, so a
                        ' second call for the same invoice finds nothing and returns 0.
                        avrund("Kode").Value = -1 * avrund("Kode").Value
                        avrund("Tekst").Value = LoadResString(4044) & ": " & avrund("Tekst").Value & "," & LoadResString(4045) & " " & intBetID & " ; " & GetCurrencyString(Utils.TypeOfCoin.OpusCurrencyPound) & " " & CStr(avrund("Hon").Value)
                        avrund("Fakturert").Value = True
                        avrund("Hon").Value = DBNull.Value
                        avrund.Update()
                        avrund.MoveNext()
                    Loop
                End If
                avrund.Close()
                avrund = Nothing
            End If
            ' On an exception this assignment is skipped and the error is passed on to the caller,
            ' while rows already updated stay updated.
            ClearRoundingAmount = retVal
        Catch ex As Exception
            Me.HandleError(ex, "Journal.ClearRoundingAmount")
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Reverses receipt ID: returns False when the terminal prompt or the confirmation is declined,
    ''' True once its journal rows are processed.
    ''' </summary>
    Friend Function RevKvittering(ByRef ID As Integer) As Boolean

        Dim retVal As Boolean
        Dim SQLString As String = ""
        Dim RsBet As ADODB.Recordset

        Dim DoDeletePayment As DeleteCardPaymentByPayTerminal

        DoDeletePayment = DoDeleteCardPaymentByPayTerminal(ID)


        ' noDoNotDelete ends here with False, before any prompt for 4043.
        If DoDeletePayment <> DeleteCardPaymentByPayTerminal.noDoNotDelete Then
            Dim Delete As Boolean = False
            Select Case DoDeletePayment
                Case DeleteCardPaymentByPayTerminal.yesDelete
                    ' yesDelete still needs this second confirmation; any other value deletes
                    ' without asking.
                    If ShowWarningQuestion(Me, LoadResString(4043)) = System.Windows.Forms.DialogResult.Yes Then
                        Delete = True
                    End If
                Case Else
                    Delete = True
            End Select

            If Delete Then

                RsBet = New ADODB.RecordsetClass
                SQLString = "SELECT * FROM Journal " & "WHERE BetID = " & ID & " AND PID=" & GLBPID
                RsBet.Open(SQLString, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic)
                If RsBet.EOF = False Then
                    Select Case OpusLang
                        Case Language.Swedish
                            ' Swedish only, and only when the receipt has journal rows: its Kode
                            ' 32000 rows linked by TVRID are deleted outright, not voided.
                            SQLString = "Delete from journal WHERE TVRID = " & ID & " and KODE = " & 32000
                            modODBC.sqlExecute(SQLString, 0, True)
                    End Select
                    Do While Not RsBet.EOF
                        ' Rounding lines are voided as in ClearRoundingAmount: Kode negated, text
                        ' prefixed, Fakturert set and Hon cleared.
                        If RsBet("Kode").Value = CShort(2600) Then
                            RsBet("Kode").Value = -1 * RsBet("Kode").Value
                            ' The BetID written into the text comes from the current row of
                            ' objJr.rs, not from ID.
                            RsBet("Tekst").Value = LoadResString(4044) & ": " & RsBet("Tekst").Value & "," & LoadResString(4045) & " " & CStr(objJr.rs("BetID").Value) & " ; " & GetCurrencyString(Utils.TypeOfCoin.OpusCurrencyPound) & " " & CStr(RsBet("Hon").Value)
                            RsBet("Fakturert").Value = True : RsBet("Hon").Value = DBNull.Value
                        ElseIf RsBet("Kode").Value = CShort(7500) Or RsBet("Kode").Value = CShort(7501) Or RsBet("Kode").Value = CShort(3400) Then
                            Dim dtmR As Date = sqlGet("Select Dato From Journal Where ID=" & ID, True, Nothing)
                            ' Short Date strings compare the calendar day only, so a row is voided
                            ' here when it is dated the same day as the receipt, whatever the
                            ' time.
                            If VB6.Format(RsBet("Dato").Value, "Short Date") = VB6.Format(dtmR, "Short Date") Then
                                RsBet("Kode").Value = -1 * RsBet("Kode").Value
                                RsBet("Tekst").Value = LoadResString(4044) & ": " & RsBet("Tekst").Value & "," & LoadResString(4045) & " " & CStr(objJr.rs("BetID").Value) & " ; " & GetCurrencyString(Utils.TypeOfCoin.OpusCurrencyPound) & " " & CStr(RsBet("Hon").Value)
                                RsBet("Fakturert").Value = True : RsBet("Hon").Value = DBNull.Value
                            Else
                                ' Rows from another day are not voided but detached from the
                                ' receipt, so they count as unbilled again.
                                RsBet("Fakturert").Value = False : RsBet("BetID").Value = DBNull.Value
                            End If
                        Else
                            ' Every other code is detached the same way, without being voided.
                            RsBet("Fakturert").Value = False : RsBet("BetID").Value = DBNull.Value
                        End If
                        RsBet.Update()
                        RsBet.MoveNext()
                    Loop
                End If
                RsBet.Close()

                ' Runs whenever the deletion was confirmed, even if the receipt had no journal
                ' rows.
                DeleteDivisionPayment(ID, Nothing)
                retVal = True

            End If
            RsBet = Nothing

        Else
            retVal = False
        End If

        Return retVal
    End Function

    Private Function RevInnbet(ByRef lngJRID As Integer, ByRef FaktID As Integer) As Boolean
        ' Reversals must go newest first: any later row (higher ID) on the same invoice with Kode
        ' 2200 and CodeY 2 blocks this one.
        If sqlGet("SELECT COUNT(ID) FROM Journal WHERE " & _
                       "FaktID = " & FaktID & " AND Kode = 2200 AND CodeY = 2 AND ID > " & lngJRID & ";", True, Nothing) > 0 Then
            'UPGRADE_NOTE: Warning was converted to a message box. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="2EED02CB-5C0E-4DC1-AE94-4FAA3A30F51A"'
            ShowWarning(Me, ProjectResources.Journal_RemoveRegressInOrderMsg)
            Return False
        End If
        ' Answering No returns False with nothing changed.
        If ShowWarningQuestion(Me, LoadResString(4042)) = System.Windows.Forms.DialogResult.Yes Then
            ' This runs, and saves its voided rounding lines, before the invoice row is read, so
            ' those lines stay voided even when that row is missing below.
            Dim PlusTransfer As Double
            Try
                PlusTransfer = ClearRoundingAmount(FaktID, IkkeNullTall(objJr.rs("BetID").Value))
            Catch ex As Exception
                Return False
            End Try
            Dim RsBet As New ADODB.Recordset
            RsBet.Open("Select RestBel,Betalt from betaling where ID = " & FaktID, AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
            If RsBet.EOF = False Then
                ' Example: RestBel 200, Hon -300 and PlusTransfer 0.50 give 200 - (-300) - 0.50 =
                ' 499.50.
                RsBet.Fields("RestBel").Value = RsBet.Fields("RestBel").Value - objJr.rs.Fields("Hon").Value - PlusTransfer
                ' Betalt becomes True only when the new RestBel is exactly 0.
                RsBet.Fields("Betalt").Value = (RsBet.Fields("RestBel").Value = 0)
                RsBet.Update()
            Else
                Call ErrFantIkke()
            End If

            ' Reached whether or not the invoice row was found, and the function then returns
            ' True.
            Call modFaktura.DeleteDivisionPayment(lngJRID, Nothing)

            RevInnbet = True
            RsBet.Close()
            RsBet = Nothing
        End If
    End Function
End Class
