' Creates a new application row in TSoknad from the form's fields, adds a Journal entry that
' points to it, and links the journal rows marked in arrGrid to that application. All database
' work runs in one transaction on a private connection, so the application row, its Journal entry
' and the links are either committed together or rolled back together. The function returns the
' new Journal entry's ID. It returns 0 when no type is given, when a selected journal row is
' already linked, when the lookup fails, or when any error occurs.
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports OPUS.Resources
Imports OPUS.General
Imports OPUS.UI.General
Imports OPUS.Rome.Service
Imports ADODB
Imports Rallavik.BusinessLogic
Imports OPUS.[Global]
Partial Friend Class frmIsTrygdSoknad
  Inherits frmBase

  Private Function NyTrygdSoknad(ByVal SoknadType As Integer, ByVal SkjemaType As Integer) As Integer
    Dim FilNavn As String
    Dim raSk As Recordset
    Dim OppdragsNr As String
    Dim con As Connection
    Dim strItem As String
    Dim SQL As String
    Dim i As Integer
    Dim TSID As Integer
    Dim Teller As Boolean

    On Error GoTo Feil

    ' SoknadType 0 returns the Integer default 0 without touching the database.
    If SoknadType = 0 Then
      Exit Function
    End If

    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

    '-- Gyldig type søknad...
    con = New Connection
    ' A separate connection is used so the transaction covers only this work and not the shared
    ' AdoCon.
    con.ConnectionString = AdoCon.ConnectionString
    con.Open()
    con.BeginTrans()

    raSk = New Recordset

    ' The ID = -1 filter opens the table's columns without loading existing rows, as long as no
    ' row has that ID. AddNew then appends a single new row.
    raSk.Open("SELECT * FROM TSoknad WHERE ID = -1", con, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, -1)
    raSk.AddNew()
    raSk.Fields("SoknadType").Value = SoknadType

    If chkVedtakTilsagn.CheckState = System.Windows.Forms.CheckState.Checked Then
      raSk.Fields("TilsagnDato").Value = cboDatoVedtakTilsagn.Value
    Else
      raSk.Fields("TilsagnDato").Value = System.DBNull.Value
    End If

    ' Only the pair 4/4 fills the IA130008 fields. Any other pair, for example SoknadType 4 with
    ' SkjemaType 0, goes to the Else branch and stores SkjemaType as NULL.
    If SoknadType = 4 And SkjemaType = 4 Then
      raSk.Fields("SkjemaType").Value = Norsk.OpusNSoknSkjemaType.IA130008
      ' FilNavn is never initialised, so the concatenation starts from an empty value and the text
      ' begins with a space, e.g. " ved yrkesskade".
      FilNavn = FilNavn & " ved yrkesskade"

      '-- Skjema IA130008
      raSk.Fields("YSkadeDato").Value = dtDatoSkade.Value
      raSk.Fields("YSkadeBeskr1").Value = DataKonv.TilNull(txtBeskrivelse.Text, "")
      raSk.Fields("YSkadeBeskr2").Value = DataKonv.TilNull(txtTilstandVedUS.Text, "")
      raSk.Fields("YSkadeBeskr3").Value = DataKonv.TilNull(txtTannforhold.Text, "")

      ' If the box is unchecked, the description is stored as NULL, so text left in the box is not
      ' saved.
      If chkDefekt.CheckState = System.Windows.Forms.CheckState.Checked Then
        raSk.Fields("YSkadeDefFraFor").Value = True
        raSk.Fields("YSkadeDefFraForBeskr").Value = DataKonv.TilNull(txtDefekt.Text, "")
      Else
        raSk.Fields("YSkadeDefFraFor").Value = False
        raSk.Fields("YSkadeDefFraForBeskr").Value = System.DBNull.Value
      End If

      If chkEndo.CheckState = System.Windows.Forms.CheckState.Checked Then
        raSk.Fields("YSkadeEndoFraFor").Value = True
        raSk.Fields("YSkadeEndoFraForBeskr").Value = DataKonv.TilNull(txtEndo.Text, "")
      Else
        raSk.Fields("YSkadeEndoFraFor").Value = False
        raSk.Fields("YSkadeEndoFraForBeskr").Value = System.DBNull.Value
      End If

      raSk.Fields("YSkadeBeh1").Value = DataKonv.TilNull(txtKonsBeh.Text, "")
      raSk.Fields("YSkadeBeh2").Value = DataKonv.TilNull(txtProtetikk.Text, "")
      raSk.Fields("YSkadeBeh3").Value = DataKonv.TilNull(txtKroneBro.Text, "")
      raSk.Fields("YSkadeBeh4").Value = DataKonv.TilNull(txtKjeveskader.Text, "")
      raSk.Fields("YSkadeBeh5").Value = DataKonv.TilNull(txtOppgave.Text, "")
      raSk.Fields("YSkadeBeh6").Value = DataKonv.TilNull(txtFremtidigBeh.Text, "")
      raSk.Fields("YSkadeVedleggMerknader").Value = DataKonv.TilNull(txtMerknader.Text, "")

    Else

      raSk.Fields("SkjemaType").Value = System.DBNull.Value

      If SoknadType = 8 Then
        '-- Bidrag
        FilNavn = FilNavn & " om bidrag"
      Else
        FilNavn = FilNavn & " om stønad"
      End If

      '-- Skjema IA130009...
      raSk.Fields("PasDiagnose").Value = DataKonv.TilNull(txtDiagnose.Text, "")
      raSk.Fields("PasICD10").Value = DataKonv.TilNull(txtICD10.Text, "")
      raSk.Fields("PasBegrunnelse").Value = DataKonv.TilNull(txtBegrunnelse.Text, "")

      If chkNyPasient.CheckState = System.Windows.Forms.CheckState.Checked Then
        raSk.Fields("PasNy").Value = True
        raSk.Fields("PasForrigeTannlege").Value = DataKonv.TilNull(txtForrigeTannlege.Text, "")
      Else
        raSk.Fields("PasNy").Value = False
        raSk.Fields("PasForrigeTannlege").Value = System.DBNull.Value
      End If

      ' Only type 8 sets PasSistFerdigDato. Other types leave it unset in the new row.
      If SoknadType = 8 Then
        If chkDatoSistFerdig.CheckState = System.Windows.Forms.CheckState.Checked Then
          raSk.Fields("PasSistFerdigDato").Value = dtDatoSistFerdig.Value
        Else
          raSk.Fields("PasSistFerdigDato").Value = System.DBNull.Value
        End If
      End If

      ' This stores the combo's index, not its text. It is -1 when nothing is selected.
      raSk.Fields("PasTannhelse").Value = cboTannhelse.SelectedIndex

      If chkMedfodtLidelse.CheckState = System.Windows.Forms.CheckState.Checked Then
        raSk.Fields("PasMedFodtLidelse").Value = True
      Else
        raSk.Fields("PasMedFodtLidelse").Value = False
      End If

      raSk.Fields("PasMunnHygiene").Value = cboMunnhygiene.SelectedIndex
      raSk.Fields("PasTannStatus").Value = DataKonv.TilNull(txtAnmerkninger.Text, "")

      If chkHjemmesykepleie.CheckState = System.Windows.Forms.CheckState.Checked Then
        raSk.Fields("PasHarHjemmesykepleie").Value = True
      Else
        raSk.Fields("PasHarHjemmesykepleie").Value = False
      End If

      raSk.Fields("PasBehAlternativer").Value = DataKonv.TilNull(txtBehAlternativer.Text, "")

      ' Each of the chkVedlegg indexes 0 to 3 maps to its own boolean column.
      If chkVedlegg(0).CheckState = System.Windows.Forms.CheckState.Checked Then
        raSk.Fields("VedleggNorrador").Value = True
      Else
        raSk.Fields("VedleggNorrador").Value = False
      End If

      If chkVedlegg(1).CheckState = System.Windows.Forms.CheckState.Checked Then
        raSk.Fields("VedleggModeller").Value = True
      Else
        raSk.Fields("VedleggModeller").Value = False
      End If

      If chkVedlegg(2).CheckState = System.Windows.Forms.CheckState.Checked Then
        raSk.Fields("VedleggLegeErklaring").Value = True
      Else
        raSk.Fields("VedleggLegeErklaring").Value = False
      End If

      If chkVedlegg(3).CheckState = System.Windows.Forms.CheckState.Checked Then
        raSk.Fields("VedleggFoto").Value = True
      Else
        raSk.Fields("VedleggFoto").Value = False
      End If

      raSk.Fields("VedleggAnnet").Value = DataKonv.TilNull(txtVedlegg.Text, "")

      If chkPasientSamtykke.CheckState = System.Windows.Forms.CheckState.Checked Then
        raSk.Fields("PasSamtykkeVedtakSendes").Value = True
      Else
        raSk.Fields("PasSamtykkeVedtakSendes").Value = False
      End If

    End If

    ' The ID that the database assigns must be read before Close, while the recordset still holds
    ' the row.
    raSk.Update()

    TSID = raSk.Fields("ID").Value
    raSk.Close()

    ' DoEvents lets the form repaint during the database work.
    System.Windows.Forms.Application.DoEvents()

    ' For example, SoknadType 8 with TSID 57 gives the Journal text " om bidrag, ID 57".
    FilNavn = FilNavn & ", ID " & CStr(TSID)

    '-- Lager oppdragposten
    ' The entry takes the application code 22301, which the print and the line lists look for.
    OppdragsNr = "22301"
    ' The values that follow must stay in the same order as this column list.
    SQL = "INSERT INTO Journal (Kode, Tekst, Fordeling, Debitering, Refusjon, Dato, TSID, BID, RID,User_ID, PID, FKHon1, Fakturert, Status) VALUES ("
    SQL = SQL & OppdragsNr & ", "
    SQL = SQL & "'" & SQLFix(FilNavn) & "', "
    SQL = SQL & "'" & CStr(SoknadType) & "', "

    ' Debitering is set as follows. If Alle is set, it is empty. Under DirekteOppgjor it is 'F' or
    ' 'D'. Otherwise it is empty. For example, SoknadType 9 with chkFrikort(9) checked gives 'F',
    ' and SoknadType 8 gives 'D'.
    If Alle Then
      SQL = SQL & "'" & "', "
    ElseIf DirekteOppgjor Then
      Select Case SoknadType
        Case 9, 10
          If chkFrikort(SoknadType).CheckState = System.Windows.Forms.CheckState.Checked Then SQL = SQL & "'F', " Else SQL = SQL & "'D', "
        Case Else
          SQL = SQL & "'D', "
      End Select
    Else
      SQL = SQL & "'" & "', "
    End If

    SQL = SQL & "NULL, "

    '-- For postgres skal de være med tid også...
    SQL = SQL & DataKonv.sqlDato(Today, False, VB6.Format(Now, "HH:MM:SS")) & ", "
    SQL = SQL & CStr(TSID) & ", "
    SQL = SQL & CStr(pubWID) & ", "
    SQL = SQL & CStr(pubCID) & ", "
    SQL = SQL + OpusGlobal.Instance.ActiveUser.UserID.ToString & ","
    SQL = SQL & CStr(GLBPID) & ", "
    SQL = SQL & "NULL, "
    SQL = SQL & CStr(0) & ", "
    SQL = SQL & "'U')"

    ' The insert runs inside the open transaction, so a rollback below also removes it.
    con.Execute(SQL, , -1)

    '-- Henter tilbake journal-posten(ene)...
    SQL = "SELECT ID FROM Journal WHERE TSID=" & CStr(TSID)
    ' The lookup runs on the same connection, so it sees the uncommitted insert, matched by the
    ' new TSID. A result of 0 is treated as a failure below.
    NyTrygdSoknad = sqlGetNumber(SQL, False, con)

    System.Windows.Forms.Application.DoEvents()

    '-- Kopler journal-postene til søknaden...
    strItem = ""
    ' This collects the column-0 IDs of grid rows whose column 1 is "+". Teller stays False until
    ' the first match, so no leading comma is written. For example, marked rows 12 and 15 give
    ' "12, 15".
    For i = 0 To arrGrid.UpperBound - 1
      If arrGrid.Item(i, 1) = "+" Then
        If Teller Then
          strItem = strItem & ", "
        Else
          Teller = True
        End If
        strItem = strItem & arrGrid.Item(i, 0)
      End If
    Next i

    '-- Testing av om alle er ledige...
    SQL = "SELECT COUNT(*) FROM Journal WHERE TSID IS NOT NULL AND ID IN(" & strItem & ")"
    ' The check runs inside the transaction, before any link is written. If any selected row
    ' already has a TSID, the rollback discards the new TSoknad and Journal rows as well.
    If sqlGetNumber(SQL, False, con) > 0 Then
      UserMessage.ShowWarning(Me, "En eller flere av journalpostene er allerede tatt med på søknad" & vbCrLf & "Oppretting av søknad avbrytes og data leses inn på nytt")
      NyTrygdSoknad = 0
      con.RollbackTrans()
    ElseIf NyTrygdSoknad = 0 Then
      UserMessage.ShowWarning(Me, "Oppretting av søknad mislyktes" & vbCrLf & "Data leses inn på nytt")
      con.RollbackTrans()
    Else
      ' The links are written and committed only when every selected row is still free and the
      ' Journal lookup succeeded.
      SQL = "UPDATE Journal SET TSID = " & CStr(TSID) & " WHERE ID IN(" & strItem & ")"
      con.Execute(SQL)
      con.CommitTrans()
    End If

    con.Close()
    'UPGRADE_NOTE: Object con may not be destroyed until it is garbage collected.
    con = Nothing

    System.Windows.Forms.Application.DoEvents()
    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    ' The dental forms are refreshed after both commit and rollback, so they reload the current
    ' data.
    OpusGlobal.Instance().DoRefreshDentalForms(Nothing, False, False)

    ' This prevents the success path from falling into the error handler.
    Exit Function

Feil:
    ' Any runtime error above jumps here, and the error is reported under this function's name.
    VisErr("frmIsTrygdSoknad.NyTrygdSoknad")

    ' GoTo -1 clears the active error, so Resume Next can take effect. The rollback and close may
    ' then fail silently, for example when the connection never opened.
    On Error GoTo -1
    On Error Resume Next
    con.RollbackTrans()
    con.Close()
    'UPGRADE_NOTE: Object con may not be destroyed until it is garbage collected.
    con = Nothing

    ' Returning 0 makes an error look the same to callers as the abort paths.
    NyTrygdSoknad = 0

    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

  End Function

End Class
