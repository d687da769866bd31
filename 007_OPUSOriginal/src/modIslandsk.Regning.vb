Option Strict Off
Option Explicit On

Imports OPUS.UI.General

' SkrivIsTrygdRegning (frmIsTrygdRegning's OK and Print: SkrivIsTrygdRegning(RegnID, True), RegnID being the claim's
' journal line, code 22400/32000/32001): the Icelandic claim to the insurer (Sjukratryggingar) on rptIsTReikningur, as
' Norsk.SkrivNoTrygdSkjema09 prints the Norwegian one. The claim line's TVRID names its TKassen row; its Fordeling holds the
' claim kind (0 treatment, 1 assignment) and its Debitering 'D' a direct settlement, as frmIsTrygdRegning.NyTrygdRegning
' writes them. Its treatment lines (the same TVRID, not the claim codes) fill the report's 14 rows with the amounts
' frmIsTrygdRegning.VisData shows: the fee (FKHon2) per item, the count, time-billed minutes with their hourly fee
' (FkHonTime), and the insurer's share (FKHon on a direct settlement, else FKHon1), which the total adds up (the "kr" of
' the claim's journal text); the technician's lab lines (27500, 29397) are summed apart.
Partial Module modIslandsk

    Public Const IsTrygdRegningLinjer As Integer = 14

    Function SkrivIsTrygdRegning(ByVal jrID As Integer, ByVal PrintRpt As Boolean) As DataDynamics.ActiveReports.ActiveReport
        On Error GoTo ErrorHandler
        Dim rpt As New rptIsTReikningur
        Dim cmd As ADODB.Command
        Dim R As ADODB.Recordset
        Dim TVR As Integer
        Dim bDirekte As Boolean
        Dim Linje As Integer
        Dim Sum As Double
        Dim SumLab As Double

        SkrivIsTrygdRegning = rpt

        cmd = New ADODB.Command
        cmd.ActiveConnection = AdoCon
        cmd.CommandText = "SELECT Journal.TVRID, Journal.Debitering, Journal.BID, Journal.RID, Journal.Dato, TKassen.TilsagnDato, TKassen.TimeHonTillegg, Patient.Lastname, Patient.Firstname, Patient.BirthDate, Patient.PersonalNo, Patient.Address1, Patient.PostalCode, Patient.City, Patient.MunicipalityCode FROM Journal INNER JOIN TKassen ON Journal.TVRID = TKassen.ID LEFT JOIN Patient ON Patient.ActorID = Journal.PID WHERE Journal.ID = ?"
        cmd.Parameters.Append(cmd.CreateParameter("ID", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , jrID))
        R = cmd.Execute()
        If R.EOF Then
            UserMessage.ShowError("Fant ikke tilhørende regning")
            Exit Function
        End If
        TVR = DataKonv.IkkeNullTall(R.Fields("TVRID").Value)
        bDirekte = (DataKonv.IkkeNull(R.Fields("Debitering").Value) = "D")
        With rpt
            .ID = CStr(TVR)
            .lblID.Text = "ID: " & TVR
            .lblName.Text = DataKonv.IkkeNull(R.Fields("Lastname").Value) & ", " & DataKonv.IkkeNull(R.Fields("Firstname").Value)
            .lblSSN.Text = CreateIcelandicSSN(DataKonv.IkkeNullDato(R.Fields("BirthDate").Value), R.Fields("PersonalNo").Value)
            .lblAddress.Text = DataKonv.IkkeNull(R.Fields("Address1").Value) & " " & DataKonv.IkkeNull(R.Fields("PostalCode").Value) & " " & DataKonv.IkkeNull(R.Fields("City").Value)
            If Not IsDBNull(R.Fields("MunicipalityCode").Value) Then
                .lblCounty.Text = KommNavnAvKommnr(R.Fields("MunicipalityCode").Value)
            Else
                .lblCounty.Text = KommNavnAvPostnr(DataKonv.IkkeNull(R.Fields("PostalCode").Value))
            End If
            .lblDate.Text = VB6.Format(DataKonv.IkkeNull(R.Fields("Dato").Value), "Short Date")
            If Not IsDBNull(R.Fields("TilsagnDato").Value) Then
                .imgApprovalYes.Visible = True
                .lblApprovalDate.Text = VB6.Format(R.Fields("TilsagnDato").Value, "Short Date")
            End If
            .imgNoAssistant.Visible = (DataKonv.IkkeNullTall(R.Fields("TimeHonTillegg").Value) = 0)
            WkrPrint.IniWorker(R.Fields("BID").Value, R.Fields("RID").Value)
            .lblDentistName.Text = WkrPrint.WkrFullName
            .lblDentistLicense.Text = WkrPrint.ProviderID
            .lblDentistTel.Text = WkrPrint.Tel1
            .lblDentistAddress.Text = WkrPrint.Adr1
            .lblDentistPostOffice.Text = WkrPrint.PostNo & " " & WkrPrint.PostAdr
        End With
        R.Close()

        cmd = New ADODB.Command
        cmd.ActiveConnection = AdoCon
        cmd.CommandText = "SELECT * FROM Journal WHERE TVRID = ? AND Kode NOT IN (32000,32001,22400) ORDER BY Dato"
        cmd.Parameters.Append(cmd.CreateParameter("TVRID", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , TVR))
        R = cmd.Execute()
        Linje = 1
        Do While Not R.EOF
            If Linje > IsTrygdRegningLinjer Then
                UserMessage.ShowWarning("Flere enn " & IsTrygdRegningLinjer & " behandlingslinjer funnet")
                Exit Do
            End If
            Dim Dato As Object = R.Fields("BehDato").Value
            If IsDBNull(Dato) Then Dato = R.Fields("Dato").Value
            Dim Tekst As Object = R.Fields("UtskTekst").Value
            If IsDBNull(Tekst) Then Tekst = R.Fields("Tekst").Value
            Sum = Sum + SettIsRegningLinje(rpt, Linje, Dato, R.Fields("Tann").Value, R.Fields("TakstIDRef").Value, Tekst, _
                DataKonv.IkkeNullTall(R.Fields("Kode").Value), DataKonv.IkkeNullTall(R.Fields("CodeX").Value), _
                DataKonv.IkkeNullTall(R.Fields("TidsDebTid").Value), DataKonv.IkkeNullTall(R.Fields("FkHonTime").Value), _
                DataKonv.IkkeNullTall(R.Fields("FKHon2").Value), DataKonv.IkkeNullTall(R.Fields(IIf(bDirekte, "FKHon", "FKHon1")).Value), SumLab)
            Linje = Linje + 1
            R.MoveNext()
        Loop
        R.Close()

        rpt.txtSumLab.Text = IIf(SumLab <> 0, CStr(SumLab), "")
        rpt.txtSumTotal.Text = CStr(Sum)
        rpt.Document.Name = "Reikningur SÍ, Nr. " & TVR
        rpt.Run()
        If PrintRpt Then
            PrintUI.PrintReport(rpt, "Reikningur SÍ, Nr. " & TVR, PrintType.Trygdeskjema)
        End If
        Exit Function
