Option Strict Off
Option Explicit On
' Members of frmNOTrygdRegning that its pieces call, after their siblings in this form and in
' frmNOTrygdSoknad/frmIsTrygdRegning (the same claim family).

Partial Friend Class frmNOTrygdRegning

    ' The procedure lists VisData12 collects line by line (<st-199328>): each line adds its tariff code (LstProced2) to
    ' LstProced/LstKjeveort, and each load appends those to ProsedyreLst/KjeveortLst.
    Private LstProced As String = ""
    Private LstKjeveort As String = ""
    Private ProsedyreLst As String = ""
    Private KjeveortLst As String = ""

    ' One procedure's entry in those lists: its tariff code and a comma (the callers Trim the pieces they join).
    Private Function LstProced2(ByVal TakstID As String) As String
        Return Trim(TakstID) & ","
    End Function

    ' The treatment forms (NoBehForm) valid today for the claim's refund type (their Fordeling), in SortKey order, behind
    ' the "(Velg stønadsgruppe)" entry, as the dental record's FillNoBehForm fills its own cboBehForm; the type Ingen
    ' (the forms' InitForm) lists the forms of every type. One form is selected when it is the only one.
    Private Sub FillNoBehForm(ByVal RegnType As Integer)
        Dim cmd As New ADODB.Command
        cmd.ActiveConnection = AdoCon
        cmd.CommandText = "SELECT ID, Kode, Tekst FROM NoBehForm WHERE FraDato <= ? AND (TilDato IS NULL OR TilDato >= ?)" &
            If(RegnType > 0, " AND Fordeling = ?", "") & " ORDER BY SortKey"
        cmd.Parameters.Append(cmd.CreateParameter("FraDato", ADODB.DataTypeEnum.adDate, ADODB.ParameterDirectionEnum.adParamInput, , Today))
        cmd.Parameters.Append(cmd.CreateParameter("TilDato", ADODB.DataTypeEnum.adDate, ADODB.ParameterDirectionEnum.adParamInput, , Today))
        If RegnType > 0 Then cmd.Parameters.Append(cmd.CreateParameter("Fordeling", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , RegnType))
        Dim rs As ADODB.Recordset = cmd.Execute()

        cboBehForm.Items.Clear()
        cboBehForm.Items.Add(New VB6.ListBoxItem("(Velg stønadsgruppe)", 0))
        Do Until rs.EOF
            cboBehForm.Items.Add(New VB6.ListBoxItem(Mid(rs.Fields("Kode").Value & StrDup(4, " "), 1, 4) & rs.Fields("Tekst").Value, rs.Fields("ID").Value))
            rs.MoveNext()
        Loop
        cboBehForm.SelectedIndex = If(cboBehForm.Items.Count = 2, 1, 0)
    End Sub

    ' The previous dentist the search picked (cmdForrigeTannlege), shown as frmNOTrygdSoknad/frmIsTrygdRegning show theirs.
    Private Sub HentTL(ByVal ID As Integer)
        If ID <= 0 Then Exit Sub
        Dim cmd As New ADODB.Command
        cmd.ActiveConnection = AdoCon
        cmd.CommandText = "SELECT Title, Navn, Fornavn FROM Pasient WHERE ID = ?"
        cmd.Parameters.Append(cmd.CreateParameter("ID", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , ID))
        Dim rs As ADODB.Recordset = cmd.Execute()
        If Not rs.EOF Then
            txtForrigeTannlege.Text = IkkeNull(rs("Title").Value) & " " & IkkeNull(rs("Fornavn").Value) & " " & IkkeNull(rs("Navn").Value)
        Else
            UserMessage.ShowWarning(Me, "Fant ikke tannlege. Kan være slettet")
        End If
    End Sub

    ' The practitioner LoadForm appends to the window's title ("Regning HELFO 2020" & sBeh): " - " and the employee's
    ' displayed name (the Employee row of the licence, as IsOrthodontist reads it); "" when there is none.
    Private Function HentBeh(ByVal BehID As Integer) As String
        Dim employees As DataSet = New OPUS.BusinessLogic.Controllers.EmployeeController().GetEmployeeByEmployeeLicenseID(BehID)
        If employees.Tables(0).Rows.Count = 0 Then Return ""
        Return " - " & DataKonv.IkkeNull(employees.Tables(0).Rows(0)("DisplayedName"))
    End Function

    ' A saved claim (LoadForm with RegnID): its type (TKassen.RegningType of the claim line's TVRID) is the only option
    ' offered, and choosing it runs the type's layout and data as a pick does. HentType is the 2007 system's (optType),
    ' HentType08 ... 15 those of 2008 on, whose types share optType08.
    Private Sub HentType(ByVal RegningID As Integer)
        VelgLagretType(RegningID, optType)
    End Sub

    Private Sub HentType08(ByVal RegningID As Integer)
        VelgLagretType(RegningID, optType08)
    End Sub

    Private Sub HentType09(ByVal RegningID As Integer)
        VelgLagretType(RegningID, optType08)
    End Sub

    Private Sub HentType13(ByVal RegningID As Integer)
        VelgLagretType(RegningID, optType08)
    End Sub

    Private Sub HentType14(ByVal RegningID As Integer)
        VelgLagretType(RegningID, optType08)
    End Sub

    Private Sub HentType15(ByVal RegningID As Integer)
        VelgLagretType(RegningID, optType08)
    End Sub

    Private Sub VelgLagretType(ByVal RegningID As Integer, ByVal Valg As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray)
        Dim cmd As New ADODB.Command
        cmd.ActiveConnection = AdoCon
        cmd.CommandText = "SELECT TKassen.RegningType FROM Journal INNER JOIN TKassen ON Journal.TVRID = TKassen.ID WHERE Journal.ID = ?"
        cmd.Parameters.Append(cmd.CreateParameter("ID", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , RegningID))
        Dim rs As ADODB.Recordset = cmd.Execute()
        If rs.EOF Then
            UserMessage.ShowError("Fant ikke tilhørende regning")
            Exit Sub
        End If
        Dim iType As Integer = DataKonv.IkkeNullTall(rs.Fields("RegningType").Value)
        For Each o As RadioButton In Valg
            o.Checked = False
            o.Enabled = (Valg.GetIndex(o) = iType)
        Next
        For Each o As RadioButton In Valg
            If Valg.GetIndex(o) = iType Then o.Checked = True
        Next
    End Sub

    ' The treatment dates of direct settlement from Norsk.HelfoTimeRegDato on (the time-registered claims of 2020 on), added
    ' to those VisDatoer14 lists before that day (VisDatoer14and20): the same lines as VisDatoer14 takes.
    Private Sub VisDatoer20(ByVal Regntype As Integer, ByVal Frikort As Boolean, Optional ByVal _Dato As String = "", Optional ByVal _clearList As Boolean = True)
        VisDatoerFra(Regntype, Frikort, _clearList, lBID)
    End Sub

    ' The same from 2023 on; for an independent practitioner (the employee's IndependentPractitioner flag) only the
    ' practitioner's own lines: with no practitioner chosen (lBID), those of the working employee (pubWID).
    Private Sub VisDatoer23(ByVal Regntype As Integer, ByVal Frikort As Boolean, Optional ByVal _Dato As String = "", Optional ByVal _clearList As Boolean = True, Optional ByVal _independentPractitioner As Boolean = False)
        VisDatoerFra(Regntype, Frikort, _clearList, If(_independentPractitioner AndAlso lBID <= 0, pubWID, lBID))
    End Sub

    Private Sub VisDatoerFra(ByVal Regntype As Integer, ByVal Frikort As Boolean, ByVal _clearList As Boolean, ByVal Beh As Integer)
        Dim cmd As New ADODB.Command
        Dim sql As String = "SELECT CONVERT(nchar(10), BehDato, 104) AS BehDato FROM Journal WHERE BehDato >= CONVERT(datetime, ?, 120)"
        Dim verdier As New List(Of Object) From {Norsk.HelfoTimeRegDato}
        If TVRID = 0 Then
            If Beh > 0 Then sql &= " AND BID = ?" : verdier.Add(Beh)
            sql &= " AND RID = ? AND PID = ? AND Kode > 0 AND Fordeling = ?"
            verdier.Add(lRid) : verdier.Add(GLBPID) : verdier.Add(CStr(Regntype))
            sql &= If(Frikort, " AND (Debitering IN ('F') AND NOT FKHon IS NULL)", " AND Debitering IN ('D')")
            If Regntype = 7 Then
                sql &= " AND Refusjon = ?" : verdier.Add(VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex))
            ElseIf Regntype = 18 Then
                sql &= If(VB6.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex) = 100, " AND ForhojdErs <> 0", " AND ForhojdErs = 0")
            End If
            sql &= " AND (NOT Status IN('P','STP')) AND (TVRID IS NULL) AND InsuranceSystem = ? AND (NOT (Hon IS NULL))"
            verdier.Add(CInt(InsuranceSystem))
            Select Case TaMedLinjer
                Case Norsk.LinjeTyper.IkkeTilbakefort
                    sql &= " AND (OrgKode IS NULL)"
                Case Norsk.LinjeTyper.Tilbakefort
                    sql &= " AND (NOT (OrgKode IS NULL))"
            End Select
        Else
            sql &= " AND TVRID = ?" : verdier.Add(TVRID)
        End If
        cmd.CommandText = sql & " GROUP BY CONVERT(nchar(10), BehDato, 104) ORDER BY CONVERT(nchar(10), BehDato, 104)"
        cmd.ActiveConnection = AdoCon
        For Each v As Object In verdier
            cmd.Parameters.Append(cmd.CreateParameter("", If(TypeOf v Is String, ADODB.DataTypeEnum.adVarChar, ADODB.DataTypeEnum.adInteger), ADODB.ParameterDirectionEnum.adParamInput, If(TypeOf v Is String, Math.Max(1, CStr(v).Length), 0), v))
        Next
        If _clearList Then lstDato.Items.Clear()
        Dim rs As ADODB.Recordset = cmd.Execute()
        Do While Not rs.EOF
            If Not IsDBNull(rs.Fields("BehDato").Value) Then lstDato.Items.Add(rs.Fields("BehDato").Value)
            rs.MoveNext()
        Loop
        If lstDato.Items.Count > 0 AndAlso lstDato.SelectedIndex < 0 Then lstDato.SelectedIndex = 0
        System.Windows.Forms.Application.DoEvents()
    End Sub

    ' Each claim gets a fresh GUID (NyTrygdRegning's RegningGuid): braces around the hyphenated form, as the HELFO
    ' message writer's mod_Misc.CreateGuid gives it (062, a module of that part's own).
    Private Function CreateGuid() As String
        Return "{" & System.Guid.NewGuid().ToString() & "}"
    End Function

    ' True when the claim must not be saved (cmdOK): no line taken along, or a ticked decision date left empty; the checks
    ' and texts of frmNOTrygdSoknad's Stopp and of TDBGrid's "Minst 1 linje" rule.
    Private Function Stopp() As Boolean
        If arrGrid Is Nothing OrElse m_IkkeTaMed.Count >= arrGrid.UpperBound Then
            UserMessage.ShowInformation("Minst 1 linje må være valgt!")
            Return True
        End If
        If chkVedtakTilsagn.Checked AndAlso cboDatoVedtakTilsagn.Value = Nothing Then
            UserMessage.ShowWarning(Me, "Du har ikke angitt dato for forhåndstilsagn.")
            Return True
        End If
        If chkTilleggssøknad.Checked AndAlso cboDatoVedtakTilleggssøknad.Value = Nothing Then
            UserMessage.ShowWarning(Me, "Du har ikke angitt dato for tilleggssøknad.")
            Return True
        End If
        Return False
    End Function

End Class
