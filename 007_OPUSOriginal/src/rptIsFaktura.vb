' Prints an invoice from the Journal rows tied to prnFaktId. It reads them through a forward-only
' ADO recordset that the ActiveReports detail section steps through by hand. ReportStart loads the
' signature image, builds and opens the query, resets the totals and hides the refund columns when
' bNoTR is set. Each Detail_Format call prints either one journal row or one of eight extra lines
' queued after rows whose refund code is 1003, 1006 or 1012. The FaktSum and TkSum totals carry
' from call to call and feed the closing deduction line, and bRptEnd tells the page footer to show
' its closing lines.
Imports cDBA
Imports DataDynamics.ActiveReports
Imports System.IO
Imports OPUS.DataAccess.Main
Imports OPUS.DataAccess.Main.BusinessFetcher

Imports Rallavik.BusinessLogic.Enums.Iceland

Public Class rptIsFaktura
	''' <summary>
	''' Counts Detail_Format passes and is reset to zero in ReportStart.
	''' </summary>
	Private i As Integer
	Private rs As ADODB.Recordset
	''' <summary>
	''' Adds up FKHon1 amounts for rows whose FKHon is zero, kept apart from TkSum.
	''' </summary>
	Private TkSumIndirekte As Double
	Private bRptEnd As Boolean
	
	''' <summary>
	''' A positive value keeps only journal IDs below it, a negative value switches to the query and
	''' labels used for listing the invoice's entries, and zero uses the base query.
	''' </summary>
	Public iFaktJrID As Integer
	Public bMainInvoice As Boolean
	Public bNoTR As Boolean
	
	''' <summary>
	''' Each counter is set to 8 when a row's TakstIdRef is 1003, 1006 or 1012 respectively; while
	''' one is positive, every Detail_Format call prints one extra line and counts it down.
	''' </summary>
	Private f03 As Integer
	Private f06 As Integer
	Private f12 As Integer
	
	
	''' <summary>
	''' Set by the caller and shown as the quantity on the extra lines, depending on which counter
	''' is running and its current value.
	''' </summary>
	Public D1 As String
	Public D3 As String
	Public FT As String
	Public ST As String
	Public G As String
	
	
	Private Sub ActiveReport_QueryClose(ByVal Cancel As Integer, ByVal CloseMode As Integer)
		' Errors are ignored, so calling this when rs is Nothing or already closed does not raise.
		On Error Resume Next
		If rs.State Then rs.Close()
		rs = Nothing
		bMainInvoice = False
	End Sub
	
	Private Sub rptIsFaktura_ReportEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ReportEnd
		' Checks for Nothing and the closed state so that closing twice, after QueryClose has
		' already run, does not fail.
		If rs IsNot Nothing AndAlso rs.State <> ADODB.ObjectStateEnum.adStateClosed Then rs.Close()
		rs = Nothing
	End Sub
	
	Private Sub rptIsFaktura_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ReportStart
		Dim SQLStart As String
		
		' Loads the signature before the query runs; it depends only on prnFaktId.
		PrepareGroupFooter()
		
        SQLStart = "SELECT ID,Kode,CodeX,Dato,Tann,FL1,FL2,FL3,FL4,FL5, Surface,Jaw,TakstID,TakstIDRef,Takst,TidsDebTid,UtskTekst,Tekst,Hon,RefHon, Fordeling, Refusjon, FKHon, FKHon1 FROM Journal"
		' Leaves out Kode 32000 and 22000 and keeps only codes above 2300; the invoice id is
		' joined straight into the SQL text.
		SQLStart = SQLStart & " WHERE (Kode <> 32000 And Kode <> 22000 And Kode > 2300 And FaktID = " & prnFaktId & ")"
		If iFaktJrID > 0 Then
			SQLStart = SQLStart & " AND ID < " & CStr(iFaktJrID)
		ElseIf iFaktJrID < 0 Then 
			' Replaces the whole statement, dropping both the Kode > 2300 filter and the ID limit.
			SQLStart = "SELECT ID,Kode,CodeX,Dato,Tann,FL1,FL2,FL3,FL4,FL5, Surface,Jaw,TakstID,TakstIDRef,Takst,TidsDebTid,UtskTekst,Tekst,Hon,RefHon, Fordeling, Refusjon, FKHon, FKHon1 FROM Journal WHERE Kode <> 32000 And Kode <> 22000 AND FaktID=" & prnFaktId
			lblHeader.Text = "Hreyfingar reiknings"
			lblFakturanr.Text = "R nr.:"
			Label20.Visible = False
		End If
		' Rows print in date order; the cursor is forward-only and read-only, so the report makes
		' a single pass.
		SQLStart = SQLStart & " ORDER BY Dato"
		
		rs = New ADODB.Recordset
		rs.Open(SQLStart, UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
		' The totals are reset here so the run starts from zero.
		FaktSum = 0
		TkSum = 0
		i = 0
		bRptEnd = False
		' Hides the refund columns, then brings Shape3 to the front and paints it white.
		If bNoTR Then
			Label9.Visible = False
			Label15.Visible = False
			Label19.Visible = False
			DTakstTR.Visible = False
			DTypeTR.Visible = False
			DBelopTR.Visible = False
			Shape3.BringToFront()
			Shape3.BackColor = Color.White
		End If
	End Sub
	
	
	Private Sub Detail_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.Format
		' On an error the statement is skipped, so a control can keep text from the previous row
		' while formatting continues.
		On Error Resume Next
		i = i + 1
		If rs.EOF = False Then
			If rs.Fields("Kode").Value = 32000 Then
			Else
				Dim FlNr As Integer
				Dim CX As Integer
				Dim Typ As OpusIsTreatmentType
				
				' Example: a row with TakstIdRef 1003 sets f03 to 8 without advancing. The next
				' eight calls print codes 1101 to 1108 while f03 falls from 8 to 0, and the same
				' journal row stays current throughout.
				If f03 > 0 Then
					DTann.Text = ""
					DDato.Text = ""
					DAnt.Text = ""
					DMin.Text = ""
					DFlate.Text = ""
					DTakst.Text = ""
					DT.Text = ""
					DBelop.Text = ""
					DTypeTR.Text = ""
					DBelopTR.Text = ""
					Select Case f03
						Case 8
							DTakstTR.Text = "1101"
							DAnt.Text = D1
							Dbesk.Text = "d1"
						Case 7
							DTakstTR.Text = "1102"
							DAnt.Text = D3
							Dbesk.Text = "d3"
						Case 6
							DTakstTR.Text = "1103"
							DAnt.Text = FT
							Dbesk.Text = "ft"
						Case 5
							DTakstTR.Text = "1104"
							DAnt.Text = "0"
							Dbesk.Text = "D1"
						Case 4
							DTakstTR.Text = "1105"
							DAnt.Text = "0"
							Dbesk.Text = "D3"
						Case 3
							DTakstTR.Text = "1106"
							DAnt.Text = "0"
							Dbesk.Text = "FT"
						Case 2
							DTakstTR.Text = "1107"
							DAnt.Text = ST
							Dbesk.Text = "ST"
						Case 1
							DTakstTR.Text = "1108"
							DAnt.Text = G
							Dbesk.Text = "G"
					End Select
					f03 = f03 - 1
				ElseIf f06 > 0 Then 
					DTann.Text = ""
					DDato.Text = ""
					DAnt.Text = ""
					DMin.Text = ""
					DFlate.Text = ""
					DTakst.Text = ""
					DT.Text = ""
					DBelop.Text = ""
					DTypeTR.Text = ""
					DBelopTR.Text = ""
					Select Case f06
						Case 8
							DTakstTR.Text = "1101"
							DAnt.Text = D1
							Dbesk.Text = "d1"
						Case 7
							DTakstTR.Text = "1102"
							DAnt.Text = D3
							Dbesk.Text = "d3"
						Case 6
							DTakstTR.Text = "1103"
							DAnt.Text = FT
							Dbesk.Text = "ft"
						Case 5
							DTakstTR.Text = "1104"
							DAnt.Text = "0"
							Dbesk.Text = "D1"
						Case 4
							DTakstTR.Text = "1105"
							DAnt.Text = "0"
							Dbesk.Text = "D3"
						Case 3
							DTakstTR.Text = "1106"
							DAnt.Text = FT
							Dbesk.Text = "FT"
						Case 2
							DTakstTR.Text = "1107"
							DAnt.Text = ST
							Dbesk.Text = "ST"
						Case 1
							DTakstTR.Text = "1108"
							DAnt.Text = G
							Dbesk.Text = "G"
					End Select
					f06 = f06 - 1
				ElseIf f12 > 0 Then 
					DTann.Text = ""
					DDato.Text = ""
					DAnt.Text = ""
					DMin.Text = ""
					DFlate.Text = ""
					DTakst.Text = ""
					DT.Text = ""
					DBelop.Text = ""
					DTypeTR.Text = ""
					DBelopTR.Text = ""
					Select Case f12
						Case 8
							DTakstTR.Text = "1101"
							DAnt.Text = "0"
							Dbesk.Text = "d1"
						Case 7
							DTakstTR.Text = "1102"
							DAnt.Text = "0"
							Dbesk.Text = "d3"
						Case 6
							DTakstTR.Text = "1103"
							DAnt.Text = "0"
							Dbesk.Text = "ft"
						Case 5
							DTakstTR.Text = "1104"
							DAnt.Text = D1
							Dbesk.Text = "D1"
						Case 4
							DTakstTR.Text = "1105"
							DAnt.Text = D3
							Dbesk.Text = "D3"
						Case 3
							DTakstTR.Text = "1106"
							DAnt.Text = FT
							Dbesk.Text = "FT"
						Case 2
							DTakstTR.Text = "1107"
							DAnt.Text = ST
							Dbesk.Text = "ST"
						Case 1
							DTakstTR.Text = "1108"
							DAnt.Text = G
							Dbesk.Text = "G"
					End Select
					f12 = f12 - 1
				Else
					DAnt.Text = ""
					DDato.Text = Format(rs.Fields("Dato").Value, "Short Date")
					' A tooth number above zero prints the tooth name; otherwise a numeric Jaw
					' prints as two digits, and anything else leaves the field blank.
					If IkkeNullTall(rs.Fields("Tann").Value) > 0 Then
						DTann.Text = JOURNAL1.GetToothName(CShort(IkkeNullTall(rs.Fields("Tann").Value)))
					Else
						If IsNumeric(IkkeNull(rs.Fields("Jaw").Value)) Then
							DTann.Text = Format(rs.Fields("Jaw").Value, "00")
						Else
							DTann.Text = ""
						End If
					End If
					DFlate.Text = JOURNAL1.FlaterISO3950(CShort(IkkeNullTall(rs.Fields("Tann").Value)), rs.Fields("FL1").Value, rs.Fields("FL2").Value, rs.Fields("FL3").Value, rs.Fields("FL4").Value, rs.Fields("FL5").Value, rs.Fields("Surface").Value)
					If IsDBNull(rs.Fields("TakstId").Value) Then
						DTakst.Text = ""
					Else
						DTakst.Text = rs.Fields("TakstId").Value
					End If
					DT.Text = IkkeNull(rs.Fields("Takst").Value)
					If IsDBNull(rs.Fields("TakstIdRef").Value) Then
						DTakstTR.Text = ""
					Else
						DTakstTR.Text = rs.Fields("TakstIdRef").Value
						' Queues the eight extra lines, which start printing on the next call.
						Select Case DTakstTR.Text
							Case "1003"
								f03 = 8
							Case "1006"
								f06 = 8
							Case "1012"
								f12 = 8
						End Select
					End If
					CX = IkkeNullTall(rs.Fields("CodeX").Value)
					' With a refund code the quantity is CodeX when it is above 1, otherwise 1;
					' without one the quantity stays blank.
					If DTakstTR.Text <> "" Then
						If CX > 1 Then
							DAnt.Text = CX.ToString()
						Else
							DAnt.Text = "1"
						End If
					End If
					
					If IkkeNullTall(rs.Fields("TidsDebTid").Value) > 0 Then
						DMin.Text = rs.Fields("TidsDebTid").Value
					Else
						DMin.Text = ""
					End If
					If IsDBNull(rs.Fields("UtskTekst").Value) Then
						Dbesk.Text = IkkeNull(rs.Fields("Tekst").Value)
					Else
						Dbesk.Text = rs.Fields("UtskTekst").Value
					End If
					
					' A positive RefHon is added to the description in parentheses.
					If IkkeNullTall(rs.Fields("RefHon").Value) > 0 Then
						Dbesk.Text = Dbesk.Text & "(Hluti tannsmiðs " & Format(rs.Fields("RefHon").Value, "#,##0.00") & ")"
					End If
					
					If IsDBNull(rs.Fields("Hon").Value) = False Then
						DBelop.Text = Format(rs.Fields("Hon").Value, "#,##0.00")
						' A negative fee makes the quantity negative; for example, Hon -500 with
						' CodeX 2 shows "-2".
						If rs.Fields("Hon").Value < 0 Then
							If DAnt.Text <> "" Then
								DAnt.Text = "-" & DAnt.Text
							End If
						End If
						' FaktSum is the running invoice total, reprinted in DTotal on every row.
						FaktSum = FaktSum + rs.Fields("Hon").Value
					End If
					
					Typ = IkkeNullTall(rs.Fields("Fordeling").Value)
					FlNr = IkkeNullTall(rs.Fields("Refusjon").Value)
					' Fordeling picks which text table turns Refusjon into refund text: patient
					' class for Dental, the ortho refund table otherwise.
					If DTakstTR.Text <> "" Then
						If Typ = OpusIsTreatmentType.Dental Then
							DTypeTR.Text = modIslandsk.OpusIsTRRefundText(CType(FlNr, OPUS.BusinessLogic.Migrated.OPUS.General.PatientClassIs))
                        Else
                            DTypeTR.Text = modIslandsk.OpusIsTRRefundOrthoText(CType(FlNr, OrthoRefundIs))
						End If
					Else
						DTypeTR.Text = ""
					End If
					
					' FKHon takes priority and goes into TkSum; FKHon1 is only used when FKHon is
					' zero and goes into TkSumIndirekte, so it does not reach the closing
					' deduction line.
					If IkkeNullTall(rs.Fields("FKHon").Value) <> 0 Then
						DBelopTR.Text = Format(rs.Fields("FKHon").Value, "#,##0.00")
						TkSum = TkSum + rs.Fields("FKHon").Value
					ElseIf IkkeNullTall(rs.Fields("FKHon1").Value) <> 0 Then
						DBelopTR.Text = Format(rs.Fields("FKHon1").Value, "#,##0.00")
						TkSumIndirekte = TkSumIndirekte + rs.Fields("FKHon1").Value
					Else
						DBelopTR.Text = ""
					End If
					DTotal.Text = Format(FaktSum, "#,##0.00")
				End If
			End If
			' Advances only when no extra lines are pending, so the extra lines are all printed
			' against the row that queued them.
			If f03 = 0 And f12 = 0 And f06 = 0 Then
				rs.MoveNext()
			End If
			
			' A nonzero TkSum forces one more call after the last row, so the EOF branch can print
			' the deduction line; otherwise this call ends the report.
			If rs.EOF = False Or TkSum <> 0 Then
				LayoutAction = DataDynamics.ActiveReports.LayoutAction.MoveLayout Or DataDynamics.ActiveReports.LayoutAction.NextRecord
			Else
				If FaktSum < 0 Then
					lblHeader.Text = My.Resources.rpt_CreditInoivce_Text
				End If
				bRptEnd = True
				LayoutAction = DataDynamics.ActiveReports.LayoutAction.MoveLayout Or DataDynamics.ActiveReports.LayoutAction.NextRecord Or DataDynamics.ActiveReports.LayoutAction.PrintSection
			End If
		Else
			' hér prenta ef mínusfærsla !! og TV færslur
			DTakstTR.Text = ""
			DTypeTR.Text = ""
			DBelopTR.Text = ""
			' Example: FaktSum 10000 and TkSum 4000 give an amount of -4,000.00 and a total of
			' 6,000.00.
			If TkSum <> 0 Then
				DTann.Text = ""
				DDato.Text = ""
				DAnt.Text = ""
				DFlate.Text = ""
				DTakst.Text = ""
				DT.Text = ""
				' The description depends on the sign of TkSum; a negative TkSum puts the second
				' resource text in front.
				If TkSum > 0 Then
					Dbesk.Text = UpgradeSupport.LoadResString(9090)
				Else
					Dbesk.Text = UpgradeSupport.LoadResString(355) & ": " & UpgradeSupport.LoadResString(9090)
				End If
				DBelop.Text = Format(TkSum * -1, "#,##0.00")
				DTotal.Text = Format(FaktSum - TkSum, "#,##0.00")
			End If
			
			' A negative invoice total switches the header to the credit invoice text.
			If FaktSum < 0 Then
				lblHeader.Text = My.Resources.rpt_CreditInoivce_Text
			End If
			bRptEnd = True
			LayoutAction = DataDynamics.ActiveReports.LayoutAction.MoveLayout Or DataDynamics.ActiveReports.LayoutAction.NextRecord Or DataDynamics.ActiveReports.LayoutAction.PrintSection
		End If
	End Sub
	
	Private Sub PageFooter_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles PageFooter.Format
		' bRptEnd is set by the final detail call, so the closing lines and labels appear only on
		' the last page.
		If bRptEnd Then
			Line4.Visible = True
			Line5.Visible = True
			Label10.Visible = True
			Label11.Visible = True
		End If
	End Sub
	
	Private Sub PageHeader_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles PageHeader.Format
		' Shows the current page number in the header.
		Sidenr.Text = PageNumber
	End Sub

    Private Sub PrepareGroupFooter()
        Dim fetcher As OPUS.DataAccess.Main.BusinessFetcher = New OPUS.DataAccess.Main.BusinessFetcher

        ' A signed invoice takes the first Signature row's SignatureData bytes as an image.
        If (fetcher.IsInvoiceSigned(prnFaktId)) Then
            Dim dta As DataTable = fetcher.GetLatestJournalSignature(prnFaktId).Tables("Signature")
            Dim data As Byte() = CType(dta.Rows(0)("SignatureData"), Byte())
            Dim mstream As New System.IO.MemoryStream(data, 0, data.Length)
            mstream.Write(data, 0, data.Length)
            ' Write leaves the position at the end of the stream, so it is reset before reading.
            mstream.Position = 0
            Using img As System.Drawing.Image = System.Drawing.Image.FromStream(mstream)
                ' Copies the image into a new Bitmap so it stays usable after the source image and
                ' stream are disposed.
                Me.imgSignature.Image = New System.Drawing.Bitmap(img)
            End Using
            mstream.Dispose()
        Else
            ' An unsigned invoice hides the signature box.
            Me.imgSignature.Visible = False
        End If
    End Sub
	
End Class
