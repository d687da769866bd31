' Decides which journal rows match the active group filter, builds and acts on the journal grid's
' context menu, and inserts a linked child journal entry. FilterRowOnKode tests a row code and IDs
' against brace-delimited tokens in gruppeVisning. The other methods read and change the current
' row of objJr.rs, which is state shared by every method here. DailyNoticePopup sets menu
' visibility from that row, shows the menu, then acts on the choice found in GLBLong. Its edits
' write back through objJr.rs.Update, add an audit record, and end with VelgFraBase.
Imports System.Data.SqlClient
Imports OPUS.UI.General
Imports OPUS.BusinessLogic.DA
Imports GlobalOpus = OPUS.[Global]

Partial Public Class Journal
    Inherits OPUS.UI.General.frmBase


    ''' <summary>
    ''' Returns True when the row matches at least one token in gruppeVisning. Each token block can
    ''' only set the result to True, so matches combine as OR, in any order. The by-economy and
    ''' by-employee blocks at the end are the exception: they can reset the result to False and so
    ''' override every earlier match. The braces keep tokens apart in the substring tests: "{K}" is
    ''' not found inside "{Kir}".
    ''' </summary>
    Private Function FilterRowOnKode(ByVal lJrKode As Short, ByVal lJrRID As Integer,
                                     ByVal lngActiveBLID As Long, ByVal lJrBID As Integer,
                                     ByVal lngActiveELID As Long, ByVal codeY As Integer,  _
                                     ByVal claimMessageID As Integer) As Boolean

        Dim RowFiltered As Boolean = False

        ' The diagnosis check also needs OpusLang = 1 and the patient's ContactType to equal the
        ' given value. Code 24100 alone does not match.
        If gruppeVisning.Contains("{U}") Then  ' --- Undersokelse
            Select Case lJrKode
                Case 22000 To 22900, 32100
                    RowFiltered = True
            End Select

            ' Diagnoser...
            If OpusLang = 1 Then
                If objPas.ContactType = -32000 And lJrKode = 24100 Then RowFiltered = True
            End If
        End If

        If gruppeVisning.Contains("{I}") Then  ' --- Info
            Select Case lJrKode
                Case 2000, 2100, 2200, 2300       ' --- Vanlig journal info (SafeDental(TM) - Info)
                    RowFiltered = True
            End Select
        End If

        If gruppeVisning.Contains("{E}") Then  ' --- Ekstra
            Select Case lJrKode
                Case 12400, 12401, 12402, 12403     ' --- Utreg. pa. fr.skrivn (Utbetalt, Betalt av pasient, Trekkes, Avkortes)
                    RowFiltered = True
                Case 20900     ' --- Fellesutgifter
                    RowFiltered = True
                Case 21400     ' --- Ekstautgifter
                    RowFiltered = True
                Case 29400, 29401  ' --- Andre utgifter, inntekter
                    RowFiltered = True
                Case 30101   ' --- Trygdeoppgjor
                    RowFiltered = True
            End Select
        End If

        ' A match here also sets _updatePerio as a side effect. Nothing in this method clears it,
        ' so it stays True for later rows.
        If gruppeVisning.Contains("{P}") Then  ' --- Perio
            Select Case lJrKode
                Case 12300, 27000     ' --- Utredning av parodontitt, Opphevet parodontitt
                    _updatePerio = True
                    RowFiltered = True
            End Select
        End If

        If gruppeVisning.Contains("{T}") Then  ' --- Tannlegebehandlinger
            Select Case lJrKode
                Case 12100, 12101     ' --- Taks, kasse
                    RowFiltered = True
                Case 24400, 24401     ' --- Undersokelse (Leppespalte)
                    RowFiltered = True
            End Select
        End If

        If gruppeVisning.Contains("{K}") Then  ' --- Kirurgi
            Select Case lJrKode
                Case 29210 To 29399, 12200, 29200 '--Materiell, Maxi, Kirurgi
                    RowFiltered = True
            End Select
        End If

        ' This token ignores the code. It matches any row whose Files count on the current
        ' recordset row is positive.
        If gruppeVisning.Contains("{At}") Then  ' --- Vedlegg
            If IkkeNullTall(objJr.rs.Fields("Files").Value) > 0 Then
                RowFiltered = True
            End If
        End If

        If gruppeVisning.Contains("{Pr}") Then  ' --- Protesearbeider
            Select Case lJrKode
                Case 20300, 20400, 20500, 20600, 20700, 20800, 21300, 26000, 26100, 26200, 26300, 26400, 26500, 26600
                    RowFiltered = True
            End Select
        End If

        If gruppeVisning.Contains("{Im}") Then  ' --- Implantater
            Select Case lJrKode
                Case 20950, 28200
                    RowFiltered = True
            End Select
        End If

        If gruppeVisning.Contains("{Div}") Then  ' --- Diverse teknikere
            Select Case lJrKode
                Case 2400, 2450, 2500, 2600, 3300, 10300, 10400, 10500, 10600, 12000, 24000, 24100, 24200, 24300, 29201
                    RowFiltered = True
            End Select
        End If

        If gruppeVisning.Contains("{Med}") Then  ' --- Medisinsk
            Select Case lJrKode
                Case 12500, 29000
                    RowFiltered = True
            End Select
        End If

        ' Codes outside the listed ones still match when the active employee is a specialist and
        ' their ELID equals the BID of the current recordset row. This test reads BID from the
        ' recordset, not from lJrBID.
        If gruppeVisning.Contains("{Kir}") Then  ' --- Kirurgisk
            Select Case lJrKode
                Case 12600, 28000, 28100
                    RowFiltered = True
                Case Else
                    If GlobalOpus.OpusGlobal.Instance().ActiveEmployee.Specialist = 1 And GlobalOpus.OpusGlobal.Instance().ActiveEmployee.ELID = objJr.rs.Fields("BID").Value Then
                        RowFiltered = True
                    End If
            End Select

        End If

        If gruppeVisning.Contains("{Tdb}") Then  ' --- Tannregulering diverse
            Select Case lJrKode
                Case 20000, 20100, 20200, 20300, 20400, 20500, 20600, 20700, 20800, 20900, 20950, 21100, 21200, 21300, 21400
                    RowFiltered = True
            End Select
        End If

        If gruppeVisning.Contains("{Prf}") Then  ' --- Proteser
            Select Case lJrKode
                Case 25000  ' --- Tannprotetisk behandling
                    RowFiltered = True
            End Select
        End If

        If gruppeVisning.Contains("{Sal}") Then  ' --- Salg
            Select Case lJrKode
                Case 24600, 25200  ' --- Salg
                    RowFiltered = True
            End Select
        End If

        If gruppeVisning.Contains("{Norrador}") Then  ' --- Rontgen
            Select Case lJrKode
                Case 22110, 25500, 29330, 29240, 29389
                    RowFiltered = True
            End Select
        End If


        If gruppeVisning.Contains("{Tek}") Then  ' --- Teknikk
            Select Case lJrKode
                Case 27500  ' --- Teknikk
                    RowFiltered = True
            End Select
        End If

        If gruppeVisning.Contains("{Kon}") Then  ' --- Konsultasjon
            Select Case lJrKode
                Case 20000, 20100, 20200, 21200, 24500, 29600, 29700, 29800, 29850
                    RowFiltered = True
            End Select
        End If

        If gruppeVisning.Contains("{Ovf}") Then  ' --- Overforingsjournal
            Select Case lJrKode
                Case 32000, 32001, 32003, 32004, 32005  ' --- Prosjektjournal
                    RowFiltered = True
            End Select
        End If

        ' Only codes 32001 and 32005 are considered here, and only while IsInsuranceClaimSubmitted
        ' returns False. That call takes no row argument.
        If gruppeVisning.Contains("{InsuranceClaimSaved}") Then
            If lJrKode = 32001 OrElse lJrKode = 32005 Then
                If IsInsuranceClaimSubmitted() = False Then
                    RowFiltered = True
                End If
            End If
        End If

        If gruppeVisning.Contains("{Txt}") Then  ' --- Txt
            Select Case lJrKode
                Case 3100, 21000  ' --- Txt
                    RowFiltered = True
            End Select
        End If

        If gruppeVisning.Contains("{TMD}") Then  ' --- TMD'
            Select Case lJrKode
                Case 12150, 29100
                    RowFiltered = True
            End Select
        End If

		If gruppeVisning.Contains("{Sick}") Then  ' --- SickLeave'
			Select Case lJrKode
				Case 22910
					RowFiltered = True
			End Select
		End If

		If gruppeVisning.Contains("{Hyg}") Then  ' --- HygieneSupport'
			Select Case lJrKode
				Case 24300
					RowFiltered = True
			End Select
		End If

		If gruppeVisning.Contains("{Beh1}") Then  ' --- Behandlingsplan1
			Select Case lJrKode
				Case 29300  ' --- Behandlingsplan1
					RowFiltered = True
			End Select
		End If

		If gruppeVisning.Contains("{Beh2}") Then  ' --- Behandlingsplan2
			Select Case lJrKode
				Case 29310  ' --- Behandlingsplan2
					RowFiltered = True
			End Select
		End If

		If gruppeVisning.Contains("{Beh3}") Then  ' --- Behandlingsplan3
			Select Case lJrKode
				Case 29320  ' --- Behandlingsplan3
					RowFiltered = True
			End Select
		End If

		If gruppeVisning.Contains("{DivText}") Then  ' --- Diverse Textløkke
			Select Case lJrKode
				Case 29350  ' --- Diverse Text Loekke
					RowFiltered = True
			End Select
		End If

		If gruppeVisning.Contains("{DivMat}") Then  ' --- Matrisbånd
			Select Case lJrKode
				Case 29396  ' --- Matrisbånd
					RowFiltered = True
			End Select
		End If

		If gruppeVisning.Contains("{Bracket}") Then  ' --- Bracket Body
			Select Case lJrKode
				Case 29395  ' --- BracketBody
					RowFiltered = True
			End Select
		End If

		If gruppeVisning.Contains("{Bue}") Then  ' --- Bue
			Select Case lJrKode
				Case 29393  ' --- Bue
					RowFiltered = True
			End Select
		End If

		If gruppeVisning.Contains("{Bond}") Then  ' --- Bond
			Select Case lJrKode
				Case 29394  ' --- Bond
					RowFiltered = True
			End Select
		End If

		If gruppeVisning.Contains("{BehEval}") Then  ' --- Behandlingsanalyse
			Select Case lJrKode
				Case 29200  ' --- Behandlingsanalyse
					RowFiltered = True
			End Select
		End If

		' With both tokens present, the earlier group result is discarded. The row matches only if
		' both lJrRID equals lngActiveBLID and lJrBID equals lngActiveELID.
		If gruppeVisning.Contains("{ByEconomi}") And gruppeVisning.Contains("{ByEmployee}") Then  ' --- Økonomi
			If lJrRID <> lngActiveBLID Or lJrBID <> lngActiveELID Then
				RowFiltered = False
			Else
				RowFiltered = True
			End If
		ElseIf gruppeVisning.Contains("{ByEconomi}") Then  ' --- Økonomi
			' If the IDs differ, the row is excluded even when a group token matched. If they
			' match, the result is forced to True only when "{ByEconomi}" is the whole filter.
			' Otherwise the earlier result stands. For example, with "{U}{ByEconomi}" and code
			' 22000, the row matches when RID equals the active BLID and is excluded when it does
			' not.
			If lJrRID <> lngActiveBLID Then
				RowFiltered = False
			Else
				If gruppeVisning = "{ByEconomi}" Then
					RowFiltered = True
				End If
			End If
		ElseIf gruppeVisning.Contains("{ByEmployee}") Then  ' --- Økonomi
			' This works the same way as the economy case, but compares lJrBID with lngActiveELID.
			If lJrBID <> lngActiveELID Then
				RowFiltered = False
			Else
				If gruppeVisning = "{ByEmployee}" Then
					RowFiltered = True
				End If
			End If

		End If

		Return RowFiltered
	End Function


    ''' <summary>
    ''' Compares only the date parts, in local time. A row dated 23:59 yesterday gives False, and
    ''' one dated 00:01 today gives True.
    ''' </summary>
    Private Function IsJournalRowCreatedToday() As Boolean

        Return CDate(objJr.rs.Fields("Dato").Value).Date = System.DateTime.Now.Date

    End Function



    ''' <summary>
    ''' Despite its name, this builds and shows the journal grid's context menu for the current row,
    ''' then carries out the action chosen there.
    ''' </summary>
    Private Sub DailyNoticePopup()

        Dim msg As String

        Dim objForm As System.Windows.Forms.Form
        Dim scriptText As String
        ' meny ... for skredder.

        SetAllMenuesVisibleFalse()

        mnuAterforJournal.Visible = True

        ' Sign, delete and edit items are offered only while the row has no sign date.
        If objJr.rs.Fields("SignDato").Value Is System.DBNull.Value Then
            If objJr.rs.Fields("Status").Value = "U" Then
                mnuSignJournal.Visible = True
            End If

            ' The edit and delete items appear only for unsigned rows dated within the last 14
            ' days. A row dated 10 days ago gets them; one dated 20 days ago does not.
            If objJr.rs.Fields("Dato").Value > Now.AddDays(-14) Then
                mSlett.Visible = True
                mEndreBeh.Visible = True
                mAEndre.Visible = True
                mAEndreTekst.Visible = True
                If objJr.rs.Fields("Status").Value = "U" Or _
                                    objJr.rs.Fields("Status").Value = "STU" Then
                    mAEndreBehTid.Visible = True
                End If
            End If
        End If

        ShowRowItems()

        mJrGrid.Show(Me, PointToClient(New System.Drawing.Point(Control.MousePosition.X, Control.MousePosition.Y)))

        ' DoEvents lets pending window messages be handled before GLBLong is read. A value of 0
        ' means no action, and then VelgFraBase is skipped as well.
        System.Windows.Forms.Application.DoEvents()
        If GLBLong <> 0 Then
            Select Case GLBLong

                Case 1

                    ' Each case clears GLBLong before acting, so a later call does not repeat the
                    ' action.
                    GLBLong = 0

                    msg = ""
                    Dim selectedRowCount As Integer

                    ' The selection is counted by rows whose Tag is True, not by the grid's own
                    ' selection.
                    For Each row As DataGridViewRow In DV.Rows
                        If row.Tag = True Then selectedRowCount += 1
                    Next

                    ' With exactly one selected row, the prompt quotes that row's text, shortened
                    ' with a limit of 15. With an empty text or several rows, a generic prompt is
                    ' used.
                    If selectedRowCount = 1 Then

                        scriptText = GetShortText(
                        IkkeNull(objJr.rs.Fields("Tekst").Value).ToString(), 15)
                        If scriptText <> "" Then
                            msg = String.Format(LoadResString("str9464"), scriptText)
                        Else
                            msg = LoadResString("str4071")
                        End If
                    Else
                        msg = LoadResString("str4071")
                    End If


                    If UserMessage.ShowWarningQuestion(Me, msg) = System.Windows.Forms.DialogResult.Yes Then
                        SlettLinje()
                    End If

                Case 2
                    GLBLong = 0
                    Dim RadStatus As String

                    RadStatus = CStr(IkkeNull(objJr.rs.Fields("Status").Value))
                    ' Another employee's row can be edited only when its status is STU or STD.
                    ' Otherwise the message is shown and Exit Sub skips VelgFraBase.
                    If (objJr.rs.Fields("BID").Value <> pubWID) And (RadStatus <> "STU" And RadStatus <> "STD") Then
                        UserMessage.ShowInformation(Me, LoadResString(4105))
                        Exit Sub
                    Else
                        Select Case RadStatus
                            ' Statuses not in this list fall through without opening the editor,
                            ' and VelgFraBase still runs.
                            Case "F", "D", "T", "P", "U", "STF", "STD", "STT", "STP", "STU"
                                objForm = New frmEndreJrTxt
                                objForm.ShowDialog()
                                objForm.Dispose()
                        End Select
                    End If
                Case 4

                    GLBLong = 0
                    Dim RadStatus As String

                    RadStatus = CStr(IkkeNull(objJr.rs.Fields("Status").Value))
                    If (objJr.rs.Fields("BID").Value <> pubWID) And (RadStatus <> "STU" And RadStatus <> "STD") Then
                        UserMessage.ShowInformation(Me, LoadResString(4105))
                        Exit Sub
                    Else
                        Dim frm As New frmEndreJrTn()
                        frm.ShowDialog()
                        frm.Dispose()
                    End If
                ' Nothing happens for this value, and GLBLong is not cleared. VelgFraBase still
                ' runs.
                Case 3

                Case 14

                    GLBLong = 0

                    If UserMessage.ShowQuestion(LoadResString("str4117")) = Windows.Forms.DialogResult.Yes Then


                        Dim jrID As Long = objJr.rs.Fields("ID").Value
                        ' The flag is True only when the row's InsuranceSystem equals 200807.
                        Dim vis2008RegelVerk As Boolean = objJr.rs.Fields("InsuranceSystem").Value = 200807
                        Dim result = pAterforJournal(jrID, vis2008RegelVerk, 0, Nothing, -1)

                        ' Both a failed reset and a successful audited reset leave via Exit Sub,
                        ' so VelgFraBase does not run on this path.
                        If result = False Then
                            Exit Sub
                        End If

                        Audit.AddRecord(pubWID, pubCID, GLBPID, clsAudit.AuditTable.Record, _
                                      CType(jrID, Integer), 0, _
                                      clsAudit.AuditType.Update, clsAudit.AuditEvent.ResetDentalRecord, clsAudit.AuditSeverity.High, "Reset Record PatientID " & GLBPID, False)

                        Exit Sub

                    End If

                Case 24
                    GLBLong = 0

                    ' Unlike cases 2 and 4, the status gives no exception here. Only the row's own
                    ' employee may change the treatment date.
                    If objJr.rs.Fields("BID").Value <> pubWID Then

                        UserMessage.ShowInformation(Me, LoadResString(4105))
                        Exit Sub
                    End If

                    'Check if Status is Rolled Back
                    If (RolledBackRecord(CInt(objJr.rs.Fields("ID").Value), Nothing)) Then


                        ' GLBDate is seeded with the current treatment date, or with Dato when
                        ' BehDato is null. This seeds the value the dialog starts from and leaves
                        ' behind.
                        If Not IsDBNull(objJr.rs.Fields("BehDato").Value) Then
                            GLBDate = CDate(objJr.rs.Fields("BehDato").Value)
                        Else
                            GLBDate = CDate(objJr.rs.Fields("Dato").Value)
                        End If

                        Dim Form_frmJrBehTid_1 As New frmJrBehTid

                        Form_frmJrBehTid_1.jrDato = objJr.rs.Fields("Dato").Value
                        Form_frmJrBehTid_1.cmdIdag.Visible = False
                        Form_frmJrBehTid_1.cmdDelete.Visible = True

                        Form_frmJrBehTid_1.ShowDialog()
                        Form_frmJrBehTid_1.Dispose()

                        ' After the dialog, a GLBDate of OA date 0 means there is nothing to
                        ' write. OA date -1 clears BehDato to null. Any other date is stored.
                        If GLBDate <> System.DateTime.FromOADate(0) Then
                            If GLBDate = System.DateTime.FromOADate(-1) Then
                                objJr.rs.Fields("BehDato").Value = System.DBNull.Value
                            ElseIf IsDate(GLBDate) Then
                                objJr.rs.Fields("BehDato").Value = GLBDate
                            End If

                            objJr.rs.Update()

                            Audit.AddRecord(pubWID, pubCID, GLBPID, clsAudit.AuditTable.Record, _
                             CInt(objJr.rs.Fields("ID").Value), 0, _
                             clsAudit.AuditType.Update, clsAudit.AuditEvent.UpdateDentalRecord, clsAudit.AuditSeverity.High, "Update Record Date/Time " & GLBPID, False)

                            ' Resetting to OA date 0 here makes the shared write-back block after
                            ' End Select skip this row. Without it, the rolled-back path would be
                            ' updated and audited twice.
                            GLBDate = System.DateTime.FromOADate(0)

                        End If

                    Else

                        ' For these InsuranceSystem values, frmNoEndreRefusjon is shown instead of
                        ' the date dialog. GLBDate stays set to the seeded date, so the write-back
                        ' block below stores that date unless the form changes GLBDate.
                        Select Case BNum(objJr.rs.Fields("InsuranceSystem").Value)

                            Case 201501, 201601, 201701, 201801, 201901, _
                                    202001, 202101, 202201, 202301, 202401, _
                                    202501, 202601

                                If Not IsDBNull(objJr.rs.Fields("BehDato").Value) Then
                                    GLBDate = CDate(objJr.rs.Fields("BehDato").Value)
                                Else
                                    GLBDate = CDate(objJr.rs.Fields("Dato").Value)
                                End If

                                Dim frm As New frmNoEndreRefusjon
                                If IsDate(objJr.rs.Fields("BehDato").Value) Then
                                    frm.DatoTid = objJr.rs.Fields("BehDato").Value
                                Else
                                    frm.DatoTid = objJr.rs.Fields("Dato").Value
                                End If
                                frm.InsuranceSystem = BNum(objJr.rs.Fields("InsuranceSystem").Value)
                                frm.ShowDialog()
                                frm.Dispose()
                                frm = Nothing

                            Case Else

                                If Not IsDBNull(objJr.rs.Fields("BehDato").Value) Then
                                    GLBDate = CDate(objJr.rs.Fields("BehDato").Value)
                                Else
                                    GLBDate = CDate(objJr.rs.Fields("Dato").Value)
                                End If

                                Dim Form_frmJrBehTid_1 As New frmJrBehTid

                                Form_frmJrBehTid_1.jrDato = objJr.rs.Fields("Dato").Value
                                Form_frmJrBehTid_1.cmdIdag.Visible = False
                                Form_frmJrBehTid_1.cmdDelete.Visible = True

                                Form_frmJrBehTid_1.ShowDialog()
                                Form_frmJrBehTid_1.Dispose()

                        End Select

                    End If

                    ' This write-back serves the non-rolled-back paths. It runs whenever GLBDate
                    ' is not OA date 0 after the dialog, using the same -1 clear rule.
                    If GLBDate <> System.DateTime.FromOADate(0) Then
                        If GLBDate = System.DateTime.FromOADate(-1) Then
                            objJr.rs.Fields("BehDato").Value = System.DBNull.Value
                        ElseIf IsDate(GLBDate) Then
                            objJr.rs.Fields("BehDato").Value = GLBDate
                        End If

                        objJr.rs.Update()

                        Audit.AddRecord(pubWID, pubCID, GLBPID, clsAudit.AuditTable.Record, _
                            CInt(objJr.rs.Fields("ID").Value), 0, _
                            clsAudit.AuditType.Update, clsAudit.AuditEvent.UpdateDentalRecord, clsAudit.AuditSeverity.High, "Update Record Date/Time " & GLBPID, False)

                    End If
                    ' The reset keeps a stale date from carrying into a later call.
                    GLBDate = System.DateTime.FromOADate(0)

            End Select

            VelgFraBase(True, False)
        End If

    End Sub

    Private Sub mnuRecOrthoTreatContInRet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        InsertRecOrthoTreatContInRet()

    End Sub

    ''' <summary>
    ''' Opens the dialog and, on OK, inserts a code 29371 entry and links it to the row that was
    ''' current before the insert. The function returns no value.
    ''' </summary>
    Private Function InsertRecOrthoTreatContInRet()


        Dim idJournadIND As Integer

        Dim mfrm = New frmMottKjeveorto
        Dim res As System.Windows.Forms.DialogResult = mfrm.ShowDialog()
        ' The flag is copied out of the dialog before Dispose, so it survives the form being
        ' released.
        addFilesToKjeveortopediskAvtale = mfrm.addFilesToKjeveortopediskAvtale
        mfrm.Dispose()
        Me.Refresh()
        If res = System.Windows.Forms.DialogResult.OK Then

            ' The parent ID must be read before InitNyJrLn. Afterwards the current recordset row
            ' is the new entry, whose ID the UPDATE below reads.
            idJournadIND = CType(objJr.rs.Fields("ID").Value, Integer) ' Remember the parent

            InitNyJrLn(29371, 0, False, 0, Nothing, _
                       0, 1, Nothing) ' Status 1 ble SKAL VÆRE!


            ' Then link the child to it's parent ID, The idJournadIND
            DatabaseFactory.ExecuteDataSet("UPDATE Journal SET SubID = @SubID WHERE ID = @ID", Nothing, _
                                           New List(Of SqlParameter) From { _
                                               New SqlParameter("@SubID", objJr.rs.Fields("ID").Value), _
                                               New SqlParameter("@ID", idJournadIND)}, _
                                           Nothing, 30, CommandType.Text)  ' Link the child to it's parent

        End If

        ' What did we want again? - Just to refresh the Bridge-screen (based on Txtkode1) here..
        GlobalOpus.OpusGlobal.Instance().DoRefreshDentalForms(Nothing, False, False)
    End Function
End Class
