' Shows a warning banner on the settlement form when the patient's EEA documents do not cover the
' settlement's treatment dates, and holds the OK button disabled for direct settlement while the
' warning applies. ApplyEeaSettlementCheck drives the flow: GetEeaBannerLines gathers the
' patient's ID status, cached open documents and the dates from GetSettlementTreatmentDates. The
' resulting text goes to SetEeaBanner, which creates, resizes or removes the label and calls
' ShiftEeaContent to grow the form and push content down by the same amount. The check reruns when
' the date list selection or the settlement type changes after load.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility
Imports OPUS.BusinessLogic.DA
Imports OPUS.BusinessLogic.DA.ADO
Imports OPUS.BusinessLogic.Entities
Imports OPUS.BusinessLogic.Helpers
Imports OPUS.[Global]
Partial Friend Class frmNOTrygdRegning
	Inherits OPUS.UI.General.frmBase

    ''' <summary>
    ''' Set only for direct settlement; while true, cmdOK_EnabledChanged turns OK off again whenever
    ''' other code enables it.
    ''' </summary>
    Private _eeaBlocksDirectSettlement As Boolean
    ''' <summary>
    ''' Created on first non-empty banner text and disposed when the text becomes empty, so Nothing
    ''' means no banner space is currently reserved.
    ''' </summary>
    Private _eeaBanner As OPUS.UI.General.OpusLabel
    ''' <summary>
    ''' Loaded once on the first check that passes the coverage lock, then reused for every later
    ''' check while the form lives.
    ''' </summary>
    Private _eeaDocuments As IList(Of EeaDocument)

    ''' <summary>
    ''' Column indexes into arrGrid for each grid layout; colInclude is 1 and colDato is 4 in all
    ''' six layouts, so Cols1 indexes read those two columns correctly whatever layout is loaded.
    ''' </summary>
    Private Enum Cols1 As Integer
        colID = 0
        colInclude = 1
        colStat = 2
        colBehNr = 3
        colDato = 4
        colTann = 5
        colTakstnr = 6
        colTimesats = 7
        colTidsforbruk = 8
        colStykkpris = 9
        colAntall = 10
        colBehandling = 11
        colHonorar = 12
    End Enum

    Private Enum Cols2 As Integer
        colID = 0
        colInclude = 1
        colStat = 2
        colBehNr = 3
        colDato = 4
        colBehandling = 5
        colTakstnr = 6
        colTimesats = 7
        colTidsforbruk = 8
        colStykkpris = 9
        colAntall = 10
        colMateriale = 11
        colLabTekn = 12
        colHonorar = 13
    End Enum

    Private Enum Cols3 As Integer
        colID = 0
        colInclude = 1
        colStat = 2
        colBehNr = 3
        colDato = 4
        colTann = 5
        colTidsforbruk = 6
        colTakstnr = 7
        colBehandling = 8
        colHonTakst = 9
        colRefusjon = 10
        colEgenandel = 11
    End Enum

    Private Enum Cols4 As Integer
        colID = 0
        colInclude = 1
        colStat = 2
        colBehNr = 3
        colDato = 4
        colTann = 5
        colTakstnr = 6
        colAntall = 7
        colBehandling = 8
        colHonTakst = 9
        colRefusjon = 10
        colEgenandel = 11
    End Enum

    Private Enum Cols5 As Integer
        colID = 0
        colInclude = 1
        colStat = 2
        colBehNr = 3
        colDato = 4
        colTann = 5
        colTakstnr = 6
        colAntall = 7
        colBehandling = 8
        colHonTakst = 9
        colRefusjon = 10
        colEgenandel = 11
        colUgyldig = 12
    End Enum

    Private Enum Cols6 As Integer
        colID = 0
        colInclude = 1
        colStat = 2
        colBehNr = 3
        colDato = 4
        colTann = 5
        colTakstnr = 6
        colAntall = 7
        colBehandling = 8
        colHonTakst = 9
        colRefusjon = 10
        colEgenandel = 11
        colUgyldig = 12
        colForhoyd = 13
    End Enum

    Private Enum _LinjeTyper As Integer
        IkkeTilbakefort = 0
        Tilbakefort = 1
        Begge = 2
    End Enum

    Private Function GetHenvisningsDato() As Date?
    'Hent alltid ært nyeste henvisningsdato på aktuell diagnose
        Dim dsAns As DataSet

        ' Orders by Dato rather than RefDato, so "newest" means the most recent journal entry
        ' carrying one of the two codes for this PID and BID.
        dsAns = DatabaseFactory.ExecuteDataSet("SELECT TOP 1 RefDato FROM Journal WHERE Kode IN (" & 22151 & ", " & 22150 & ") AND PID = " & GLBPID & " AND BID = " & lBID & " ORDER BY Dato DESC", Nothing, Nothing, Nothing, 30, CommandType.Text)

        'Hent det første oppslaget, etter dato i synkende datoorden
        If dsAns.Tables(0).Rows.Count = 1 AndAlso Not IsDBNull(dsAns.Tables(0).Rows(0).Item("RefDato")) Then
            Return CType(dsAns.Tables(0).Rows(0).Item("RefDato"), Date)
        Else
            ' In a Date? function this yields a null value, both when no row matches and when the
            ' newest row's RefDato is DBNull.
            Return Nothing
        End If
    End Function





    ''' <summary>
    ''' Collect the unique treatment dates relevant to the current settlement.
    ''' Direct settlement: the distinct dates in the date list.
    ''' Otherwise: the distinct dates of the grid rows marked as included (+).
    ''' </summary>
    Private Function GetSettlementTreatmentDates() As List(Of Date)
        Dim dates As New List(Of Date)()
        ' An empty date list falls through to the grid branch even for direct settlement.
        If DirekteOppgjor AndAlso lstDato.Items.Count > 0 Then
            For Each item In lstDato.Items
                Dim eeaDate = CDate(item.ToString()).Date
                If Not dates.Contains(eeaDate) Then dates.Add(eeaDate)
            Next
        ElseIf arrGrid Is Nothing Then
            Return dates
        Else
            ' Only rows marked "+" with a parseable date count; times are dropped with .Date so
            ' two entries on one day give a single date.
            For i As Integer = 0 To arrGrid.UpperBound - 1
                If arrGrid(i, Cols1.colInclude) = "+" AndAlso IsDate(arrGrid(i, Cols1.colDato)) Then
                    Dim eeaDate = CDate(arrGrid(i, Cols1.colDato)).Date
                    If Not dates.Contains(eeaDate) Then dates.Add(eeaDate)
                End If
            Next
        End If
        Return dates
    End Function

    Private Sub SetEeaBanner(bannerText As String)
        ' Space the current banner already occupies, so later shifts move content only by the
        ' change, e.g. an existing 40-pixel banner gives 44; a new height of 60 then shifts by 64
        ' - 44 = 20.
        Dim addedHeight As Integer = If(_eeaBanner Is Nothing, 0, _eeaBanner.Height + 4)
        If bannerText = "" Then
            If _eeaBanner IsNot Nothing Then
                Controls.Remove(_eeaBanner)
                _eeaBanner.Dispose()
                _eeaBanner = Nothing
                ' Undoes the whole reserved space, e.g. -44 for a 40-pixel banner.
                ShiftEeaContent(-addedHeight)
            End If
            Exit Sub
        End If
        If _eeaBanner Is Nothing Then
            _eeaBanner = New OPUS.UI.General.OpusLabel()
            _eeaBanner.Name = "lblEeaBanner"
            _eeaBanner.AutoSize = False
            _eeaBanner.Padding = New Padding(4)
            _eeaBanner.TextAlign = ContentAlignment.MiddleLeft
            _eeaBanner.BackColor = Color.FromArgb(248, 215, 218)
            _eeaBanner.ForeColor = Color.FromArgb(114, 28, 36)
            _eeaBanner.BorderColor = Color.FromArgb(220, 53, 69)
            ' Placed over the general message label's top-left corner; BringToFront below keeps it
            ' drawn above that label.
            _eeaBanner.Location = New Point(lblGeneralMsgForm.Left, lblGeneralMsgForm.Top)
            Controls.Add(_eeaBanner)
        End If
        _eeaBanner.Text = bannerText
        ' Leaves a right margin equal to the left offset.
        Dim bannerWidth As Integer = ClientSize.Width - 2 * _eeaBanner.Left
        Dim preferredHeight As Integer = _eeaBanner.GetPreferredSize(New Size(bannerWidth, 0)).Height
        ' Height follows the wrapped text at this width but never drops below 32.
        _eeaBanner.Size = New Size(bannerWidth, Math.Max(32, preferredHeight))
        ShiftEeaContent((_eeaBanner.Height + 4) - addedHeight)
        _eeaBanner.BringToFront()
    End Sub

    Private Sub ShiftEeaContent(shift As Integer)
        If shift = 0 Then Exit Sub
        ' The form is resized first so its own anchoring handles bottom-anchored controls; the
        ' loop then adjusts only controls anchored to Top.
        ClientSize = New Size(ClientSize.Width, ClientSize.Height + shift)
        For Each ctl As Control In Controls
            If ctl Is _eeaBanner Then Continue For
            If (ctl.Anchor And AnchorStyles.Top) = 0 Then Continue For
            ctl.Top += shift
            ' Controls anchored top and bottom were stretched by the resize, so shrinking them by
            ' the shift keeps their bottom edge where the resize put it.
            If (ctl.Anchor And AnchorStyles.Bottom) <> 0 Then ctl.Height -= shift
        Next
    End Sub

    Private Sub cmdOK_EnabledChanged(sender As Object, e As EventArgs) Handles cmdOK.EnabledChanged
        ' Setting Enabled to False raises this event again, but the condition is then false, so it
        ' stops there.
        If _eeaBlocksDirectSettlement AndAlso cmdOK.Enabled Then cmdOK.Enabled = False
    End Sub


    Private Function GetEeaBannerLines() As IList(Of String)
        Dim p = OpusGlobal.Instance.ActiveCustomerHandler.Data
        Dim idStatus = EeaIdStatusRule.FromPatient(CType(p.BirthDate, Date?), CStr(p.PersonalNo), CBool(p.HasDNumber))
        ' Without an active coverage lock the result is empty, which removes any banner.
        If Not EeaRules.IsCoverageLockActive(idStatus, Date.Today) Then Return New List(Of String)()
        If _eeaDocuments Is Nothing Then
            _eeaDocuments = (New NoPatientEeaDocumentAccessor()).GetOpenDocuments(OpusGlobal.Instance.ActiveCustomer.ActorID)
        End If
        Return EeaMessages.ForSettlementBanner(
            idStatus,
            _eeaDocuments,
            GetSettlementTreatmentDates(),
            Date.Today,
            "dd.MM.yyyy")
    End Function

    ''' <summary>
    ''' Shows a banner when the patient's EEA documents do not cover the
    ''' treatment dates of the settlement, and blocks direct settlement
    ''' (the OK button) while the banner applies.
    ''' Only runs for a new settlement (RegnID = 0).
    ''' </summary>
    Private Sub ApplyEeaSettlementCheck()
        ' Only a new settlement (RegnID 0) is checked.
        If RegnID <> 0 Then Exit Sub
        Try
            Dim bannerLines As IList(Of String) = GetEeaBannerLines()
            If bannerLines.Count > 0 Then
                SetEeaBanner(String.Join(vbCrLf, bannerLines) & vbCrLf & EeaMessages.SettlementBannerClosing)
            Else
                SetEeaBanner("")
            End If
            If DirekteOppgjor Then
                ' Outside direct settlement the flag keeps its earlier value; clearing it here
                ' does not re-enable OK, it only stops the handler from forcing it off.
                _eeaBlocksDirectSettlement = bannerLines.Count > 0
                If _eeaBlocksDirectSettlement Then cmdOK.Enabled = False
            End If
        Catch ex As Exception
            ' Any failure is reported through VisErr and leaves the banner and flag as they were.
            VisErr(Me, ex, "frmNOTrygdRegning.ApplyEeaSettlementCheck")
        End Try
    End Sub

    Private Sub lstDato_SelectedIndexChanged_Eea(sender As Object, e As EventArgs) Handles lstDato.SelectedIndexChanged
        If bLoaded AndAlso DirekteOppgjor Then ApplyEeaSettlementCheck()
    End Sub

    Private Sub optType_CheckedChanged_Eea(sender As Object, e As EventArgs) Handles optType.CheckedChanged, optType08.CheckedChanged
        ' Both buttons raise the event when unchecked too, so only the newly checked one triggers
        ' the check.
        If bLoaded AndAlso Not DirekteOppgjor AndAlso CBool(sender.Checked) Then
            ' Queued with BeginInvoke so the check runs after the current event handling has
            ' finished.
            BeginInvoke(New MethodInvoker(AddressOf ApplyEeaSettlementCheck))
        End If
    End Sub

End Class
