' Exports the day's consolidated balance from the form's grid into an import file for an external
' accounting program, then starts that program to read the file. The transfer function finds the
' program folder through the registry and loads company, department and login values from
' clsAccounts. It then forces the form's view options and calls HentData to fill the grid SS, and
' reads fixed footer columns as totals. Each non-zero total becomes one voucher line, and its sign
' decides whether the account goes in the credit or the debit slot. The option handlers re-run
' SetPermissions when their option becomes checked, and the resize handler rearranges grid columns
' once the form is initialized.
Imports OPUS.UI.General
Imports OPUS.[Global]
Imports Microsoft.Win32
Imports Microsoft.VisualBasic.Compatibility

Partial Public Class frmOmsetn
    Inherits frmBase

    Private Sub SS_HeadClick(ByVal sender As System.Object, ByVal e As C1.Win.C1TrueDBGrid.ColEventArgs) Handles SS.HeadClick

    End Sub





    Private Sub FellesOpt_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FellesOpt.CheckedChanged

        ' CheckedChanged also fires when the option is cleared; this guard runs SetPermissions
        ' only for the newly selected option. Setting FellesOpt.Checked in the transfer function
        ' also comes through here.
        If Not FellesOpt.Checked Then Exit Sub

        SetPermissions()

    End Sub
    Private Sub EgetOpt_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EgetOpt.CheckedChanged

        ' Same guard as the shared option, so SetPermissions runs once per switch and not again
        ' when this option is cleared.
        If Not EgetOpt.Checked Then Exit Sub

        SetPermissions()

    End Sub
    Private Sub SS_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles SS.Resize
        ' Resize can fire while the form is still being built; column layout waits until
        ' _IsInitialized is set.
        If Not _IsInitialized Then Exit Sub
        ResizeKolonner(False, False)
    End Sub
    ''' <summary>
    ''' Returns -1 when the date is missing, the program path is not found, HentData fails or the
    ''' user reports a failed import; otherwise it returns HentData's result.
    ''' </summary>
    Private Function TransferGalbemex() As Integer

        Dim strProgPath As String
        Dim regKey As RegistryKey

        If strValgtDato = "" Then
            'Skal ikke være mulig da rutinen ikke startes hvis dato ikke er angitt...
            TransferGalbemex = -1
            Exit Function
        End If


        ' OpenSubKey returns Nothing when the key does not exist, and that case is treated the
        ' same as an empty path below.
        regKey = Registry.LocalMachine.OpenSubKey("SOFTWARE\Galbemex\Galbemex Business\CurrentVersion\Miscellaneous\")

        If regKey Is Nothing Then
            strProgPath = ""
        Else
            ' The default "" covers a key that lacks the PROG_PATH value. The key is closed right
            ' after the read because only this one value is needed.
            strProgPath = regKey.GetValue("PROG_PATH", "")
            regKey.Close()
        End If

        If strProgPath = "" Then
            TransferGalbemex = -1
            UserMessage.ShowInformation(Me, LoadResString(3404))
            Exit Function
        End If

        ' Dir with the Directory attribute returns "" when the Import folder is missing, so the
        ' folder is created before the file is written into it.
        If Dir(strProgPath & "\Import", FileAttribute.Directory) = "" Then
            MkDir(strProgPath & "\Import")
        End If

        'Legger opp selve balansen
        Dim Consnostro As Double
        Dim Conssum As Double
        Dim Consbunad As Double
        Dim Consbunker As Double
        Dim ConsMyndEgen As Double
        Dim Conskontanter As Double
        Dim Conspost As Double
        Dim Consinnv As Double
        Dim Consuts As Double
        Dim Conskonsign As Double
        Dim Conslev As Double

        Dim Consdato As String

        Dim objOpusKonto As New clsAccounts
        Dim strFilNavn As String
        Dim strGalbemexKontoPlan As String
        Dim strEDB_Firma As String
        Dim strLopnr As String
        Dim strKasse As String
        Dim strDepartmentNo As String

        ' Loads the accounting record for pubCID. Its company number, user, password and
        ' department feed the file name, the file header and the command line used later.
        objOpusKonto.GetByAccountingID(pubCID)
        strEDB_Firma = objOpusKonto.CompanyNo
        strKasse = objOpusKonto.User
        strLopnr = objOpusKonto.Password
        strDepartmentNo = objOpusKonto.DepartmentNo
        strGalbemexKontoPlan = OpusGlobal.Instance.Setting.GetSetting(9005, 4)

        'Kontroller konstanter
        If strGalbemexKontoPlan = "" Then
            ' When no chart setting is stored, the default is saved so later runs read the same
            ' value. It is written into the @OPEN_WINDOW line at the end of the file.
            OpusGlobal.Instance.Setting.SaveSetting(9005, 4, "3839")
            strGalbemexKontoPlan = "3839"
        End If

        ' An empty department becomes "0". This value appears in the file name and in every
        ' voucher line, and "0" also leaves the batch number as the date alone.
        If strDepartmentNo = "" Then strDepartmentNo = "0"

        ' The name is the date as YYMMDD, then OPUS, then the company number and the department.
        ' For company "12" and department "0" it is the six date digits followed by "OPUS120.txt".
        ' A second run on the same day overwrites the file.
        strFilNavn = VB6.Format(Today, "YYMMDD") & "OPUS" & strEDB_Firma & strDepartmentNo & ".txt"

        'Setter avkrysning av menyvalg
        Me.chkTOM.CheckState = CheckState.Checked
        Me.chkVisDag.CheckState = CheckState.Checked
        Me.chkVisNavn.CheckState = CheckState.Unchecked
        Me.chkVisNavn.Enabled = False
        Me.FellesOpt.Checked = True
        Me.chkEjRefDato.CheckState = CheckState.Unchecked

        TransferGalbemex = HentData(False, False, True, MainOpus.HentSisteOvfID(), 0, 0, Date.MinValue, Date.MinValue, Nothing, 0, False, False)

        ' On failure the function stops here, before any file is written, and the -1 from HentData
        ' is returned.
        If TransferGalbemex = -1 Then
            Exit Function
        End If

        ' Each total is parsed from a footer caption, with two decimals kept. The column numbers
        ' must match the grid layout that HentData builds under the options set above.
        Consnostro = CDbl(VB6.Format(SS.Columns(4).FooterText, "####0.00"))
        Conssum = CDbl(VB6.Format(SS.Columns(6).FooterText, "####0.00"))
        Consbunad = CDbl(VB6.Format(SS.Columns(7).FooterText, "####0.00"))
        Consbunker = CDbl(VB6.Format(SS.Columns(9).FooterText, "####0.00"))
        Conskontanter = CDbl(VB6.Format(SS.Columns(10).FooterText, "####0.00"))
        ConsMyndEgen = CDbl(VB6.Format(SS.Columns(11).FooterText, "####0.00"))
        Conspost = CDbl(VB6.Format(SS.Columns(12).FooterText, "####0.00"))
        Consuts = CDbl(VB6.Format(SS.Columns(13).FooterText, "####0.00"))
        Consinnv = CDbl(VB6.Format(SS.Columns(15).FooterText, "####0.00"))
        Conskonsign = CDbl(VB6.Format(SS.Columns(22).FooterText, "####0.00"))
        Conslev = CDbl(VB6.Format(SS.Columns(34).FooterText, "####0.00"))

        ' Department "3" gives a batch and voucher number made of the six date digits followed by
        ' "3". Department "0" uses the date alone.
        If strDepartmentNo = "0" Then
            Consdato = VB6.Format(Today, "YYMMDD")
        Else
            Consdato = VB6.Format(Today, "YYMMDD") & strDepartmentNo
        End If

        ' Output mode truncates any existing file with this name. Handle 1 is hard-coded, so the
        ' Finally block must close it before anything else opens that number.
        FileOpen(1, strProgPath & "\Import\" & strFilNavn, OpenMode.Output)
        Try

        ' Header block: firm start, import directives and the field list of the batch record. The
        ' record that follows gives batch number, description, value date, year and month.
        PrintLine(1, "@Firm_Begin(" & strEDB_Firma & ")")
        Print(1, "@VISIBLE(1)")
        PrintLine(1, "@Import_Method (1)")
        PrintLine(1, "@WaBnd (=BndNo,Descr,ValDt,AcYr,AcPr)")
        PrintLine(1, """" & Consdato & """ ""OPUS"" """ & VB6.Format(Today, "YYYYMMDD") & """ """ & VB6.Format(Today, "YYYY") & """ """ & VB6.Format(Today, "MM") & """")
        PrintLine(1, "@WaVo")
        ' Field order of every voucher line below: fifth field is the credit account, sixth the
        ' debit account, then text, department, "0", voucher type "98", four zero codes, the
        ' amount and two zero codes.
        PrintLine(1, "(BndNo,LnNo,VoNo,VoDt,CrAcNo,DbAcNo,TxT,R1,R2,VoTp,DbAcCl,DbTxCd,CrAcCl,CrTxCd,Am,DbTrnCl,CrTrnCl)")

        ' The nostro line is posted net of the investment total. For 1500 and 200 it credits
        ' account 300 with "1300.00", and a negative difference debits it instead. Zero writes no
        ' line. Amounts are always positive, and the decimal comma is replaced by a dot.
        If Consnostro - Consinnv > 0 Then
            PrintLine(1, """" & Consdato & """ ""100"" """ & Consdato & """ """ & VB6.Format(Today, "YYYYMMDD") & """ """ & objOpusKonto(300).ExternNo & """ """" ""OPUS"" """ & strDepartmentNo & """ ""0"" ""98"" ""0"" ""0"" ""0"" ""0"" """ & Replace(VB6.Format((Consnostro - Consinnv), "###0.00"), ",", ".") & """ ""0"" ""0""")
        ElseIf Consnostro - Consinnv < 0 Then
            PrintLine(1, """" & Consdato & """ ""100"" """ & Consdato & """ """ & VB6.Format(Today, "YYYYMMDD") & """ """" """ & objOpusKonto(300).ExternNo & """ ""OPUS"" """ & strDepartmentNo & """ ""0"" ""98"" ""0"" ""0"" ""0"" ""0"" """ & Replace(VB6.Format(((Consnostro - Consinnv) * -1), "###0.00"), ",", ".") & """ ""0"" ""0""")
        End If

        ' From here on, a negative total puts the account in the credit slot and a positive one in
        ' the debit slot. Line numbers 101 to 110 stay fixed even when a zero total skips a line.
        If Conssum < 0 Then
            PrintLine(1, """" & Consdato & """ ""101"" """ & Consdato & """ """ & VB6.Format(Today, "YYYYMMDD") & """ """ & objOpusKonto(100).ExternNo & """ """" ""OPUS"" """ & strDepartmentNo & """ ""0"" ""98"" ""0"" ""0"" ""0"" ""0"" """ & Replace(VB6.Format((Conssum * -1), "###0.00"), ",", ".") & """ ""0"" ""0""")
        ElseIf Conssum > 0 Then
            PrintLine(1, """" & Consdato & """ ""101"" """ & Consdato & """ """ & VB6.Format(Today, "YYYYMMDD") & """ """" """ & objOpusKonto(100).ExternNo & """ ""OPUS"" """ & strDepartmentNo & """ ""0"" ""98"" ""0"" ""0"" ""0"" ""0"" """ & Replace(VB6.Format(Conssum, "###0.00"), ",", ".") & """ ""0"" ""0""")
        End If


        If Consbunad < 0 Then
            PrintLine(1, """" & Consdato & """ ""102"" """ & Consdato & """ """ & VB6.Format(Today, "YYYYMMDD") & """ """ & objOpusKonto(101).ExternNo & """ """" ""OPUS"" """ & strDepartmentNo & """ ""0"" ""98"" ""0"" ""0"" ""0"" ""0"" """ & Replace(VB6.Format((Consbunad * -1), "###0.00"), ",", ".") & """ ""0"" ""0""")
        ElseIf Consbunad > 0 Then
            PrintLine(1, """" & Consdato & """ ""102"" """ & Consdato & """ """ & VB6.Format(Today, "YYYYMMDD") & """ """" """ & objOpusKonto(101).ExternNo & """ ""OPUS"" """ & strDepartmentNo & """ ""0"" ""98"" ""0"" ""0"" ""0"" ""0"" """ & Replace(VB6.Format(Consbunad, "###0.00"), ",", ".") & """ ""0"" ""0""")
        End If

        If Consbunker < 0 Then
            PrintLine(1, """" & Consdato & """ ""103"" """ & Consdato & """ """ & VB6.Format(Today, "YYYYMMDD") & """ """ & objOpusKonto(103).ExternNo & """ """" ""OPUS"" """ & strDepartmentNo & """ ""0"" ""98"" ""0"" ""0"" ""0"" ""0"" """ & Replace(VB6.Format((Consbunker * -1), "###0.00"), ",", ".") & """ ""0"" ""0""")
        ElseIf Consbunker > 0 Then
            PrintLine(1, """" & Consdato & """ ""103"" """ & Consdato & """ """ & VB6.Format(Today, "YYYYMMDD") & """ """" """ & objOpusKonto(103).ExternNo & """ ""OPUS"" """ & strDepartmentNo & """ ""0"" ""98"" ""0"" ""0"" ""0"" ""0"" """ & Replace(VB6.Format(Consbunker, "###0.00"), ",", ".") & """ ""0"" ""0""")
        End If

        If Conskontanter < 0 Then
            PrintLine(1, """" & Consdato & """ ""104"" """ & Consdato & """ """ & VB6.Format(Today, "YYYYMMDD") & """ """ & objOpusKonto(105).ExternNo & """ """" ""OPUS"" """ & strDepartmentNo & """ ""0"" ""98"" ""0"" ""0"" ""0"" ""0"" """ & Replace(VB6.Format((Conskontanter * -1), "###0.00"), ",", ".") & """ ""0"" ""0""")
        ElseIf Conskontanter > 0 Then
            PrintLine(1, """" & Consdato & """ ""104"" """ & Consdato & """ """ & VB6.Format(Today, "YYYYMMDD") & """ """" """ & objOpusKonto(105).ExternNo & """ ""OPUS"" """ & strDepartmentNo & """ ""0"" ""98"" ""0"" ""0"" ""0"" ""0"" """ & Replace(VB6.Format(Conskontanter, "###0.00"), ",", ".") & """ ""0"" ""0""")
        End If

        If ConsMyndEgen < 0 Then
            PrintLine(1, """" & Consdato & """ ""105"" """ & Consdato & """ """ & VB6.Format(Today, "YYYYMMDD") & """ """ & objOpusKonto(106).ExternNo & """ """" ""OPUS"" """ & strDepartmentNo & """ ""0"" ""98"" ""0"" ""0"" ""0"" ""0"" """ & Replace(VB6.Format((ConsMyndEgen * -1), "###0.00"), ",", ".") & """ ""0"" ""0""")
        ElseIf ConsMyndEgen > 0 Then
            PrintLine(1, """" & Consdato & """ ""105"" """ & Consdato & """ """ & VB6.Format(Today, "YYYYMMDD") & """ """" """ & objOpusKonto(106).ExternNo & """ ""OPUS"" """ & strDepartmentNo & """ ""0"" ""98"" ""0"" ""0"" ""0"" ""0"" """ & Replace(VB6.Format(ConsMyndEgen, "###0.00"), ",", ".") & """ ""0"" ""0""")
        End If

        ' Post and investment totals use the opposite rule: a positive value goes to credit.
        If Conspost > 0 Then
            PrintLine(1, """" & Consdato & """ ""106"" """ & Consdato & """ """ & VB6.Format(Today, "YYYYMMDD") & """ """ & objOpusKonto(302).ExternNo & """ """" ""OPUS"" """ & strDepartmentNo & """ ""0"" ""98"" ""0"" ""0"" ""0"" ""0"" """ & Replace(VB6.Format(Conspost, "###0.00"), ",", ".") & """ ""0"" ""0""")
        ElseIf Conspost < 0 Then
            PrintLine(1, """" & Consdato & """ ""106"" """ & Consdato & """ """ & VB6.Format(Today, "YYYYMMDD") & """ """" """ & objOpusKonto(302).ExternNo & """ ""OPUS"" """ & strDepartmentNo & """ ""0"" ""98"" ""0"" ""0"" ""0"" ""0"" """ & Replace(VB6.Format((Conspost * -1), "###0.00"), ",", ".") & """ ""0"" ""0""")
        End If

        If Consuts < 0 Then
            PrintLine(1, """" & Consdato & """ ""107"" """ & Consdato & """ """ & VB6.Format(Today, "YYYYMMDD") & """ """ & objOpusKonto(400).ExternNo & """ """" ""OPUS"" """ & strDepartmentNo & """ ""0"" ""98"" ""0"" ""0"" ""0"" ""0"" """ & Replace(VB6.Format((Consuts * -1), "###0.00"), ",", ".") & """ ""0"" ""0""")
        ElseIf Consuts > 0 Then
            PrintLine(1, """" & Consdato & """ ""107"" """ & Consdato & """ """ & VB6.Format(Today, "YYYYMMDD") & """ """" """ & objOpusKonto(400).ExternNo & """ ""OPUS"" """ & strDepartmentNo & """ ""0"" ""98"" ""0"" ""0"" ""0"" ""0"" """ & Replace(VB6.Format(Consuts, "###0.00"), ",", ".") & """ ""0"" ""0""")
        End If

        If Consinnv > 0 Then
            PrintLine(1, """" & Consdato & """ ""108"" """ & Consdato & """ """ & VB6.Format(Today, "YYYYMMDD") & """ """ & objOpusKonto(303).ExternNo & """ """" ""OPUS"" """ & strDepartmentNo & """ ""0"" ""98"" ""0"" ""0"" ""0"" ""0"" """ & Replace(VB6.Format(Consinnv, "###0.00"), ",", ".") & """ ""0"" ""0""")
        ElseIf Consinnv < 0 Then
            PrintLine(1, """" & Consdato & """ ""108"" """ & Consdato & """ """ & VB6.Format(Today, "YYYYMMDD") & """ """" """ & objOpusKonto(303).ExternNo & """ ""OPUS"" """ & strDepartmentNo & """ ""0"" ""98"" ""0"" ""0"" ""0"" ""0"" """ & Replace(VB6.Format((Consinnv * -1), "###0.00"), ",", ".") & """ ""0"" ""0""")
        End If

        If Conskonsign < 0 Then
            PrintLine(1, """" & Consdato & """ ""109"" """ & Consdato & """ """ & VB6.Format(Today, "YYYYMMDD") & """ """ & objOpusKonto(107).ExternNo & """ """" ""OPUS"" """ & strDepartmentNo & """ ""0"" ""98"" ""0"" ""0"" ""0"" ""0"" """ & Replace(VB6.Format((Conskonsign * -1), "###0.00"), ",", ".") & """ ""0"" ""0""")
        ElseIf Conskonsign > 0 Then
            PrintLine(1, """" & Consdato & """ ""109"" """ & Consdato & """ """ & VB6.Format(Today, "YYYYMMDD") & """ """" """ & objOpusKonto(107).ExternNo & """ ""OPUS"" """ & strDepartmentNo & """ ""0"" ""98"" ""0"" ""0"" ""0"" ""0"" """ & Replace(VB6.Format(Conskonsign, "###0.00"), ",", ".") & """ ""0"" ""0""")
        End If

        If Conslev < 0 Then
            PrintLine(1, """" & Consdato & """ ""110"" """ & Consdato & """ """ & VB6.Format(Today, "YYYYMMDD") & """ """ & objOpusKonto(304).ExternNo & """ """" ""OPUS"" """ & strDepartmentNo & """ ""0"" ""98"" ""0"" ""0"" ""0"" ""0"" """ & Replace(VB6.Format((Conslev * -1), "###0.00"), ",", ".") & """ ""0"" ""0""")
        ElseIf Conslev > 0 Then
            PrintLine(1, """" & Consdato & """ ""110"" """ & Consdato & """ """ & VB6.Format(Today, "YYYYMMDD") & """ """" """ & objOpusKonto(304).ExternNo & """ ""OPUS"" """ & strDepartmentNo & """ ""0"" ""98"" ""0"" ""0"" ""0"" ""0"" """ & Replace(VB6.Format(Conslev, "###0.00"), ",", ".") & """ ""0"" ""0""")
        End If


        ' The stored chart setting value is written here, and the firm block is closed with the
        ' same company number that opened it.
        PrintLine(1, "@OPEN_WINDOW(" & strGalbemexKontoPlan & ")")
        PrintLine(1, "@Firm_End (" & strEDB_Firma & ")")
        Finally
            ' Runs even if a write throws, so handle 1 is never left open.
            FileClose(1)
        End Try

        objOpusKonto = Nothing

        ' The printout runs after the file is closed and before the external program is started.
        Call Utskrift(False)

        ' The user and password from the accounting record are passed as /u and /p, and the quoted
        ' import file path as /r. Shell does not wait for the program to finish, which is why the
        ' user is asked next.
        Shell(strProgPath & "\VBus.exe /u" & strKasse & " /p" & strLopnr & "  /r""" & strProgPath & "\Import\" & strFilNavn & """", AppWinStyle.NormalFocus)

        ' Only the user's answer shows whether the import succeeded. Answering No shows a message
        ' and returns -1, but the file written above is left in place.
        If UserMessage.ShowQuestion(Me, LoadResString(3355)) = Windows.Forms.DialogResult.No Then
            UserMessage.ShowInformation(Me, LoadResString(3357))
            TransferGalbemex = -1
            Exit Function
        End If

    End Function

End Class
