' PrintSKvitto and PrintKvittering: their caller MainOpus.LagKvittering sets prnFaktId to the payment's journal line,
' leaves objJr.rs on it and hands the payment kind's text ("Kontant", "Kort", Swish or "Cashkort", "Kortbetaling"), Spes
' (specified) and kopia. As the sibling receipts PrintKvitteringIs and PrintMiniKvittering
' (modFaktura.ReceiptsAndTVR.vb): the clinic's print lines and logo of the line's provider, the receipt number, the
' date, the payment kind, the patient, KOPI on a copy, then the report on the receipt printer; without a line, message
' 4008. Sweden's receipt is rptSKvitto, which reads the payment's treatment lines itself (BetID = prnFaktId); with a
' card it also shows the terminal's customer receipt, read from CAT as the Swedish card invoice does
' (modFaktura.PrintFInvoice.vb). The other countries' receipt is rptKvittering (the card receipt's report,
' modCAT.PrintCAT), the amount paid as the patient's share.
Imports OPUS.UI.General

Partial Public Module modFaktura

    Public Sub PrintSKvitto(ByRef sTyp As String, ByRef Spes As Boolean, ByRef kopia As Boolean)
        Dim rpt As rptSKvitto
        If prnFaktId > 0 Then
            rpt = New rptSKvitto
            With rpt
                WkrPrint.IniWorker(objJr.rs.Fields("BID").Value, objJr.rs.Fields("RID").Value)
                If kopia Then .lKopia.Visible = True
                .C1.Text = WkrPrint.PrintLine_Renamed(1)
                .C2.Text = WkrPrint.PrintLine_Renamed(2)
                .C3.Text = WkrPrint.PrintLine_Renamed(3)
                .C4.Text = WkrPrint.PrintLine_Renamed(4)
                .C5.Text = WkrPrint.PrintLine_Renamed(5)
                .C6.Text = WkrPrint.PrintLine_Renamed(6)
                .C7.Text = WkrPrint.PrintLine_Renamed(7)
                .C8.Text = WkrPrint.WkrName
                .txtCompany.Text = GetFSkattesedelText()
                If Not WkrPrint.LogoType Is Nothing Then .Logo.Image = WkrPrint.LogoType
                .Spes = Spes
                .KvittoNr.Text = IkkeNullTall(objJr.rs.Fields("KvittNr").Value)
                .Label4.Text = sTyp
                If objPasRS.ActorID <> GLBPID Then PasVelgRS(GLBPID)
                If objPasRS.ActorID <> 0 Then
                    .PasNr.Text = objPasRS.Code1
                    .P1.Text = objPasRS.PasFNavn & Chr(32) & objPasRS.PasENavn
                    .P2.Text = objPasRS.PasAdr1
                    .P3.Text = objPasRS.PasAdr2
                    .P4.Text = objPasRS.PasPostNr & Chr(32) & objPasRS.PasPostSted
                End If
                If IkkeNullTall(objJr.rs.Fields("Kode").Value) = oKodeInnbetKort Then
                    Dim catCmd As New ADODB.Command With {.ActiveConnection = AdoCon, .CommandText = "SELECT CustomerReceipt FROM CAT WHERE RefID = ?"}
                    catCmd.Parameters.Append(catCmd.CreateParameter("RefID", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , CInt(objJr.rs.Fields("ID").Value)))
                    Dim cat As ADODB.Recordset = catCmd.Execute()
                    If Not cat.EOF Then .txtTerminalReceipt.Text = IkkeNull(cat.Fields("CustomerReceipt").Value)
                    cat.Close()
                End If
            End With
            PrintUI.PrintReport(rpt, PrintType.ReVerReport)
            prnFaktId = 0
        Else
            UserMessage.ShowInformation(LoadResString(4008))
        End If
    End Sub

    Public Sub PrintKvittering(ByRef sTyp As String, ByRef Spes As Boolean, ByRef kopia As Boolean)
        Dim rpt As rptKvittering
        If prnFaktId > 0 Then
            rpt = New rptKvittering
            With rpt
                WkrPrint.IniWorker(objJr.rs.Fields("BID").Value, objJr.rs.Fields("RID").Value)
                If kopia Then .lKopia.Visible = True
                .C1.Text = WkrPrint.PrintLine_Renamed(1)
                .C2.Text = WkrPrint.PrintLine_Renamed(2)
                .C3.Text = WkrPrint.PrintLine_Renamed(3)
                .C4.Text = WkrPrint.PrintLine_Renamed(4)
                .C5.Text = WkrPrint.PrintLine_Renamed(5)
                .C6.Text = WkrPrint.PrintLine_Renamed(6)
                .C7.Text = WkrPrint.PrintLine_Renamed(7)
                If Not WkrPrint.LogoType Is Nothing Then .Logo.Image = WkrPrint.LogoType
                .Spes = Spes
                .KvittoNr.Text = IkkeNullTall(objJr.rs.Fields("KvittNr").Value)
                .Dato.Text = VB6.Format(Now, "Short Date")
                .Label4.Text = sTyp
                If objPasRS.ActorID <> GLBPID Then PasVelgRS(GLBPID)
                If objPasRS.ActorID <> 0 Then
                    .PasNr.Text = objPasRS.Code1
                    .P1.Text = objPasRS.PasFNavn & Chr(32) & objPasRS.PasENavn
                    .P2.Text = objPasRS.PasAdr1
                    .P3.Text = objPasRS.PasAdr2
                    .P4.Text = objPasRS.PasPostNr & Chr(32) & objPasRS.PasPostSted
                End If
                ' A payment line's Hon is negative: the receipt shows the amount paid.
                .lblPatAvg.Text = VB6.Format(-IkkeNullTall(objJr.rs.Fields("Hon").Value), "#,##0.00")
            End With
            PrintUI.PrintReport(rpt, PrintType.ReVerReport)
            prnFaktId = 0
        Else
            UserMessage.ShowInformation(LoadResString(4008))
        End If
    End Sub
End Module