ErrorHandler:
        Call ErrMod.VisErr("modIslandsk.SkrivIsTrygdRegning")
    End Function

    ' One treatment line of the claim into row Linje of the report; returns the insurer's share it adds to the total, and adds
    ' a technician's lab line (27500, 29397) to SumLab. Time-billed lines (minutes and an hourly fee) show both; a rate
    ' counted in items (JOURNAL1.RateUsesNoOf, CodeX above 1) shows the count and the fee per item.
    Friend Function SettIsRegningLinje(ByVal rpt As rptIsTReikningur, ByVal Linje As Integer, ByVal Dato As Object, ByVal Tann As Object, _
            ByVal Takst As Object, ByVal Tekst As Object, ByVal Kode As Integer, ByVal Antall As Integer, ByVal Minutter As Integer, _
            ByVal Timepris As Double, ByVal Honorar As Double, ByVal Refusjon As Double, ByRef SumLab As Double) As Double
        Dim c = Function(n As String) CType(rpt.Detail.Controls(n & Linje), DataDynamics.ActiveReports.TextBox)
        If Not JOURNAL1.RateUsesNoOf(Kode) OrElse Antall < 1 Then Antall = 1
        c("txtDate").Text = VB6.Format(DataKonv.IkkeNull(Dato), "Short Date")
        c("txtTooth").Text = DataKonv.IkkeNull(Tann)
        c("txtRate").Text = DataKonv.IkkeNull(Takst)
        c("txtText").Text = Strings.Left(DataKonv.IkkeNull(Tekst), 60)
        If Minutter > 0 And Timepris > 0 Then
            c("txtMinutes").Text = CStr(Minutter)
            c("txtTime").Text = CStr(Timepris)
        End If
        If Antall > 1 Then c("txtCount").Text = CStr(Antall)
        c("txtPrice").Text = CStr(Honorar / Antall)
        c("txtFee").Text = CStr(Refusjon)
        If Kode = oKodeTekniker OrElse Kode = oKodeKjOrtTekniker Then SumLab = SumLab + Honorar
        Return Refusjon
    End Function
End Module
