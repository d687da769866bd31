' Shows which claim types apply to the current patient. It first clears and disables the type
' option buttons and the form fields. It then reads distinct Fordeling, Debitering and Refusjon
' values from Journal, filtered by record, patient, sub-form, status and excluded IDs. Each
' numeric Fordeling it finds enables the matching option button. Finally it selects a type, or
' closes the form when none applies. It uses its own ADODB connection built from AdoCon's
' connection string.
Imports VB = Microsoft.VisualBasic
Imports ADODB.DataTypeEnum
Imports Microsoft.VisualBasic.Compatibility
Imports System.Math

Partial Friend Class frmNOTrygdSoknad
    Inherits OPUS.UI.General.frmBase

#Region "Windows Form Designer generated code "
#End Region

    Private Sub VisTyper(ByVal RegningID As Integer)
        Dim lVal As Integer
        Dim Beh As Integer
        Dim maksVal As Integer
        Dim rs As ADODB.Recordset
        Dim CN As ADODB.Connection
        Dim SQL As String = ""
        Dim IdSQL As String = ""
        Dim UnderSkjemaSQL As String = ""
        Dim StatusSQL As String = ""
        Dim F4SQL As String = ""
        Dim TaMedSQL As String = ""

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        ' Option buttons 2–10 and 14–15 start unchecked and disabled, so only types returned by
        ' the query become selectable; indices 11–13 are not touched here.
        For lVal = 2 To 10
            optType(lVal).Checked = False
            optType(lVal).Enabled = False
        Next lVal

        For lVal = 14 To 15
            optType(lVal).Checked = False
            optType(lVal).Enabled = False
        Next lVal
        ' The free-card boxes stay disabled unless a returned row for 9 or 10 has Debitering "F".
        chkFrikort(9).Enabled = False
        chkFrikort(10).Enabled = False
        optPlanlagtUtfort(0).Checked = True
        chkVedtakTilsagn.CheckState = System.Windows.Forms.CheckState.Unchecked
        txtDiagnose.Text = ""
        txtICD10.Text = ""
        txtBegrunnelse.Text = ""
        chkNyPasient.CheckState = System.Windows.Forms.CheckState.Unchecked
        txtForrigeTannlege.Text = ""
        chkMedfodtLidelse.CheckState = System.Windows.Forms.CheckState.Unchecked
        txtAnmerkninger.Text = ""
        txtBehAlternativer.Text = ""
        For lVal = 0 To 3
            chkVedlegg(lVal).CheckState = System.Windows.Forms.CheckState.Unchecked
        Next lVal
        txtVedlegg.Text = ""
        txtBeskrivelse.Text = ""
        txtTilstandVedUS.Text = ""
        chkDefekt.CheckState = System.Windows.Forms.CheckState.Unchecked
        txtDefekt.Text = ""
        chkEndo.CheckState = System.Windows.Forms.CheckState.Unchecked
        txtEndo.Text = ""
        txtTannforhold.Text = ""
        txtFremtidigBeh.Text = ""
        txtSum2.Text = ""
        txtSum3.Text = ""
        txtSum4.Text = ""
        ' The connection is closed on both exit paths, the early return and the normal end.
        CN = New ADODB.Connection
        CN.ConnectionString = AdoCon.ConnectionString
        CN.Open()
        ' A positive RegningID limits rows to that journal entry's TVRID. If that TVRID is zero,
        ' the method returns with every type disabled and none selected. Otherwise only rows
        ' without a TVRID qualify.
        If RegningID > 0 Then
            Dim lTVRID As Integer
            lTVRID = CInt(sqlGet("SELECT TVRID FROM Journal WHERE ID = " & RegningID, False, CN))
            If lTVRID <> 0 Then
                UnderSkjemaSQL = " AND Journal.TVRID = " & lTVRID
            Else
                CN.Close()
                CN = Nothing
                System.Windows.Forms.Cursor.Current = Cursors.Default
                Exit Sub
            End If
        Else
            UnderSkjemaSQL = " AND Journal.TVRID IS NULL"
        End If
        F4SQL = " AND Fordeling IN ('4')"
        ' For planned treatment only rows with status 'P' count.
        If Planlagt Then
            StatusSQL = " AND STATUS = 'P'"
        Else
            StatusSQL = ""
        End If

        ' An empty CSV from m_IkkeTaMed adds no exclusion clause.
        SQL = CSVFromCol(m_IkkeTaMed)
        If SQL <> "" Then TaMedSQL = " AND ID NOT IN (" & SQL & ")"

        ' Because of ORDER BY Fordeling, the first numeric row sets maksVal, so it holds the
        ' lowest Fordeling found, not the highest.
        IdSQL = "SELECT DISTINCT Fordeling, Debitering, Refusjon FROM Journal WHERE RID = " & pubCID & " AND PID = " & GLBPID & " AND Kode > 0 AND Skjult = 0 AND Kode NOT IN (32000,32001,22400,22301,22304) AND (NOT Hon IS NULL OR NOT FKHon IS NULL OR NOT FKHon1 IS NULL)" & UnderSkjemaSQL & F4SQL & StatusSQL & TaMedSQL & " AND TSID IS NULL ORDER BY Fordeling, Refusjon"
        rs = New ADODB.Recordset
        rs.Open(IdSQL, CN, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        maksVal = 0
        Beh = 0
        Do While Not rs.EOF
            If IsNumeric(rs.Fields("Fordeling").Value) Then
                lVal = CInt(rs.Fields("Fordeling").Value)
                ' Beh keeps the previously chosen m_SoknType only if that type still appears in
                ' the results.
                If m_SoknType = lVal Then Beh = lVal
                If maksVal = 0 Then maksVal = lVal

                optType(lVal).Enabled = True
                If lVal <> 4 AndAlso (lVal = 9 OrElse lVal = 10) Then
                    ' Any other Debitering unchecks the box but leaves it disabled from the reset
                    ' above.
                    If IkkeNull(rs.Fields("Debitering").Value) = "F" Then
                        chkFrikort(lVal).CheckState = System.Windows.Forms.CheckState.Checked
                        chkFrikort(lVal).Enabled = True
                    Else
                        chkFrikort(lVal).CheckState = System.Windows.Forms.CheckState.Unchecked
                    End If
                End If
            End If
            rs.MoveNext()
        Loop
        rs = Nothing

        CN.Close()
        CN = Nothing

        System.Windows.Forms.Cursor.Current = Cursors.Default

        ' Selection order is the current type first, then the first type found. If neither exists
        ' and the form is already loaded, it closes.
        If Beh > 0 Then
            optType(Beh).Checked = True
        ElseIf maksVal > 0 Then
            optType(maksVal).Checked = True
        ElseIf bLoaded Then
            Me.Close()
        End If

        ' Lets pending window messages, such as repaints from the control changes, run before
        ' returning.
        System.Windows.Forms.Application.DoEvents()
    End Sub

End Class
