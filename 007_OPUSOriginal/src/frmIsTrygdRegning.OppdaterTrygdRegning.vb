' Form logic that saves the edited claim details back to the database and lets the user pick which
' grid rows to leave out. OppdaterTrygdRegning finds the TKassen row linked from a Journal entry
' and copies the form's checkbox, text and date values into it. In the same transaction it
' rewrites the text of the matching Journal entries, then commits and refreshes the other dental
' forms. Double-clicking a grid row adds or removes that row's ID in the m_IkkeTaMed collection,
' then redraws through VisData with the stored m_DeknType and m_RegnType. The checkbox handlers
' show or hide the date pickers whose values the save reads.
Partial Friend Class frmIsTrygdRegning
    Inherits OPUS.UI.General.frmBase

    ''' <summary>
    ''' A value above zero makes the grid double-click handler exit, so row inclusion can no longer
    ''' be changed.
    ''' </summary>
    Public RegnID As Integer
    ''' <summary>
    ''' Stored so TDBGrid_DoubleClick can pass the same values to VisData when it redraws.
    ''' </summary>
    Dim m_DeknType As Integer
    Dim m_RegnType As Integer
    'UPGRADE_ISSUE: Collection har en ny behandling. Klikk for mer: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A9E4979A-37FA-4718-9994-97DD76ED70A7"'

    Private Enum Cols1
        colID = 0
        colInclude
        colStat
        colBehNr
        colDato
        colTann
        colTakstnr
        colTimesats
        colTidsforbruk
        colStykkpris
        colAntall
        colBehandling
        colHonorar
    End Enum
    Private Enum Cols2
        colID = 0
        colInclude
        colStat
        colBehNr
        colDato
        colBehandling
        colTakstnr
        colTimesats
        colTidsforbruk
        colStykkpris
        colAntall
        colMateriale
        colLabTekn
        colHonorar
    End Enum
    Private Enum Cols3
        colID = 0
        colInclude
        colStat
        colBehNr
        colDato
        colTann
        colTidsforbruk
        colTakstnr
        colBehandling
        colHonTakst
        colRefusjon
        colEgenandel
    End Enum

    ''' <summary>
    ''' Returns the saved TKassen ID, or 0 when RegnType is 0, no row is found, or an error occurs.
    ''' The RegnID parameter is a Journal.ID and hides the public RegnID field inside this function.
    ''' </summary>
    Private Function OppdaterTrygdRegning(ByVal DeknType As Integer, ByVal RegnType As Integer, ByVal RegnID As Integer) As Integer

        Dim mConnection As ADODB.Connection
        Dim mRecordset As ADODB.Recordset
        Dim sSQL As String
        Dim lbPID As Integer
        Dim RegnAv As String
        Dim SMSAuto As String
        Dim RegnRecept As Integer
        Dim lbTVRID As Integer
        Dim lbID As Integer
        Dim utNr As String
        Dim lbTypeNr As String

        On Error GoTo feil

        utNr = ""

        ' Exits before any connection is opened, so the result is the default 0.
        If RegnType = 0 Then
            Exit Function
        End If

        Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor

        mConnection = New ADODB.Connection
        mConnection.ConnectionString = AdoCon.ConnectionString
        mConnection.Open()
        ' The TKassen update and the Journal text updates share this transaction, so the error
        ' path can roll them all back together.
        mConnection.BeginTrans()

        mRecordset = New ADODB.Recordset
        ' A keyset cursor with optimistic locking lets the field assignments below be written back
        ' with Update.
        mRecordset.Open("SELECT TKassen.* FROM Journal LEFT JOIN TKassen ON Journal.TVRID = TKassen.ID WHERE Journal.ID = " & RegnID, mConnection, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

        If mRecordset.EOF = False Then

            'Oppdaterer
            If chkNyPasient.CheckState = CheckState.Checked Then
                mRecordset.Fields("NyPasient").Value = True
                mRecordset.Fields("PasForrigeKommune").Value = DataKonv.TilNull(txtTidlKommune.Text, "")
                mRecordset.Fields("PasForrigeTannlege").Value = DataKonv.TilNull(txtForrigeTannlege.Text, "")
            Else
                mRecordset.Fields("NyPasient").Value = False
                mRecordset.Fields("PasForrigeKommune").Value = ""
                mRecordset.Fields("PasForrigeTannlege").Value = ""
            End If

            ' Diagnosis and ICD10 are stored only for claim types 1, 9, 10, 11 and 12; for other
            ' types these columns keep their old values.
            If (RegnType = 1) Or (RegnType = 11) Or (RegnType = 12) Or (RegnType = 9) Or (RegnType = 10) Then
                mRecordset.Fields("PasDiagnose").Value = DataKonv.TilNull(txtDiagnose.Text, "")
                mRecordset.Fields("PasICD10").Value = DataKonv.TilNull(txtICD10.Text, "")
            End If

            ' When checked, the amount is written only for type 7 and is otherwise left as it was.
            ' When unchecked, both date and amount are cleared.
            If chkVedtakTilsagn.CheckState = CheckState.Checked Then
                mRecordset.Fields("TilsagnDato").Value = cboDatoVedtakTilsagn.Value

                If RegnType = 7 Then
                    mRecordset.Fields("TilsagnBelop").Value = DataKonv.TilNull(txtAnbefaltBeløpTilsagn.Text, "")
                End If
            Else
                mRecordset.Fields("TilsagnDato").Value = System.DBNull.Value
                mRecordset.Fields("TilsagnBelop").Value = System.DBNull.Value
            End If

            If chkTilleggssøknad.CheckState = CheckState.Checked Then
                mRecordset.Fields("TilleggsSoknadDato").Value = cboDatoVedtakTilleggssøknad.Value

                If RegnType = 7 Then
                    mRecordset.Fields("TilleggsSoknadBelop").Value = DataKonv.TilNull(txtAnbefaltBeløpTilleggssøknad.Text, "")
                End If
            Else
                mRecordset.Fields("TilleggsSoknadDato").Value = System.DBNull.Value
                mRecordset.Fields("TilleggsSoknadBelop").Value = System.DBNull.Value
            End If

            If chkDeloppgjør.CheckState = CheckState.Checked Then
                mRecordset.Fields("DelOppgjorNr").Value = DataKonv.TilNull(txtDeloppgjørNummer.Text, "")
                mRecordset.Fields("DelOppgjorTidlFakturert").Value = DataKonv.TilNull(txtBeløpTidligereFakturert.Text, "")
                mRecordset.Fields("DelOppgjorTidlDato").Value = cboDatoForrigeDeloppgjør.Value
            Else
                mRecordset.Fields("DelOppgjorNr").Value = System.DBNull.Value
                mRecordset.Fields("DelOppgjorTidlFakturert").Value = System.DBNull.Value
                mRecordset.Fields("DelOppgjorTidlDato").Value = System.DBNull.Value
            End If

            ' Stored as 0, 1 or 2. The extra-secretary box counts only when the first box is also
            ' checked, so checking it alone still stores 0.
            If chkTimeMedEnSekretær.CheckState = CheckState.Checked Then
                mRecordset.Fields("TimeHonTillegg").Value = 1
                If chkTimeMedEkstraSekretær.CheckState = CheckState.Checked Then
                    mRecordset.Fields("TimeHonTillegg").Value = 2
                End If
            Else
                mRecordset.Fields("TimeHonTillegg").Value = 0
            End If

            mRecordset.Update()
            ' The ID is read after Update, so it reflects the row that was just written.
            OppdaterTrygdRegning = mRecordset.Fields("ID").Value

            lbID = mRecordset.Fields("ID").Value

            ' Closed here so the connection is free for the Execute calls below.
            mRecordset.Close()

            ' Direct settlement updates two Journal entries: one under the current patient
            ' (GLBPID) and one under the PID returned by Svensk.FinnTVRPID(-32000). Code 32001
            ' marks a partial settlement and 32000 a full one.
            If DirekteOppgjor Then

                If chkDeloppgjør.CheckState = CheckState.Checked Then
                    ' lbTypeNr is a String, so the number is stored as "32001" and put into the
                    ' SQL without quotes.
                    lbTypeNr = 32001
                    ' Example: partial settlement number 2 for ID 57 with m_Dekning 1200 gives
                    ' "Direkte deloppgjør 2, ID 57, kr 1200".
                    RegnAv = "Direkte deloppgjør " & txtDeloppgjørNummer.Text & ", ID " & lbID & ", kr " & m_Dekning
                Else
                    lbTypeNr = 32000
                    RegnAv = "Direkte oppgjør, ID " & lbID & ", kr " & m_Dekning
                End If

                ' Only the text passes through SQLFix. The IDs and code are joined in as plain
                ' values, and the match needs Kode, TVRID and PID together.
                sSQL = "UPDATE Journal SET " & _
                       "Tekst = '" & SQLFix(RegnAv) & "' " & _
                       "WHERE Journal.Kode = " & lbTypeNr & " AND " & _
                       "Journal.TVRID = " & lbID & " AND " & _
                       "Journal.PID = " & GLBPID
                ' The second argument receives the number of affected records; the code does not
                ' check it afterwards.
                mConnection.Execute(sSQL, lbPID)

                If chkDeloppgjør.CheckState = CheckState.Checked Then
                    lbTypeNr = 32001
                    ' utNr is set to "" at the start and never changed here, so it adds nothing to
                    ' the text.
                    RegnAv = "Deloppgjør " & DataKonv.TilNull(txtDeloppgjørNummer.Text, "") & " - " & Norsk.NoRefTypeLangTekst(RegnType) & utNr & ", ID " & lbID & " - fra " & objPas.Code1 & " " & objPas.PasENavn & ", " & objPas.PasFNavn & ", kr " & m_Dekning
                Else
                    lbTypeNr = 32000
                    RegnAv = "Oppgjør - " & Norsk.NoRefTypeLangTekst(RegnType) & utNr & ", ID " & lbID & " - fra " & objPas.Code1 & " " & objPas.PasENavn & ", " & objPas.PasFNavn & ", kr " & m_Dekning
                End If

                sSQL = "UPDATE Journal SET " & _
                       "Tekst = '" & SQLFix(RegnAv) & "' " & _
                       "WHERE Journal.Kode = " & lbTypeNr & " AND " & _
                       "Journal.TVRID = " & lbID & " AND " & _
                       "Journal.PID = " & Svensk.FinnTVRPID(-32000)
                mConnection.Execute(sSQL, lbPID)
            Else

                ' Without direct settlement, only the patient's entry with code 22400 is updated,
                ' using "Delregning" or "Regning" text.
                lbTypeNr = CStr(22400)
                If chkDeloppgjør.CheckState = CheckState.Checked Then
                    RegnAv = "Delregning " & txtDeloppgjørNummer.Text & ", ID " & lbID & ", kr " & m_Dekning
                Else
                    RegnAv = "Regning, ID " & lbID & ", kr " & m_Dekning
                End If

                sSQL = "UPDATE Journal SET " & _
                "Tekst = '" & SQLFix(RegnAv) & "' " & _
                "WHERE Journal.Kode = " & lbTypeNr & " AND " & _
                "Journal.TVRID = " & lbID & " AND " & _
                "Journal.PID = " & GLBPID
                mConnection.Execute(sSQL, lbPID)

            End If

        End If

        System.Windows.Forms.Application.DoEvents()

        ' Commits even when no TKassen row was found; in that case nothing has been changed.
        mConnection.CommitTrans()
        mConnection.Close()
        mConnection = Nothing

        System.Windows.Forms.Application.DoEvents()

        Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default

        ' Other open dental forms are refreshed only after a successful commit.
        OPUS.Global.OpusGlobal.Instance.DoRefreshDentalForms(Nothing, False, False)

        Exit Function

feil:
        ' Clearing the active error with GoTo -1 lets Resume Next take effect. Rollback or Close
        ' may then fail, for example if the connection never opened, and those failures are
        ' ignored.
        VisErr("frmIsTrygdRegning.OppdaterTrygdRegning")
        On Error GoTo -1
        On Error Resume Next
        mConnection.RollbackTrans()
        mConnection.Close()
        mConnection = Nothing

        ' 0 tells the caller the save did not happen.
        OppdaterTrygdRegning = 0

        Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
    End Function

    'UPGRADE_ISSUE: Collection har en ny behandling. Klikk for mer: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A9E4979A-37FA-4718-9994-97DD76ED70A7"'
    Private Sub UpdateCollection(ByRef Col As Collection, ByVal Val_Renamed As Object, ByVal add_Renamed As Boolean)
        On Error GoTo feil

        If add_Renamed Then
            Col.Add(Val_Renamed, CStr(Val_Renamed))
        Else
            Col.Remove(CStr(Val_Renamed))
        End If
        Exit Sub

feil:
        Select Case Err.Number
            Case 457 'Finnes
            Case Else
        End Select

    End Sub

    'UPGRADE_ISSUE: Collection har en ny behandling. Klikk for mer: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A9E4979A-37FA-4718-9994-97DD76ED70A7"'
    Private Function CSVFromCol(ByVal Col As Collection) As String

        ' Joins the items with commas and no spaces. For example, items 3, 7 and 9 give "3,7,9",
        ' and an empty collection gives "".
        Dim CSVStr As String
        Dim Cel As Object
        Dim Sep As Boolean
        CSVStr = ""

        For Each Cel In Col
            If Sep Then
                CSVStr = CSVStr & "," & CStr(Cel)
            Else
                CSVStr = CSVStr & CStr(Cel)
                Sep = True
            End If
        Next Cel

        CSVFromCol = CSVStr

    End Function

    ''' <summary>
    ''' Same add/remove-by-string-key pattern, applied to m_IkkeTaMed. A duplicate add or a missing
    ''' remove is ignored, so double-clicking the same row again cannot fail.
    ''' </summary>
    Private Sub OppdaterIkkeTaMed(ByVal ID As Integer, ByVal add_Renamed As Boolean)
        On Error GoTo feil

        If add_Renamed Then
            m_IkkeTaMed.Add(ID, CStr(ID))
        Else
            m_IkkeTaMed.Remove(CStr(ID))
        End If
        Exit Sub

feil:
        Select Case Err.Number
            Case 457 'Finnes
            Case Else
        End Select

    End Sub

    ''' <summary>
    ''' A "+" in the include column means the row is currently included, so its ID is added to the
    ''' exclusion set. Any other value removes the ID, which includes the row again.
    ''' </summary>
    Private Sub TDBGrid_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TDBGrid.DoubleClick

        If RegnID > 0 Then Exit Sub
        If IsNumeric(TDBGrid.DestinationRow) Then
            TDBGrid.Row = TDBGrid.DestinationRow
            'Rad kan være merket
            If TDBGrid.Columns(Cols1.colInclude).Value = "+" Then
                OppdaterIkkeTaMed(DataKonv.IkkeNullTall(TDBGrid.Columns(0).Value), True)
            Else
                OppdaterIkkeTaMed(DataKonv.IkkeNullTall(TDBGrid.Columns(0).Value), False)
            End If
        End If
        ' Runs even when DestinationRow is not numeric, so the grid is redrawn on every
        ' double-click unless RegnID is set.
        VisData(m_DeknType, m_RegnType)
    End Sub

    ''' <summary>
    ''' Shows the date picker only when the box is checked; the save reads that date only in the
    ''' checked case.
    ''' </summary>
    Private Sub chkVedtakTilsagn_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkVedtakTilsagn.CheckStateChanged
        If chkVedtakTilsagn.CheckState = CheckState.Checked Then
            cboDatoVedtakTilsagn.Visible = True
        Else
            cboDatoVedtakTilsagn.Visible = False
        End If
    End Sub

    Private Sub chkTilleggssøknad_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkTilleggssøknad.CheckStateChanged
        If chkTilleggssøknad.CheckState = CheckState.Checked Then
            cboDatoVedtakTilleggssøknad.Visible = True
        Else
            cboDatoVedtakTilleggssøknad.Visible = False
        End If
    End Sub

    Private Sub chkDeloppgjør_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkDeloppgjør.CheckStateChanged
        If chkDeloppgjør.CheckState = CheckState.Checked Then
            cboDatoForrigeDeloppgjør.Visible = True
        Else
            cboDatoForrigeDeloppgjør.Visible = False
        End If
    End Sub

End Class
