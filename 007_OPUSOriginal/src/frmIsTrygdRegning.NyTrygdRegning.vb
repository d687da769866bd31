' Creates a new bill or settlement record for the journal rows selected in the grid, all inside
' one ADODB transaction. NyTrygdRegning adds a TKassen row filled from the form's checkboxes and
' fields. It then writes one or two Journal rows tagged with that row's new ID and links the
' selected grid rows to the same ID. The grid array and m_Dekning are read as form state. A check
' for rows that are already linked decides between commit and rollback, and the dental forms are
' refreshed afterwards either way.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmIsTrygdRegning
    Inherits OPUS.UI.General.frmBase

    ''' <summary>
    ''' Amount written both into the journal texts and into the Hon/FKHon/FKHon1 columns, negated on
    ''' the rows tagged with GLBPID and positive on the second direct-settlement row.
    ''' </summary>
    Private m_Dekning As Double
    ''' <summary>
    ''' Grid data: column 0 holds journal IDs (they go into the ID IN list) and column 1 holds "+"
    ''' for rows the user selected.
    ''' </summary>
    Private arrGrid As OPUS.Rome.Service.OPUSXarrayDB

    ''' <summary>
    ''' Its Value is stored as TilsagnDato, but only when chkVedtakTilsagn is checked.
    ''' </summary>
    Public WithEvents cboDatoVedtakTilsagn As OPUS.UI.General.OpusDateTimePickerNullable
    ''' <summary>
    ''' Its Value is stored as TilleggsSoknadDato, but only when chkTilleggssøknad is checked.
    ''' </summary>
    Public WithEvents cboDatoVedtakTilleggssøknad As OPUS.UI.General.OpusDateTimePickerNullable


    '-------------------------------------------------
    'Funksjon: Setter korrekt dato, sender melding til
    '   global sub og kutter gjeldende journalposter.
    '-------------------------------------------------
    Private Function NyTrygdRegning(ByVal DeknType As Integer, ByVal RegnType As Integer) As Integer

        ' Any runtime error jumps to Feil, which rolls back, closes the connection and returns 0.
        On Error GoTo Feil

        Dim TVRID As Integer
        Dim strSQLFordeling As String
        Dim txtTekst As String
        Dim txtNr As String
        Dim ValgteTVR As String
        Dim Rad As Integer


        ' RegnType 0 returns the default 0 before any connection is opened, so nothing is written.
        If RegnType = 0 Then Exit Function

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ' Opens a connection of its own rather than using AdoCon, so the transaction covers every
        ' write below and can be rolled back as a whole.
        Dim Conn As New ADODB.Connection
        Conn.ConnectionString = AdoCon.ConnectionString
        Conn.Open()
        Conn.BeginTrans()

        Dim rs As New ADODB.Recordset

        ' Used to open the TKassen columns for AddNew; the new row is added through this keyset
        ' recordset.
        rs.Open("SELECT * FROM TKassen WHERE ID = -1", Conn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
        rs.AddNew()


        rs.Fields("Regningtype").Value = RegnType
        rs.Fields("DirekteOppgjor").Value = DirekteOppgjor


        If chkNyPasient.CheckState = CheckState.Checked Then
            rs.Fields("NyPasient").Value = True
            rs.Fields("PasForrigeKommune").Value = DataKonv.TilNull(Me.txtTidlKommune.Text, "")
            rs.Fields("PasForrigeTannlege").Value = DataKonv.TilNull(Me.txtForrigeTannlege.Text, "")
        Else
            rs.Fields("NyPasient").Value = False
            rs.Fields("PasForrigeKommune").Value = ""
            rs.Fields("PasForrigeTannlege").Value = ""
        End If

        ' Diagnosis and ICD10 text are stored only for regning types 1, 9, 10, 11 and 12.
        If RegnType = 1 Or RegnType = 11 Or RegnType = 12 Or RegnType = 9 Or RegnType = 10 Then
            rs.Fields("PasDiagnose").Value = DataKonv.TilNull(Me.txtDiagnose.Text, "")
            rs.Fields("PasICD10").Value = DataKonv.TilNull(Me.txtICD10.Text, "")
        End If

        If chkVedtakTilsagn.CheckState = CheckState.Checked Then
            rs.Fields("TilsagnDato").Value = cboDatoVedtakTilsagn.Value
            ' Only type 7 stores an amount alongside the date.
            If RegnType = 7 Then rs.Fields("TilsagnBelop").Value = DataKonv.TilNull(txtAnbefaltBeløpTilsagn.Text, "")
        End If
        If chkTilleggssøknad.CheckState = CheckState.Checked Then
            rs.Fields("TilleggsSoknadDato").Value = cboDatoVedtakTilleggssøknad.Value
            If RegnType = 7 Then rs.Fields("TilleggsSoknadBelop").Value = DataKonv.TilNull(txtAnbefaltBeløpTilleggssøknad.Text, "")
        End If

        If chkDeloppgjør.CheckState = CheckState.Checked Then
            rs.Fields("DelOppgjorNr").Value = DataKonv.TilNull(txtDeloppgjørNummer.Text, "")
            'Enkelte tidl fakturerte kan være i øre, f.eks  1501.25
            rs.Fields("DelOppgjorTidlFakturert").Value = DataKonv.TilNull(txtBeløpTidligereFakturert.Text, "")
            rs.Fields("DelOppgjorTidlDato").Value = cboDatoForrigeDeloppgjør.Value
        End If


        'Time honorar til sekretær/assistent
        If chkTimeMedEnSekretær.CheckState = CheckState.Checked Then
            'Hvis kun en sekretær
            rs.Fields("TimeHonTillegg").Value = 1
            'Ekstra sekretær
            If chkTimeMedEkstraSekretær.CheckState = CheckState.Checked Then
                ' Overrides the 1 set just above, so the result is 0, 1 or 2. A checked extra box
                ' without the first one still gives 0.
                rs.Fields("TimeHonTillegg").Value = 2
            End If
        Else
            rs.Fields("TimeHonTillegg").Value = 0
        End If


        rs.Update()

        'Finner TVRID
        TVRID = rs.Fields("ID").Value
        rs.Close()
        Application.DoEvents()

        '----------------------------
        'Kutter akt.journalposter
        '----------------------------


        'finner ut om recordsettet inneholdt trygderegninger fra før
        ValgteTVR = ""
        Dim Found As Boolean
        ' Builds a comma-separated ID list from the rows marked "+", scanning rows 0 to UpperBound
        ' - 1. Found puts the separator before every ID except the first; for example, IDs 15 and
        ' 27 give "15, 27".
        For Rad = 0 To arrGrid.UpperBound - 1
            If arrGrid(Rad, 1) = "+" Then
                If Found Then
                    ValgteTVR = ValgteTVR & ", "
                Else
                    Found = True
                End If
                ValgteTVR = ValgteTVR & arrGrid(Rad, 0)
            End If
        Next Rad

        ' A direct settlement writes two Journal rows (codes 32000/32001), while a plain bill
        ' writes one row with code 22400.
        If DirekteOppgjor Then
            'Nytt oppgjør
            If chkDeloppgjør.CheckState = CheckState.Checked Then
                txtNr = "32001"
                txtTekst = "Beint hlutauppgjör TR " & txtDeloppgjørNummer.Text & ", ID " & CStr(TVRID) & ", kr " & CStr(m_Dekning)
            Else
                txtNr = "32000"
                txtTekst = "Beint uppgjör TR, ID " & CStr(TVRID) & ", kr " & CStr(m_Dekning)
            End If
            'Fordelingsandelen er feltet Fordeling=trygd/ pas %
            'Debiteringsandelen er resten av trygd/pas
            'Trygderegning uten forskudd
            strSQLFordeling = "INSERT INTO Journal (Kode, Tekst, Fordeling, Debitering, Refusjon, Dato, TVRID, BID, RID,User_ID, PID, Hon, FKHon, Fakturert, Status) VALUES ("
            strSQLFordeling = strSQLFordeling & txtNr & ", "
            strSQLFordeling = strSQLFordeling & "'" & SQLFix(txtTekst) & "', "
            ' DeknType goes into the Fordeling column as a quoted value.
            strSQLFordeling = strSQLFordeling & "'" & DeknType & "', "
            strSQLFordeling = strSQLFordeling & "'D', "
            strSQLFordeling = strSQLFordeling & RegnType & ", "
            strSQLFordeling = strSQLFordeling & DataKonv.sqlDato(Today, False, VB6.Format(Now, "HH:MM:SS")) & ", "
            strSQLFordeling = strSQLFordeling & TVRID & ", "
            strSQLFordeling = strSQLFordeling & pubWID & ", "
            strSQLFordeling = strSQLFordeling & pubCID & ", "
            strSQLFordeling = strSQLFordeling & OPUS.Global.OpusGlobal.Instance().ActiveUser.UserID.ToString() & ","
            strSQLFordeling = strSQLFordeling & GLBPID & ", "
            ' Both Hon and FKHon get the negated amount; Fakturert is 1 on this row and 0 on the
            ' second row.
            strSQLFordeling = strSQLFordeling & -m_Dekning & ", "
            strSQLFordeling = strSQLFordeling & -m_Dekning & ", "
            strSQLFordeling = strSQLFordeling & 1 & ", "
            strSQLFordeling = strSQLFordeling & "'U')"

            Conn.Execute(strSQLFordeling)

            strSQLFordeling = "SELECT ID FROM Journal WHERE TVRID=" & TVRID
            ' Gets the ID of the row just inserted. At this point it is the only Journal row
            ' carrying this TVRID, because the selected rows are linked only after the check
            ' below.
            NyTrygdRegning = sqlGetNumber(strSQLFordeling, False, Conn)

            'Direkte oppgjør
            If chkDeloppgjør.CheckState = CheckState.Checked Then
                txtNr = "32001"
                txtTekst = "Hlutauppgjör TR " & DataKonv.TilNull(txtDeloppgjørNummer.Text, "") & _
                        " - " & Norsk.NoRefTypeLangTekst(RegnType) & ValgteTVR & ", ID " & TVRID & _
                        " - fra " & objPas.Code1 & " " & objPas.PasENavn & _
                        ", " & objPas.PasFNavn & ", kr " & m_Dekning

            Else
                txtNr = "32000"
                txtTekst = "Uppgjör TR - " & Norsk.NoRefTypeLangTekst(RegnType) & ValgteTVR & ", ID " & CStr(TVRID) & _
                        " - fra " & objPas.Code1 & " " & objPas.PasENavn & _
                        ", " & objPas.PasFNavn & ", kr " & CStr(m_Dekning)
            End If
            strSQLFordeling = "INSERT INTO Journal (Kode, Tekst, Fordeling, Debitering, Refusjon, Dato, TVRID, BID, RID,User_ID, PID, Hon, Fakturert, Status) values ("
            strSQLFordeling = strSQLFordeling & txtNr & ", "
            strSQLFordeling = strSQLFordeling & "'" & SQLFix(txtTekst) & "', "
            strSQLFordeling = strSQLFordeling & "'" & DeknType & "', "
            strSQLFordeling = strSQLFordeling & "'D', "
            strSQLFordeling = strSQLFordeling & RegnType & ", "
            strSQLFordeling = strSQLFordeling & DataKonv.sqlDato(Today, False, VB6.Format(Now, "HH:MM:SS")) & ", "
            strSQLFordeling = strSQLFordeling & TVRID & ", "
            strSQLFordeling = strSQLFordeling & pubWID & ", "
            strSQLFordeling = strSQLFordeling & pubCID & ", "
            strSQLFordeling = strSQLFordeling & OPUS.Global.OpusGlobal.Instance().ActiveUser.UserID.ToString() & ","
            ' Unlike the first row, this one takes its PID from FinnTVRPID and a positive amount,
            ' with no FKHon value.
            strSQLFordeling = strSQLFordeling & Svensk.FinnTVRPID(-32000) & ", "
            strSQLFordeling = strSQLFordeling & m_Dekning & ", "
            strSQLFordeling = strSQLFordeling & 0 & ", "
            strSQLFordeling = strSQLFordeling & "'U')"

            Conn.Execute(strSQLFordeling)

            Application.DoEvents()
        Else
            'Nytt trygderegning
            txtNr = CStr(22400)
            If chkDeloppgjør.CheckState = CheckState.Checked Then
                txtTekst = "Hlutareikningur TR " & txtDeloppgjørNummer.Text & ", ID " & CStr(TVRID) & ", kr " & CStr(m_Dekning)
            Else
                txtTekst = "Reikningur SÍ, Nr. " & CStr(TVRID) & ", kr " & CStr(m_Dekning)
            End If
            'Fordelingsandelen er feltet Fordeling=trygd/ pas %
            'Debiteringsandelen er resten av trygd/pas
            'Trygderegning uten forskudd
            strSQLFordeling = "INSERT INTO Journal (Kode, Tekst, Fordeling, Debitering, Refusjon, Dato, TVRID, BID, RID, User_ID, PID, FKHon1, Fakturert, Status) VALUES ("
            strSQLFordeling = strSQLFordeling & txtNr & ", "
            strSQLFordeling = strSQLFordeling & "'" & SQLFix(txtTekst) & "', "
            strSQLFordeling = strSQLFordeling & "'" & DeknType & "', "
            ' Debitering is left as an empty string here, while the direct-settlement rows use
            ' 'D'.
            strSQLFordeling = strSQLFordeling & "'" & "', "
            strSQLFordeling = strSQLFordeling & RegnType & ", "
            strSQLFordeling = strSQLFordeling & DataKonv.sqlDato(Today, False, VB6.Format(Now, "HH:MM:SS")) & ", "
            strSQLFordeling = strSQLFordeling & TVRID & ", "
            strSQLFordeling = strSQLFordeling & pubWID & ", "
            strSQLFordeling = strSQLFordeling & pubCID & ", "
            strSQLFordeling = strSQLFordeling & OPUS.Global.OpusGlobal.Instance().ActiveUser.UserID.ToString() & ","
            strSQLFordeling = strSQLFordeling & GLBPID & ", "
            strSQLFordeling = strSQLFordeling & -m_Dekning & ", "
            strSQLFordeling = strSQLFordeling & 0 & ", "
            strSQLFordeling = strSQLFordeling & "'U')"

            Conn.Execute(strSQLFordeling)

            strSQLFordeling = "SELECT ID FROM Journal WHERE TVRID=" & TVRID
            ' As in the direct branch, this returns the new row's ID, and a 0 result is treated as
            ' failure below.
            NyTrygdRegning = sqlGetNumber(strSQLFordeling, False, Conn)

            Application.DoEvents()
        End If


        ' Counts selected rows that already carry a TVRID. It runs inside the transaction, before
        ' those rows are linked, so only links made earlier are counted.
        strSQLFordeling = "SELECT COUNT(*) FROM Journal WHERE TVRID IS NOT NULL AND ID IN(" & ValgteTVR & ")"

        If sqlGetNumber(strSQLFordeling, False, Conn) > 0 Then
            'Fant eksisterende trengderegning

            OPUS.UI.General.UserMessage.ShowWarning(Me, "En eller flere av journalpostene er allerede tatt med på regning/oppgjør" & vbCrLf & "Regning/oppgjør avbrytes og data leses inn på nytt")
            ' The rollback that follows also removes the new TKassen row and the Journal rows
            ' inserted above.
            NyTrygdRegning = 0

            Conn.RollbackTrans()

        ElseIf NyTrygdRegning = 0 Then

            OPUS.UI.General.UserMessage.ShowWarning(Me, "Oppretting av regning/oppgjør mislyktes" & vbCrLf & "Data leses inn på nytt")
            Conn.RollbackTrans()
        Else


            ' Links every selected journal row to the new record. This is done only after both
            ' checks pass, so a failed attempt leaves no partial links.
            strSQLFordeling = "UPDATE Journal SET TVRID = " & TVRID & " WHERE ID IN(" & ValgteTVR & ")"
            Conn.Execute(strSQLFordeling)


            Conn.CommitTrans()

        End If


        ' Closed on every non-error path, whether the transaction was committed or rolled back.
        Conn.Close()
        Conn = Nothing

        Application.DoEvents()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        ' Runs after commit and after rollback alike, which matches the warnings saying data is
        ' read in again.
        OPUS.Global.OpusGlobal.Instance().DoRefreshDentalForms(Nothing, False, False)

        Return NyTrygdRegning

Feil:
        VisErr("frmIsTrygdRegning.NyTrygdRegning")
        ' Lets the cleanup continue even if there is no open transaction or the connection cannot
        ' be closed.
        On Error Resume Next
        Conn.RollbackTrans()
        Conn.Close()
        Conn = Nothing
        ' Callers get 0 after any error, the same value as the rollback cases above.
        NyTrygdRegning = 0
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        Return NyTrygdRegning

    End Function
End Class
