Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class InngGiro2
    Inherits OPUS.UI.General.frmBase

    Public WithEvents DenneBehOpt As OPUS.UI.General.OpusRadioButton
    Public WithEvents AlleBehOpt As OPUS.UI.General.OpusRadioButton
    Public WithEvents cboClinic As OPUS.UI.General.OpusComboBox
    Public WithEvents HentetPasOpt As OPUS.UI.General.OpusRadioButton
    Public WithEvents BetAvtPB As OPUS.UI.General.OpusButton
    Friend WithEvents tabPaymentStatus As OPUS.UI.General.OpusTabControlTransparent
    Friend WithEvents DV As System.Windows.Forms.DataGridView
    Friend WithEvents rdioBtnActiveOrganisation As OPUS.UI.General.OpusRadioButton

    Dim GiroRs As ADODB.Recordset
    Dim Loaded As Boolean
    Dim DataLoaded As Boolean
    Dim iNumberOfDays As Integer






    Private Sub DisableSveaFinansExport()
        ' This only ever disables the export button and never re-enables it.
        If GlbExportInvoicePerBusinessLicense OrElse GlbExportInvoicePerOrganisationLicense Then
            Dim opusInstance As OPUS.Global.OpusGlobal = OPUS.Global.OpusGlobal.Instance()
            If (opusInstance.Permission.HasAccess(OPUS.Main.Entity.Fakturaer_Åpne_Regninger, OPUS.Main.Permission.Endre) AndAlso OPUS.Global.OPUSPermission.IsActiveBusinessConnectedToActiveUser) OrElse opusInstance.Permission.HasAccess(OPUS.Main.Entity.Fakturaer_Åpne_Regninger, OPUS.Main.Permission.Administrere) Then
                Dim controller As Object = New OPUS.BusinessLogic.Controllers.SveaFinansController()
                Dim sveaFinansExport As Boolean
                ' The second argument is True under a business license and False under an
                ' organisation license.
                If GlbExportInvoicePerBusinessLicense Then
                    sveaFinansExport = controller.IsSveaFinansExportEnabled(opusInstance.ActiveBusiness.ActorID, True)
                ElseIf GlbExportInvoicePerOrganisationLicense Then
                    sveaFinansExport = controller.IsSveaFinansExportEnabled(opusInstance.ActiveBusiness.ActorID, False)
                End If
                If sveaFinansExport Then
                    cmdExport.Enabled = False
                End If
            End If
        End If
    End Sub

    Private Function IsExportedToSvea(ByVal invoiceId As Integer)
        Dim isInvoiceExported = (New OPUS.BusinessLogic.Controllers.SveaFinansController).IsInvoiceExportedToSvea(invoiceId)
        Return isInvoiceExported
    End Function

    Private Sub HentData()
        Dim aa As Integer
        Dim SqlString As String = ""
        Dim CompString As String = ""
        Dim FrString As String = ""
        Dim OCR As String = ""


        ' Stays False while the grid is rebuilt, so other handlers can tell the rows are
        ' incomplete.
        DataLoaded = False

        Cursor.Current = Cursors.WaitCursor
        DV.Rows.Clear()

        CompString = "Betaling.*" _
                           & ", Customer.ActorType" _
                           & ", Customer.CompanyName" _
                           & ", Customer.CustomerNo as Code1," _
                           & "Customer.LastName as Navn, Customer.FirstName as Fornavn," _
                           & "Customer.Address1 as Adr1,Customer.Address2 as adr2,Customer.Postalcode as postnr, " _
                           & "Customer.AddressProtection, " _
                           & "ExportedInvoiceBatch.FileFormat "

        ' The right outer join keeps every payment, even one never exported; its file format is
        ' then empty. A payment in several exported batches appears once per batch.
        FrString = "ExportedInvoiceBatch " _
                       & "INNER JOIN ExportedInvoices ON ExportedInvoiceBatch.ExportedInvoiceBatchGUID = ExportedInvoices.ExportedInvoiceBatch_GUID " _
                       & "RIGHT OUTER JOIN Betaling ON ExportedInvoices.Betaling_ID = Betaling.ID " _
                       & "LEFT OUTER JOIN Customer ON Betaling.PID = Customer.ActorID "

        SqlString = "SELECT " & CompString & " FROM " & FrString & " WHERE Betaling.Slettet = 0 And Betaling.RestBel <> 0"


        If HentetPasOpt.Checked = True Then
            SqlString = SqlString & " AND Betaling.PID = " & GLBPID
        End If

        If GlbSuperBin Then
            If DenneBehOpt.Checked Then
                SqlString = SqlString & " And Betaling.BID = " & pubWID
            End If
            ' Item data 0 on the clinic list adds no clinic filter.
            If VB6.GetItemData(cboClinic, cboClinic.SelectedIndex) <> 0 Then
                SqlString = SqlString & " And Betaling.RID = " & VB6.GetItemData(cboClinic, cboClinic.SelectedIndex)
            End If
        Else
            If DenneBehOpt.Checked Then
                SqlString = SqlString & " And Betaling.RID = " & pubCID
            ElseIf rdioBtnActiveOrganisation.Checked Then
                SqlString = SqlString & " And Betaling.RID IN ( " & GetBusinessInActiveOrganisation() & " ) "
            End If
        End If

        Dim strPurreStatus As String = ""
        ' Tabs 1 to 4 show PurreStatus 0 to 3. Tab 5 shows status 4 together with -1. Tab 0 adds
        ' no filter and leaves strPurreStatus empty.
        Select Case tabPaymentStatus.SelectedIndex
            Case 1, 2, 3, 4
                strPurreStatus = tabPaymentStatus.SelectedIndex - 1
                SqlString = SqlString & " AND PurreStatus = " & strPurreStatus
            Case 5
                strPurreStatus = tabPaymentStatus.SelectedIndex - 1
                SqlString = SqlString & " AND (PurreStatus = " & strPurreStatus & " OR PurreStatus = -1)"

        End Select

        ' Sorting by number, then sub-number, keeps the parts of one invoice next to each other.
        SqlString = SqlString & " ORDER BY [no], [noX]"

        GiroRs = New ADODB.Recordset
        ' A client-side cursor is needed so the recordset still works after its connection is
        ' cleared below.
        GiroRs.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        GiroRs.Open(SqlString, AdoCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        GiroRs.ActiveConnection = Nothing

        ' The file format column only means something in the status-4 view, so it is shown only
        ' there.
        If strPurreStatus = "4" Then
            DV.Columns(26).Visible = True
        Else
            DV.Columns(26).Visible = False
        End If

        DV.Columns(10).Visible = False

        If Not GiroRs.EOF Then
            Cursor.Current = Cursors.WaitCursor
            Do Until GiroRs.EOF
                aa = aa + 1

                Dim row As New DataGridViewRow
                row.CreateCells(DV)
                row.Height = 16
                row.Cells(0).Value = aa
                row.Cells(1).Value = GetProviderNo(IkkeNullTall(GiroRs("BID").Value))
                ' With a sub-number the reference is "B-No-NoX", or "BP-" when PL is set, e.g. No
                ' 1023, NoX 2, PL set gives "BP-1023-2". Without one it is "P-No" or just No. Cell
                ' 23 keeps PL as the text "True" or "False".
                If IkkeNullTall(GiroRs("NoX").Value) > 0 Then
                    If GiroRs("PL").Value = True Then
                        row.Cells(2).Value = "BP-" & IkkeNullTall(GiroRs("No").Value) & "-" & GiroRs("NoX").Value
                        row.Cells(23).Value = "True"
                    Else
                        row.Cells(2).Value = "B-" & IkkeNullTall(GiroRs("No").Value) & "-" & GiroRs("NoX").Value
                        row.Cells(23).Value = "False"
                    End If
                Else
                    If GiroRs("PL").Value = True Then
                        row.Cells(2).Value = "P-" & IkkeNullTall(GiroRs("No").Value)
                        row.Cells(23).Value = "True"
                    Else
                        row.Cells(2).Value = CStr(IkkeNullTall(GiroRs("No").Value))
                        row.Cells(23).Value = "False"
                    End If
                End If

                row.Cells(24).Value = IkkeNullTall(GiroRs("No").Value)
                row.Cells(25).Value = IkkeNullTall(GiroRs("NoX").Value)
                row.Cells(7).Value = GiroRs("Dato").Value

                row.Cells(3).Value = IkkeNull(GiroRs("Code1").Value)

                ' Each OpusLang value groups the OCR digits differently. Value 4 leaves the cell
                ' empty.
                Select Case OpusLang
                    Case 0
                        OCR = IkkeNull(GiroRs("OCR").Value)
                        If OCR <> "" Then
                            row.Cells(4).Value = VB6.Format(OCR, "000 00000 00000")
                        End If
                    Case 1
                        OCR = IkkeNull(GiroRs("OCR").Value)
                        If OCR <> "" Then
                            row.Cells(4).Value = VB6.Format(OCR, "000000 00000 00000 00000")
                        End If
                    Case 2
                        OCR = IkkeNull(GiroRs("OCR").Value)
                        If OCR <> "" Then
                            row.Cells(4).Value = VB6.Format(OCR, "00000 00000 00000")
                        End If
                    Case 3
                        OCR = IkkeNull(GiroRs("OCR").Value)
                        If OCR <> "" Then
                            row.Cells(4).Value = VB6.Format(OCR, "00000 00000 00000 00000")
                        End If
                    Case 4
                End Select

                ' Type 1 gets its name through the address protection helper. Negative types show
                ' the company name. Any other type leaves the name cell empty.
                Select Case GiroRs("Actortype").Value
                    Case 1
                        row.Cells(5).Value = OPUS.BusinessLogic.Helpers.AddressProtection.GetPatientName( _
                         IkkeNull(GiroRs("Navn").Value), _
                         IkkeNull(GiroRs("Fornavn").Value), _
                         IkkeNullTall(GiroRs("AddressProtection").Value))

                    Case Is < 0
                        row.Cells(5).Value = IkkeNull(GiroRs("CompanyName").Value)
                End Select

                row.Cells(17).Value = IkkeNull(GiroRs("Fornavn").Value)
                row.Cells(18).Value = IkkeNull(GiroRs("Navn").Value)
                row.Cells(19).Value = IkkeNull(GiroRs("Adr1").Value)
                row.Cells(20).Value = IkkeNull(GiroRs("Adr2").Value)
                row.Cells(21).Value = IkkeNull(GiroRs("Postnr").Value)

                row.Cells(8).Value = GiroRs("RestBel").Value
                Dim cl As System.Drawing.Color
                cl = row.DefaultCellStyle.BackColor

                ' The order matters because the first match wins. Status 4 is always orange.
                ' Statuses 1 to 3 and 0 or null are coloured only once their next reminder date
                ' has passed. Cyan marks a payment that is past due with no reminder due yet.
                If IkkeNullTall(GiroRs("PurreStatus").Value) = 4 Then
                    cl = Drawing.Color.Orange
                ElseIf IkkeNullTall(GiroRs("PurreStatus").Value) >= 2 And GiroRs("NestePurring").Value < Now Then
                    cl = Drawing.Color.Magenta
                ElseIf IkkeNullTall(GiroRs("PurreStatus").Value) = 1 And GiroRs("NestePurring").Value < Now Then
                    cl = Drawing.Color.Red
                ElseIf (IkkeNullTall(GiroRs("PurreStatus").Value) = 0 Or IsDBNull(GiroRs("PurreStatus").Value)) And GiroRs("NestePurring").Value < Now Then
                    cl = Drawing.Color.Yellow
                ElseIf GiroRs("Forfall").Value < Now Then
                    cl = Drawing.Color.Cyan
                End If
                row.DefaultCellStyle.BackColor = cl
                row.Cells(9).Value = CStr(IkkeNullTall(GiroRs("PurreStatus").Value))
                row.Cells(11).Value = CStr(IkkeNullTall(GiroRs("ID").Value))
                row.Cells(12).Value = GiroRs("Forfall").Value
                Dim newday As Date
                newday = GiroRs("Forfall").Value
                Dim newtime As TimeSpan
                ' TimeSpan.Days drops the part of a day, so 10 days 23 hours overdue shows 10.
                ' Zero or a negative value (not yet due) is shown blank.
                newtime = Now.Subtract(newday)
                iNumberOfDays = newtime.Days
                row.Cells(13).Value = CStr(IkkeNullTall(iNumberOfDays))
                If row.Cells(13).Value <= 0 Then
                    row.Cells(13).Value = " "
                End If

                ' Without a next reminder date, the due date plus the configured days to the first
                ' reminder is shown, e.g. due date plus 14 days.
                If IkkeNullDato(GiroRs("NestePurring").Value) > Date.MinValue Then
                    row.Cells(14).Value = GiroRs("NestePurring").Value
                Else
                    row.Cells(14).Value = DateAdd(DateInterval.Day, objWkr.DgForfallTilPurr1, CDate(GiroRs("Forfall").Value))
                End If
                row.Cells(15).Value = CStr(IkkeNullTall(GiroRs("RID").Value))
                row.Cells(16).Value = CStr(IkkeNullTall(GiroRs("PID").Value))
                row.Cells(22).Value = IkkeNullTall(GiroRs("Bel").Value)

                If strPurreStatus = "4" Then
                    row.Cells(26).Value = IkkeNull(GiroRs("Fileformat").Value)
                End If

                DV.Rows.Add(row)

                GiroRs.MoveNext()
            Loop
            Cursor.Current = Cursors.Default
        End If
        Cursor.Current = Cursors.Default
        DataLoaded = True
        BetAvtPB.Enabled = False
    End Sub

    Private Sub HentetPasOpt_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        If eventSender.Checked Then

            If Not (AlleBehOpt.Checked) And HentetPasOpt.Checked Then
                If OpusLang = 4 Then
                    BetAvtPB.Enabled = WkrPrint.UseOCR
                Else
                    BetAvtPB.Enabled = True
                End If
            Else
                BetAvtPB.Enabled = False
            End If

            ' Loaded keeps the grid from being queried while the form is still setting up its
            ' options.
            If Loaded = True Then
                HentData()
            End If
        End If
        DisableSveaFinansExport()
    End Sub


    Private Function GetBlidsAccordingToLicenseProfile() As List(Of Integer)
        Dim businessIdList As New List(Of Integer)
        If GlbExportInvoicePerOrganisationLicense Then
            businessIdList = InvoiceExport.GetExportingBlids(pubEID)
            ' The warning does not stop the caller, which goes on with an empty id list.
            If businessIdList.Count < 1 Then
                UserMessage.ShowWarning(Me, LoadResString("strWarningNoActiveOrganisation"))
            End If
        ElseIf GlbExportInvoicePerBusinessLicense Then
            businessIdList.Add(pubCID)
        End If
        Return businessIdList
     End Function
End Class
