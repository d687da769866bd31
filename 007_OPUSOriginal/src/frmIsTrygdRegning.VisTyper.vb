' Works out which refund-type radio buttons a claim form offers, based on journal entries for the
' current clinic and patient that are not yet settled. VisTyper clears the form's inputs and opens
' its own ADO connection from AdoCon's connection string. It then builds one query whose filters
' depend on DirekteOppgjor, an optional application ID and the IDs held in m_IkkeTaMed. Each
' distinct refund value found enables the matching button in the dental or the orthodontic group,
' and the first one is preselected. When nothing qualifies and bLoaded is set, the form closes
' itself.
Imports ADODB
Imports OPUS.BusinessLogic
Imports OPUS.BusinessLogic.Enums.Iceland
Imports OPUS.UI.General
Imports OPUS.UI.Main

Partial Friend Class frmIsTrygdRegning
	Inherits UI.General.frmBase
	
	''' <summary>
	''' Chooses which debit codes the query accepts: when True it takes 'D' rows, otherwise null or
	''' blank ones; both take 'F' rows whose matching fee column is filled.
	''' </summary>
	Public DirekteOppgjor As Boolean
    ''' <summary>
    ''' Journal IDs to leave out of the query, joined into a comma list by CSVFromCol.
    ''' </summary>
    Private m_IkkeTaMed As Collection
    ''' <summary>
    ''' VisTyper closes the form on finding no refund type only when this is set.
    ''' </summary>
    Private bLoaded As Boolean

#Region "Windows Form Designer generated code "
    Public WithEvents txtAnbefaltBeløpTilleggssøknad As UI.General.OpusTextBox
    Public WithEvents txtAnbefaltBeløpTilsagn As UI.General.OpusTextBox
    Public WithEvents chkTilleggssøknad As UI.General.OpusCheckBox
    Public WithEvents chkVedtakTilsagn As UI.General.OpusCheckBox
#End Region

    ''' <summary>
    ''' A SoknadID above zero limits the listing to entries sharing that journal row's TSID; zero or
    ''' less applies no such limit.
    ''' </summary>
    Private Sub VisTyper(ByVal SoknadID As Integer)
        Dim personTypeId As Integer

        Dim rs As Recordset
        Dim db As Connection
        Dim sCSV As String
        'UPGRADE_WARNING: Dim has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="9B7D5ADD-D8FE-4819-A36C-6DEDAF088CC7"'
        Dim IDKrav As Integer
        Dim bIDKravOrtho As Boolean
        Dim strType As Integer
        Dim ITT As OpusIsTreatmentType
        Dim sJournalTjeneste As String
        Dim sFilter As String
        Dim strExclude As String
        Dim sSQL As String

        sJournalTjeneste = ""
        sFilter = ""

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        chkVedtakTilsagn.CheckState = CheckState.Unchecked
        chkTilleggssøknad.CheckState = CheckState.Unchecked
        txtAnbefaltBeløpTilsagn.Text = ""
        txtAnbefaltBeløpTilleggssøknad.Text = ""

        chkTimeMedEnSekretær.CheckState = CheckState.Unchecked
        chkTimeMedEkstraSekretær.CheckState = CheckState.Unchecked

        chkDeloppgjør.CheckState = CheckState.Unchecked
        txtDeloppgjørNummer.Text = ""
        txtBeløpTidligereFakturert.Text = ""

        'Deaktiverer radioknappene
        For i As Short = 1 To 12 Step 1
            ' Every button starts unchecked and disabled, so only types present in the current
            ' result become selectable.
            optType(i).Checked = False
            optType(i).Enabled = False
        Next i
        For i As Short = 1 To optTypeOrtho.UBound Step 1
            optTypeOrtho(i).Checked = False
            optTypeOrtho(i).Enabled = False
        Next i

        db = New Connection
        'UPGRADE_WARNING: Couldn't resolve default property of object db.ConnectionString. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        db.ConnectionString = AdoCon.ConnectionString
        db.Open()

        If SoknadID > 0 Then
            ' A zero TSID ends the method early with every button disabled, after closing the
            ' connection and restoring the cursor.
            personTypeId = modODBC.sqlGet("SELECT TSID FROM Journal WHERE ID = " & SoknadID, False, db)
            If personTypeId = 0 Then
                db.Close()
                db = Nothing
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                Exit Sub
            End If
            sJournalTjeneste = " AND Journal.TSID = " & personTypeId
        End If

        If DirekteOppgjor Then
            sFilter = " AND (Debitering IN ('D') OR (Debitering IN ('F') AND NOT FKHon IS NULL))"
        Else
            sFilter = " AND (Debitering IS NULL OR Debitering IN ('') OR (Debitering IN ('F') AND NOT FKHon1 IS NULL))"
        End If

        ' An empty collection adds no exclusion clause, so no empty IN list is built.
        sCSV = CSVFromCol(m_IkkeTaMed)
        If sCSV = "" Then
            strExclude = ""
        Else
            strExclude = " AND ID NOT IN (" & sCSV & ")"
        End If

        ' Because of the ORDER BY, the row with the lowest Fordeling, then the lowest Refusjon, is
        ' read first.
        sSQL = "SELECT DISTINCT Fordeling, Debitering, Refusjon FROM Journal " &
                        "WHERE RID = " & pubCID &
                        " AND PID = " & GLBPID &
                        " AND Kode > 0 " &
                        "AND (NOT Hon IS NULL OR NOT FKHon IS NULL)" &
                        " AND NOT Fordeling IS NULL" &
                        sFilter & sJournalTjeneste & strExclude &
                        " AND STATUS <> 'P'" &
                        " AND TVRID IS NULL" &
                        " ORDER BY Fordeling, Refusjon"

        rs = New Recordset
        rs.Open(sSQL, db, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)

        Do While Not rs.EOF
            ITT = DataKonv.IkkeNullTall(rs.Fields("Fordeling").Value)
            ' Rows whose refund value is not numeric are skipped.
            If IsNumeric(rs.Fields("Refusjon").Value) Then
                'UPGRADE_WARNING: Couldn't resolve default property of object rs.Fields(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                strType = CInt(rs.Fields("Refusjon").Value)
                ' Only the first positive type is kept. A zero keeps IDKrav at 0 so a later row
                ' can still take it, and bIDKravOrtho records which group that type belongs to.
                If IDKrav = 0 Then
                    IDKrav = strType
                    bIDKravOrtho = (ITT <> OpusIsTreatmentType.Dental)
                End If
                Select Case ITT
                    Case OpusIsTreatmentType.Dental
                        ' Refusjon is used directly as the control-array index, so a value of 5
                        ' enables optType(5), and zero enables nothing.
                        If strType > 0 Then optType(CShort(strType)).Enabled = True
                    Case Else
                        If strType > 0 Then optTypeOrtho(CShort(strType)).Enabled = True
                End Select
            End If
            rs.MoveNext()
        Loop

        rs = Nothing
        db.Close()
        db = Nothing

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        ' The kept type is checked in its own group; for example, IDKrav 2 from a non-dental row
        ' checks optTypeOrtho(2).
        If IDKrav > 0 And bIDKravOrtho Then
            optTypeOrtho(CShort(IDKrav)).Checked = True
        ElseIf IDKrav > 0 Then
            optType(CShort(IDKrav)).Checked = True
        ElseIf bLoaded Then
            Me.Close()
        End If

        ' Processes pending window messages so the new button states are handled before control
        ' returns.
        Application.DoEvents()

    End Sub
End Class
