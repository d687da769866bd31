' Loads the frmTrygdRef window either for an existing TRefSkjema record, matched to its Journal
' row with code 22400, or for a new one when RefID is 0. The Load handler first fills DiagLst from
' the patient's journal and sets up the grid. For an existing record it then rebuilds up to 19
' numbered rows, slots 0 to 18, into VDiagLst, VRefLst and the grid, and it locks the window
' unless the journal date is today and SBID is null. The search buttons pass the chosen ID back
' through GLBLong, and the ICD-10 button reads its result from GLBString and GLBString2. Each
' handler clears or restores those shared globals after reading them.
Option Strict Off
Option Explicit On
Imports OPUS.UI.General
Imports OPUS.Global
Imports OPUS.Kassa
Imports OPUS.BusinessLogic
Imports OPUS.Data.Main
Imports OPUS.Rome.Service
Imports log4net
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmTrygdRef
	Inherits OPUS.UI.General.frmBase
	
	''' <summary>
	''' Creates a new form lazily whenever the cached instance is missing or disposed.
	''' m_InitializingDefInstance is true only while the constructor runs.
	''' </summary>
	Public Shared Property DefInstance() As frmTrygdRef
		Get
			If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
				m_InitializingDefInstance = True
				m_vb6FormDefInstance = New frmTrygdRef()
				m_InitializingDefInstance = False
			End If
			DefInstance = m_vb6FormDefInstance
		End Get
		Set(ByVal Value As frmTrygdRef)
			m_vb6FormDefInstance = Value
		End Set
	End Property
	
	Private Sub AvbrytPB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles AvbrytPB.Click
        Me.Close()
	End Sub

	Private Sub cmdGet_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdGet.Click
		Dim Svar As Integer
		
		' OpenSearchWindow is expected to leave the chosen ID in GLBLong. Saving and restoring the
		' old value lets a change be detected here without the caller's GLBLong being disturbed.
		Svar = GLBLong
        OpenSearchWindow(eventSender, ActorType.PatientPatientAndSupplier, False, False, SearchType.Normal)
		If Svar <> GLBLong Then
			' Egenandel False sends the lookup to the ordinary insurance office. cmdGet2 sets it
			' True for the deductible office.
			Egenandel = False
			HentTK(GLBLong)
		End If
		GLBLong = Svar
	End Sub

	Private Sub cmdGet2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdGet2.Click
		Dim Svar As Integer
		
		Svar = GLBLong
        OpenSearchWindow(eventSender, ActorType.PatientPatientAndSupplier, False, False, SearchType.Normal)
		If Svar <> GLBLong Then
			Egenandel = True
			HentTK(GLBLong)
		End If
		GLBLong = Svar
	End Sub
	
	
	
	Private Sub cmdGet3_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdGet3.Click
		Dim Svar As Integer
		
		Svar = GLBLong
        ' Searches dentists rather than patients or suppliers. A chosen ID fills the
        ' previous-dentist text box through HentTL.
        OpenSearchWindow(eventSender, ActorType.Dentist, False, False, SearchType.Normal)
		If Svar <> GLBLong Then
			HentTL(GLBLong)
		End If
		GLBLong = Svar
	End Sub
	
	Private Sub DiagLst_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles DiagLst.DoubleClick
		If DiagLst.SelectedIndex < 0 Then Exit Sub
		' The limit of 19 matches the numbered slots 0 to 18 that Load reads back. The item's
		' data, a Journal ID, is copied along with its text.
		If VDiagLst.Items.Count < 19 Then
			VDiagLst.Items.Add(New VB6.ListBoxItem(VB6.GetItemString(DiagLst, DiagLst.SelectedIndex), VB6.GetItemData(DiagLst, DiagLst.SelectedIndex)))
		Else
            UserMessage.ShowWarning(Me, "Du kan velge maksimum 19 diagnoselinjer")
		End If
	End Sub
	
	Private Sub frmTrygdRef_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Click
		
	End Sub

	Private Sub frmTrygdRef_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		
        Dim tekst As String
		Dim RS As ADODB.Recordset
		Dim ref As Integer
		Dim i As Integer
		Dim j As Integer
		Dim k As Integer
		Dim n As Integer
		
		On Error GoTo ErrorHandler
        Translate()
        ' HentDiagnose overwrites this with the width of a diagnosis line's fixed prefix.
        lngLength = 0

        If RefID = 0 Then Me.Text = Me.Text & " - nytt"
        Cursor.Current = Cursors.WaitCursor

        ' DiagLst must be filled before an existing record is loaded, because the IDJrDiag columns
        ' are matched against its item data.
        HentDiagnose()
		HentTrygd()

        arrGrid = New OPUSXarrayDB
		' Columns 0, 1, 2, 3 and 8 are read-only. Columns 1, 5 and 7 are hidden.
		TDBGrid1.Splits(0).DisplayColumns(0).Button = True
		TDBGrid1.Splits(0).DisplayColumns(1).Button = True
		TDBGrid1.Splits(0).DisplayColumns(2).Button = True
		TDBGrid1.Splits(0).DisplayColumns(2).Locked = True
		TDBGrid1.Splits(0).DisplayColumns(1).Visible = False
		TDBGrid1.Splits(0).DisplayColumns(0).Locked = True
		TDBGrid1.Splits(0).DisplayColumns(1).Locked = True
		TDBGrid1.Splits(0).DisplayColumns(5).Visible = False
		TDBGrid1.Splits(0).DisplayColumns(7).Visible = False
		TDBGrid1.Splits(0).DisplayColumns(8).Locked = True
		TDBGrid1.Splits(0).DisplayColumns(3).Locked = True

        If RefID > 0 Then
            RS = New ADODB.Recordset
            RS.Open("SELECT R.*, J.ID AS JrID, J.Dato AS JrDate, J.SBID FROM TRefSkjema AS R " & _
                "INNER JOIN Journal AS J ON J.RefTBID = R.ID WHERE J.Kode = " & 22400 & " AND R.ID = " & RefID, AdoCon, _
                ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

            If Not RS.EOF Then
                jrID = RS.Fields("jrID").Value
                ' j and i hold the worker and the second ID passed to WkrPrint.IniWorker. The
                ' dentist's name and address further down are loaded from them.
                j = RS.Fields("BID").Value
                i = RS.Fields("RID").Value
                dJrDato = DataKonv.IkkeNull(RS.Fields("JrDate").Value)
                '-Henter trygdekontor
                If Not IsDBNull(RS.Fields("TKNr").Value) Then
                    ref = FinnTKPID(RS.Fields("TKNr").Value)
                    HentTK(ref)
                End If
                '-Henter diagnose
                txtDiagnose.Text = DataKonv.IkkeNull(RS.Fields("Diagnose").Value)
                txtICD10.Text = DataKonv.IkkeNull(RS.Fields("ICD10").Value)
                If RS.Fields("NyPasient").Value = True Then chkStatus.CheckState = CheckState.Checked
                'Henter forrige tannlege
                txtForrigeTannlege.Text = DataKonv.IkkeNull(RS.Fields("ForrigeTannlege").Value)
                'Henter egenandel dato
                txtEgenandelDato.Text = DataKonv.IkkeNull(RS.Fields("DatoFrikort").Value)
                'Henter egenandel trygdekontor
                txtEgenandelTK.Text = DataKonv.IkkeNull(RS.Fields("TrygdekontorFrikort").Value)
                'Henter takst fra database
                k = 0
                ' Reads slots 0 through 18. A slot counts as used only when its Takst column is
                ' non-empty, so empty slots add nothing to the lists.
                Do Until k > 18
                    If DataKonv.IkkeNull(RS.Fields("Takst" & k).Value) <> "" Then
                        'Direkte avlegeskjema
                        For n = 0 To DiagLst.Items.Count - 1
                            ' Restores the chosen diagnosis by matching IDJrDiag against the
                            ' Journal ID stored as item data in DiagLst.
                            If VB6.GetItemData(DiagLst, n) = RS.Fields("IDJrDiag" & k).Value Then
                                VDiagLst.Items.Add(New VB6.ListBoxItem(VB6.GetItemString(DiagLst, n), VB6.GetItemData(DiagLst, n)))
                                Exit For
                            End If
                        Next n
                        'Refusjonsliste
                        For n = 0 To RefLst.Items.Count - 1
                            ' Finds the refund list entry whose first seven characters, trimmed,
                            ' contain the stored code. The comparison ignores case, and only the
                            ' first 68 characters of the entry are copied.
                            tekst = Trim(Strings.Left(VB6.GetItemString(RefLst, n), 7))
                            If InStr(1, tekst, RS.Fields("Takst" & k).Value, CompareMethod.Text) Then
                                VRefLst.Items.Add(New VB6.ListBoxItem(Strings.Left(VB6.GetItemString(RefLst, n), 68), VB6.GetItemData(RefLst, n)))
                                Exit For
                            End If
                        Next n

                        ' Grows the array so that it has rows up to k. Rows for skipped slots stay
                        ' empty, so the grid row number still equals the slot number.
                        arrGrid.ReDim(0, k, 0, 8)
                        arrGrid(k, 0) = VB6.Format(DataKonv.IkkeNull(RS.Fields("Tid" & k).Value), "Short Date")
                        arrGrid(k, 1) = VB6.Format(DataKonv.IkkeNull(RS.Fields("Tid" & k).Value), "Short Time")
                        ' A stored time of midnight is treated as no time given and shown blank.
                        If arrGrid(k, 1) = "00:00" Then arrGrid(k, 1) = ""
                        arrGrid(k, 2) = DataKonv.IkkeNull(RS.Fields("Varighet" & k).Value)
                        If arrGrid(k, 2) = "0" Then arrGrid(k, 2) = ""
                        arrGrid(k, 3) = DataKonv.IkkeNull(RS.Fields("Takst" & k).Value)
                        arrGrid(k, 4) = DataKonv.IkkeNull(RS.Fields("Hon" & k).Value)
                        arrGrid(k, 6) = DataKonv.IkkeNull(RS.Fields("Ref" & k).Value)
                        ' The column holds the fee minus the refund. For example, Hon "500" and
                        ' Ref "300" give 200.
                        arrGrid(k, 8) = Val(arrGrid(k, 4)) - Val(arrGrid(k, 6))
                    End If
                    k = k + 1
                Loop
                '-Setter de kolonnene som ikke skal være redigerbare til LL
                If DateDiff(Microsoft.VisualBasic.DateInterval.Day, RS.Fields("JrDate").Value, Today) <> 0 Or Not IsDBNull(RS.Fields("sBID").Value) Then
                    bAllowToChange = False
                Else
                    bAllowToChange = True
                End If
            Else
                ' No matching record was found. Leaving here skips binding the grid and filling
                ' the labels.
                UserMessage.ShowError(Me, "Fant ikke trygderefusjonsskjema, kan være slettet")
                bAllowToChange = False
                RS.Close()
                RS = Nothing
                Cursor.Current = Cursors.Default
                Exit Sub
            End If
            RS.Close()
            RS = Nothing
        Else
            '-Nytt trygderefusjonsskjema
            dJrDato = Today
            ' A new form belongs to the current worker, pubWID and pubCID.
            j = pubWID
            i = pubCID
            bAllowToChange = True
        End If
		' Binding happens after all rows are filled, so the grid shows the loaded data at once.
		TDBGrid1.DataSource = arrGrid.DataTable
		
		'-Henter navn til trygden
		If sTKNr = "" And Not IsDBNull(objPas.PasFKNr) Then
			' Falls back to the insurance office number stored on the patient, but only when no
			' office is set yet and the number is numeric.
			If IsNumeric(objPas.PasFKNr) Then
                sTKNr = objPas.PasFKNr
                Dim pID As Integer = FinnTKPID(sTKNr)
                HentTK(pID)
            End If
        End If

        'Henter pasient og tannlegenavn
        lblPasNavn.Text = objPas.PasENavn & ", " & objPas.PasFNavn
        lblPasFnr.Text = CreateNOFnr(objPas.PasFDato, objPas.PasPersNr)
        lblPasAdr.Text = objPas.PasAdr1 & " " & objPas.PasPostNr & " " & objPas.PasPostSted
        If objPas.Kommune <> "" Then
            ' Looks up the municipality name by municipality number, or by postal number when no
            ' municipality number is stored.
            lblPasKommune.Text = POST.KommNavnAvKommnr(objPas.Kommune)
        Else
            lblPasKommune.Text = POST.KommNavnAvPostnr(DataKonv.IkkeNull(objPas.PasPostNr))
        End If
        'will need the full name to display. not keep a separate column in worker
        WkrPrint.IniWorker(j, i)
        lblTannlNavn.Text = modODBC.sqlGet("SELECT (Pasient.Navn + ', ' + Pasient.Fornavn) AS Tannlege FROM Worker LEFT JOIN Pasient ON Pasient.ID = Worker.IDArkiv WHERE Worker.ID = " & j, True, Nothing)
        lblTannlAdr.Text = WkrPrint.Adr1 & "  " & WkrPrint.Adr2 & "  " & WkrPrint.PostNo & " " & WkrPrint.PostAdr
        lblTannlTel.Text = WkrPrint.Tel1
        WkrPrint.IniWorker(pubWID, pubCID)
        If Not bAllowToChange Then
            cmdGet.Enabled = False
            NestePB.Visible = False
            ' For a read-only form the Next button is hidden and its handler is called directly,
            ' so OK becomes the default button.
            NestePB_Click(NestePB, New System.EventArgs())
            VB6.SetDefault(OKPB, True)
            DiagLst.Enabled = False
            VDiagLst.Enabled = False
            RefLst.Enabled = False
            VRefLst.Enabled = False
            Frame1.Enabled = False
            Frame2.Enabled = False
            Frame3.Enabled = False
            Frame4.Enabled = False
            Frame5.Enabled = False
        End If
        Cursor.Current = Cursors.Default

        Exit Sub
ErrorHandler:
        ErrMod.VisErr("frmTrygdref.Load")
	End Sub
	
	
	
	
	''' <summary>
	''' A non-positive ID does nothing. Otherwise the previous-dentist field is filled as Title,
	''' first name and surname, with a warning if the row is missing.
	''' </summary>
	Private Sub HentTL(ByRef ID As Integer)
		Dim RS As ADODB.Recordset
		
		RS = New ADODB.Recordset
		If ID > 0 Then
			RS.Open("SELECT Title, Navn, Fornavn FROM Pasient WHERE ID=" & ID, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
			If Not RS.EOF Then
				txtForrigeTannlege.Text = DataKonv.IkkeNull(RS.Fields("Title").Value) & " " & DataKonv.IkkeNull(RS.Fields("Fornavn").Value) & " " & DataKonv.IkkeNull(RS.Fields("Navn").Value)
			Else
                UserMessage.ShowWarning(Me, "Fant ikke tannlege. Kan være slettet")
			End If
			RS.Close()
		End If
		RS = Nothing
	End Sub
	
	''' <summary>
	''' Fills DiagLst with the current patient's (GLBPID) journal rows for the listed codes, oldest
	''' first. Each item's data is the Journal ID that Load and DiagLst_DoubleClick rely on.
	''' </summary>
	Private Sub HentDiagnose()
		Dim SQL As String
		Dim I As Integer
		Dim RS As ADODB.Recordset
        '-Henter inn diagnoser til trygdskjema
        SQL = "SELECT * FROM Journal WHERE PID = " & GLBPID & _
        " AND (Kode = " & 10000 & " OR Kode = " & 11000 & " OR Kode = " & 12000 & _
              "OR Kode = " & 10400 & " OR Kode = " & 12100 & _
              "OR Kode = " & 12600 & " OR Kode = " & 12200 & _
              "OR Kode = " & 12400 & " OR Kode = " & 12300 & _
              "OR Kode = " & 12500 & " OR Kode = " & 10500 & _
              "OR Kode = " & 10300 & " OR Kode = " & 10600 & _
              "OR Kode = " & 29391 & ") ORDER BY Dato ASC"
		
		RS = New ADODB.Recordset
        RS.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        RS.Open(SQL, AdoCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)

        ' Detaching the client-side recordset lets it be read without holding the connection.
        RS.ActiveConnection = Nothing

		If Not RS.EOF Then
			Do While Not RS.EOF
                ' Saves the length of the line's prefix: date, two spaces, code name padded to 7
                ' characters and tooth name padded to 5. A 10-character date gives 10+2+7+5 = 24.
                ' The last row read sets the value.
                lngLength = Len(VB6.Format(RS.Fields("Dato").Value, "Short Date") & "  " & JOURNAL1.GrNavn(RS.Fields("kode"), "", 0) & New String(CType(" ", Char), 7 - Len(JOURNAL1.GrNavn(RS.Fields("kode"), "", 0))) & _
                JOURNAL1.GetToothName(DataKonv.IkkeNullTall(RS.Fields("Tann"))) & New String(" ", 5 - Len(JOURNAL1.GetToothName(DataKonv.IkkeNullTall(RS.Fields("Tann"))))))
				DiagLst.Items.Add(New VB6.ListBoxItem(VB6.Format(RS.Fields("Dato").Value, "Short Date") & "  " & JOURNAL1.GrNavn(RS.Fields("kode").Value, "", 0) & New String(CType(" ", Char), 7 - Len(JOURNAL1.GrNavn(RS.Fields("kode").Value, "", 0))) & JOURNAL1.GetToothName(DataKonv.IkkeNullTall(RS.Fields("Tann").Value)) & New String(" ", 5 - Len(JOURNAL1.GetToothName(DataKonv.IkkeNullTall(RS.Fields("Tann").Value)))) & DataKonv.IkkeNull(RS.Fields("Tekst").Value), (DataKonv.IkkeNullTall(RS.Fields("ID").Value))))
				RS.MoveNext()
			Loop 
		End If
		RS.Close()
		RS = Nothing
	End Sub

	Private Sub cmdGetICD10_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdGetICD10.Click
		' The dialog returns the diagnosis text in GLBString and the ICD-10 code in GLBString2.
		' Clearing them first means leftover values cannot be taken as a new choice.
		GLBString = ""
		GLBString2 = ""
		Dim frmDiagnoseA As New frm_VelgDiagnose
		
		frmDiagnoseA.ShowDialog()
		frmDiagnoseA.Dispose()
		
		' Both values must be present, so cancelling the dialog or picking only part of it leaves
		' the current fields unchanged.
		If GLBString <> "" And GLBString2 <> "" Then
			txtDiagnose.Text = GLBString
			txtICD10.Text = GLBString2
		End If
		
		GLBString = ""
		GLBString2 = ""
	End Sub

End Class
