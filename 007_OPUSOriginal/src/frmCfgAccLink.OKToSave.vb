' Validates the accounting-link settings on this form before they are saved, and provides its
' browse buttons and caption translation. OKToSave picks one rule set from the configured economy
' or program type. For the date-based types it compares the chosen financial year with the one
' stored in objAccounts. When the year changed, it calls CheckEvlevanData to look for unexported
' journal rows before the new start date, and it refuses the save and restores the pickers if any
' exist. CheckEvlevanData and GetMinDateForFirstExportWithNewSystem share the ADOCon connection
' and the current company id pubCID. The browse handlers write the chosen path into RegnskapT or
' RegnskapFilT, and GetFileName gives the export dialog its default name.
Option Strict Off
Option Explicit On

Imports ADODB
Imports OPUS.Original.DateAndTime
Imports log4net
Imports OPUS.HjelpeClass
Imports OPUS.ReportHandler

Partial Public Class frmCfgAccLink
	Inherits OPUS.UI.General.frmBase

#Region "Rådata"

    ''' <summary>
    ''' Returns 2 when Journal still holds rows for company pubCID with status 'U', EcoExport_ID 0
    ''' and a nonzero Hon (or code 22000 where included), dated up to the new start Dto1. Otherwise
    ''' the Short default 0 comes back, and callers test only for 2.
    ''' </summary>
    Private Function CheckEvlevanData(ByVal Dto1 As Date, ByVal Dto2 As Date) As Short
        Dim strSQL As String
        Dim dtoTemp As Date
        Dim intCompanyID As Integer
        ' The branch follows the same type tests as OKToSave, so its President, Evlevan and
        ' cash-book paths each reach the matching query. President rows start at the first
        ' exported item's RegDate and must have an ID above MainOpus.HentSisteOvfID(). The other
        ' two start at the company's earliest EcoExport.FinancialYearFrom. With no EcoExport row
        ' that subquery is NULL and BETWEEN matches nothing, so 0 is returned. In the Evlevan
        ' query RefDato stops at the end of the day before Dto1 (Dto1 minus one day, 23:59:59),
        ' while Dato runs to Dto1 at midnight.
        If IsEconomyTypePresident() Then
            dtoTemp = GetMinDateForFirstExportWithNewSystem()
            ' An unset Date compares equal to Nothing, so a company with no exported item yet gets
            ' 0 and is never blocked from changing the year.
            If dtoTemp = Nothing Then
                Exit Function
            End If

            'let's find out which regelsett row will be the point of departure when it comes to collecting posts not earlier than first export...
            intCompanyID = MainOpus.HentSisteOvfID()

            'For Sie
            strSQL = "SELECT ID " & _
                            "FROM Journal " & _
                            "WHERE RID = " & pubCID & _
                            " AND Journal.EcoExport_ID = 0 " & _
                            " AND ((Journal.Dato between " & DataKonv.sqlDato(dtoTemp, False, "00:00:00") & " And " & DataKonv.sqlDato(Dto1, False, "00:00:00") & " AND NOT Journal.KODE in (2000,2100,2200,2300)) " & _
                            " OR (Journal.RefDato between " & DataKonv.sqlDato(dtoTemp, False, "00:00:00") & " And " & DataKonv.sqlDato(Dto1, False, "00:00:00") & " AND Journal.KODE in (2000,2100,2200,2300))) " & _
                            " AND Journal.Status = 'U' AND (Journal.Hon <> 0 OR Journal.KODE = 22000)" & _
                            " AND Journal.ID > " & intCompanyID & " " & _
                            "ORDER BY ID"


        ElseIf ProgRegn10() Or ProgRegn11() Then
            'For Evlevan
            strSQL = "SELECT ID " & _
                            "FROM Journal " & _
                            "WHERE RID = " & pubCID & _
                            " AND Journal.EcoExport_ID = 0 " & _
                            " AND ((Journal.Dato between (SELECT Min(FinancialYearFrom) from EcoExport WHERE Company_ID = " & pubCID & ") And " & DataKonv.sqlDato(Dto1, False, "00:00:00") & " AND NOT Journal.KODE in (2000,2100,2200,2300)) " & _
                            " OR (Journal.RefDato between (SELECT Min(FinancialYearFrom) from EcoExport WHERE Company_ID = " & pubCID & ") And " & DataKonv.sqlDato(Dto1.AddDays(-1), False, "23:59:59") & " AND Journal.KODE in (2000,2100,2200,2300))) " & _
                            " AND Journal.Status = 'U' AND (Journal.Hon <> 0 OR Journal.KODE = 22000) " & _
                            " ORDER BY ID"
        Else
            'For Kassadagbok
            strSQL = "SELECT ID " & _
                            "FROM Journal " & _
                            "WHERE RID = " & pubCID & _
                            " AND Journal.EcoExport_ID = 0 " & _
                            " AND ((Journal.Dato between (SELECT Min(FinancialYearFrom) from EcoExport WHERE Company_ID = " & pubCID & ") And " & DataKonv.sqlDato(Dto1, False, "00:00:00") & " AND Journal.KODE in (2000, 2100))) " & _
                            " AND Journal.Status = 'U' AND (Journal.Hon <> 0) " & _
                            " ORDER BY ID"
        End If
        ' Only existence matters: one row under the static read-only cursor is enough to return 2,
        ' and no field is read.
        Dim rs As New ADODB.RecordsetClass
        rs.Open(strSQL, ADOCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
        If Not rs.EOF Then
            CheckEvlevanData = 2
        End If
        rs.Close()
    End Function

    ''' <summary>
    ''' Returns the earliest RegDate of any export item for the company. On Error Resume Next means
    ''' a failed query or a NULL minimum leaves the Date default (Nothing), and CheckEvlevanData reads
    ''' that as "no export yet".
    ''' </summary>
    Private Function GetMinDateForFirstExportWithNewSystem() As Date
        On Error Resume Next
        Dim rs As New ADODB.Recordset
        Dim strSQL As String
        ' The minimum is taken over the items of every export that belongs to pubCID.
        strSQL = "SELECT Min(RegDate) AS RegDate from EcoExportItem WHERE EcoExport_ID IN (SELECT EcoExportID FROM EcoExport WHERE Company_ID = " & pubCID & ")"
        rs.Open(strSQL, ADOCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
        ' An aggregate query returns one row even when nothing matches, so the NULL test below is
        ' what detects a company with no items.
        If Not rs.EOF Then
            If Not IsDBNull(rs.Fields("RegDate").Value) Then
                GetMinDateForFirstExportWithNewSystem = rs.Fields("RegDate").Value
            End If
        End If
        rs.Close()
        rs = Nothing
    End Function

    ''' <summary>
    ''' Lets the user pick the accounting program executable (.exe, .bat or .com) and stores its
    ''' full path in RegnskapT; cancelling leaves the text unchanged.
    ''' </summary>
    Private Sub pbFinnAcc_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles pbFinnAcc.Click
        On Error GoTo ERROR_Renamed
        CommonDialog1.Title = LoadResString(5377)
        CommonDialog1.Filter = LoadResString(5379) & " (*.exe;*.bat;*.com)|*.exe;*.bat;*.com"
        If CommonDialog1.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub
        RegnskapT.Text = CommonDialog1.FileName
        Exit Sub

' The handler is empty, so a dialog error just ends the click without a message.
ERROR_Renamed:

    End Sub


    ''' <summary>
    ''' Returns only the file-name part of RegnskapFilT, e.g. "C:\data\x.si" gives "x.si". An empty
    ''' box gives "OPUS.SI". pbFinnAccOvfFil_Click uses the result to prefill the export file
    ''' dialog.
    ''' </summary>
    Private Function GetFileName() As String
        Dim strFileName As String

        strFileName = RegnskapFilT.Text
        If Not String.IsNullOrEmpty(strFileName) Then
            strFileName = System.IO.Path.GetFileName(strFileName)
        Else
            strFileName = "OPUS.SI"
        End If

        GetFileName = strFileName

    End Function

#End Region

    ''' <summary>
    ''' Every Exit Function before the final assignment leaves the Boolean default False. This
    ''' includes the silent exits after a wrong code, leftover data or a declined confirmation, so
    ''' each of them refuses the save.
    ''' </summary>
    Private Function OKToSave() As Boolean
        On Error GoTo ERROR_Renamed
        Dim intAnswer, i As Short
        Dim intDepartment As Integer

        'Kontrollerar att galbemex-regskapsystemets regnskapsnummer är av rätt typ.
        If objNet.REGNSKAP = 7 Then
            ' The exact four-digit number and the 1-1000 department range apply only when the
            ' language is Swedish; the length limits after this block apply in every language.
            Select Case OpusLang
                Case Språk.Svensk
                    ' Like with four [0-9] classes accepts exactly four digits, so "0123" passes
                    ' while "123" or "12345" fail.
                    If Not txtGalbemexCompanyNumber.Text Like "[0-9][0-9][0-9][0-9]" Then
                        UserMessage.ShowWarning(Me, LoadResString(5387) & " " & LoadResString(8652) & " 4 " & LoadResString(8653))
                        OKToSave = False
                        Exit Function
                    End If
                    ' An empty department is accepted; otherwise it must parse as an integer from
                    ' 1 to 1000, so "0", "1001" or "abc" are rejected.
                    If Not ((Integer.TryParse(txtGalbemexDepartment.Text, intDepartment) AndAlso intDepartment >= 1 AndAlso intDepartment <= 1000) Or txtGalbemexDepartment.Text = "") Then
                        UserMessage.ShowWarning(Me, LoadResString(8651) & " " & LoadResString(8654) & " 1 - 1000 " & LoadResString(8655))
                        OKToSave = False
                        Exit Function
                    End If
            End Select
            ' The length caps are checked in order, and the first field over its limit shows its
            ' warning and stops the save.
            If Len(txtGalbemexCompanyNumber.Text) > 20 Then
                UserMessage.ShowWarning(Me, LoadResString(5387) & " " & LoadResString(8656) & " 20 " & LoadResString(8657))
                OKToSave = False
                Exit Function
            End If
            If Len(txtGalbemexDepartment.Text) > 10 Then
                UserMessage.ShowWarning(Me, LoadResString(8651) & " " & LoadResString(8656) & " 10 " & LoadResString(8657))
                OKToSave = False
                Exit Function
            End If
            If Len(txtGalbemexUserName.Text) > 10 Then
                UserMessage.ShowWarning(Me, LoadResString(5388) & " " & LoadResString(8656) & " 10 " & LoadResString(8657))
                OKToSave = False
                Exit Function
            End If
            If Len(txtGalbemexPassword.Text) > 10 Then
                UserMessage.ShowWarning(Me, LoadResString(5389) & " " & LoadResString(8656) & " 10 " & LoadResString(8657))
                OKToSave = False
                Exit Function
            End If
        ElseIf IsEconomyTypeSie() Then
            ' The company name must hold 1 to 50 characters.
            If Len(txtCompanyName.Text) = 0 Or Len(txtCompanyName.Text) > 50 Then
                UserMessage.ShowWarning(Me, "Firmanamnet måste vara mellan 1 till 50 tecken.")
                OKToSave = False
                Exit Function
            End If
            ' In Norwegian only, changing chkUseDailyCashRecord away from the stored objAccounts
            ' value needs a code; an unchanged box or another language skips this.
            With objAccounts
                'If UseDailyCashRecord has been modified, check that the change is allowed...
                If OpusLang = Språk.Norsk And (chkUseDailyCashRecord.Checked <> .UseDailyCashRecord) Then
                    'Continue the operation only if the user gives the correct code.
                    If Val(InputBox(ProjectResources.ACCLINK_UseOfDailyCashRecordDemandsCode & vbLf & vbLf & LoadResString(4092) & vbLf & vbLf & LoadResString(4094) & ": " & (Val(CStr(pubCID)) * 2))) <> (Val(CStr(pubCID)) * 2) * DateValue(Microsoft.VisualBasic.Compatibility.VB6.Format(Now, "Short Date")).ToOADate Then
                        ' The prompt shows pubCID*2, and the expected code is that number times
                        ' today's date serial. The short-date round trip drops the time, so the
                        ' serial is whole: pubCID 5 shows 10, and if today's serial were 45000 the
                        ' code is 450000. Any other answer exits with False and no warning.
                        Exit Function
                    End If
                End If
            End With
        ElseIf IsEconomyTypePresident() Then
            If Len(txtSieXMLCompanyName.Text) = 0 Or Len(txtSieXMLCompanyName.Text) > 50 Then
                UserMessage.ShowWarning(Me, "Firmanamnet måste vara mellan 1 till 50 tecken.")
                OKToSave = False
                Exit Function
            End If
            With objAccounts
                ' The start picker must be checked, but in this branch the end picker may stay
                ' unchecked.
                If dtoSieXML1.Checked = False Then
                    UserMessage.ShowWarning(Me, "För att du ska kunna överföra till fil måste du ange rätt räkenskapsår." & vbNewLine & "Kontrollera inställningat för räkenskapsår via skiftnyckeln i omsättningsschemat.")
                    OKToSave = False
                    Exit Function
                End If
                ' A reversed range is refused only when an end date is set; start on day 10 and
                ' end on day 5 gives DateDiff -5.
                If dtoSieXML2.Checked = True And DateDiff(DateInterval.Day, dtoSieXML1.Value, dtoSieXML2.Value) < 0 Then
                    UserMessage.ShowWarning(Me, LoadResString(3344))
                    OKToSave = False
                    Exit Function
                End If
                ' Only a changed financial year triggers the leftover check and the confirmation;
                ' unchanged dates fall through to True.
                If .FinancialYearFrom <> dtoSieXML1.Value Or .FinancialYearTo <> dtoSieXML2.Value Then
                    ' The new start goes in as Dto1, so unexported rows dated before the new year
                    ' block the change.
                    If CheckEvlevanData(dtoSieXML1.Value, dtoSieXML2.Value) = 2 Then
                        UserMessage.ShowWarning(Me, "Det finns kvarstående data från föregående räkenskapsår." & vbNewLine & "För att överföringen ska bli korrekt är det mycket viktigt" & vbNewLine & "att du har överfört all data från föregående räkenskapsår," & vbNewLine & "innan du sparar och startar överföringen för nytt år.")
                        ' The pickers are set back from objAccounts so the form shows the stored
                        ' year again.
                        dtoSieXML1.Value = .FinancialYearFrom
                        ' With Option Strict Off the time-only string converts to a Date with the
                        ' default date part, so this tests for an unset stored end date. An unset
                        ' end date is not written back to the picker.
                        If .FinancialYearTo = "00:00:00" Then Exit Function
                        dtoSieXML2.Value = .FinancialYearTo
                        Exit Function
                    Else
                        ' The confirmation is asked only when a start date was stored before; a
                        ' first-time setup saves without asking.
                        If .FinancialYearFrom <> "00:00:00" Then
                            ' With an end date the question shows both ranges, otherwise only the
                            ' start dates. Answering No restores the stored values and refuses the
                            ' save.
                            If dtoSieXML2.Checked = True Then
                                If UserMessage.ShowQuestion(Me, "Är du säker på att du vill ändra räkenskapsår" & vbNewLine & "från " & .FinancialYearFrom & " - " & .FinancialYearTo & vbNewLine & "till " & dtoSieXML1.Value & " - " & dtoSieXML2.Value) = vbNo Then
                                    dtoSieXML1.Value = .FinancialYearFrom
                                    dtoSieXML2.Value = .FinancialYearTo
                                    Exit Function
                                End If
                            Else
                                If UserMessage.ShowQuestion(Me, "Är du säker på att du vill ändra räkenskapsår" & vbNewLine & "från " & .FinancialYearFrom & vbNewLine & "till " & dtoSieXML1.Value) = vbNo Then
                                    dtoSieXML1.Value = .FinancialYearFrom
                                    Exit Function
                                End If
                            End If
                        End If
                    End If
                End If
            End With
        ElseIf ProgRegn10() Or ProgRegn11() Then

            If Len(txtCompanyNameEvlevan.Text) = 0 Or Len(txtCompanyNameEvlevan.Text) > 50 Then
                UserMessage.ShowWarning(Me, "Firmanamnet måste vara mellan 1 till 50 tecken.")
                OKToSave = False
                Exit Function
            End If
            With objAccounts
                ' Here both pickers are required, because Or fails the check when either one is
                ' unchecked.
                If _cboDato_2.Checked = False Or _cboDato_3.Checked = False Then
                    UserMessage.ShowWarning(Me, "For at du skal kunne overføre til fil må du angi korrekt regnskapsår." & vbNewLine & "Kontroller innstillinger for regnskapsår via skiftenøkkelen i omsetingsskjemaet." & vbNewLine & vbNewLine & "NB! For at Opus skal vite hvilke dato man skal starte overføringer fra" & vbNewLine & "omsetningsskjemaet til fil, er det viktig at du angir korrekt" & vbNewLine & "oppstartsdato! Opus samler data f.o.m. startdatoen ved første gangs overførsel.")
                    OKToSave = False
                    Exit Function
                End If
                ' An end date earlier than the start date gives a negative day difference and is
                ' refused.
                If DateDiff(DateInterval.Day, _cboDato_2.Value, _cboDato_3.Value) < 0 Then
                    UserMessage.ShowWarning(Me, LoadResString(3344))
                    OKToSave = False
                    Exit Function
                End If
                ' Same leftover flow as the President branch, except that both stored dates are
                ' always written back.
                If .FinancialYearFrom <> _cboDato_2.Value Or .FinancialYearTo <> _cboDato_3.Value Then
                    If CheckEvlevanData(_cboDato_2.Value, _cboDato_3.Value) = 2 Then
                        UserMessage.ShowWarning(Me, "Det finnes igjenstående data fra foregående regnskapsår." & vbNewLine & "For at din overføring skal bli korrekt, er det meget viktig" & vbNewLine & "at du har overført alle data for forrige regnskapsår," & vbNewLine & "før du lagrer og starter overføring på nytt år.")
                        _cboDato_2.Value = .FinancialYearFrom
                        _cboDato_3.Value = .FinancialYearTo
                        Exit Function
                    Else
                        ' The confirmation appears only when both stored dates are set, so a first
                        ' setup saves without a question.
                        If (.FinancialYearFrom <> "00:00:00") And (.FinancialYearTo <> "00:00:00") Then
                            If UserMessage.ShowQuestion(Me, "Er du sikker på at du vil endre regnskaps året" & vbNewLine & "Fra " & .FinancialYearFrom & " - " & .FinancialYearTo & vbNewLine & "Til " & _cboDato_2.Value & " - " & _cboDato_3.Value) = vbNo Then
                                _cboDato_2.Value = .FinancialYearFrom
                                _cboDato_3.Value = .FinancialYearTo
                                Exit Function
                            End If
                        End If

                    End If
                End If
            End With
        ElseIf GlbUseKasseDagbok And Not ProgRegn9() Then
            ' Uses the same checks as the Evlevan branch when the daily cash book is in use and
            ' ProgRegn9 is not; its messages name the cash book.
            With objAccounts
                If _cboDato_2.Checked = False Or _cboDato_3.Checked = False Then
                    UserMessage.ShowWarning(Me, "For at du skal kunne overføre til kassadagboken må du angi korrekt regnskapsår." & vbNewLine & "Kontroller innstillinger for regnskapsår via skiftenøkkelen i omsetingsskjemaet." & vbNewLine & vbNewLine & "NB! For at Opus skal vite hvilke dato man skal starte overføringer fra" & vbNewLine & "omsetningsskjemaet til kassadagboken, er det viktig at du angir korrekt" & vbNewLine & "oppstartsdato! Opus samler data f.o.m. startdatoen ved første gangs overførsel.")
                    OKToSave = False
                    Exit Function
                End If
                If DateDiff(DateInterval.Day, _cboDato_2.Value, _cboDato_3.Value) < 0 Then
                    UserMessage.ShowWarning(Me, LoadResString(3344))
                    OKToSave = False
                    Exit Function
                End If
                If .FinancialYearFrom <> _cboDato_2.Value Or .FinancialYearTo <> _cboDato_3.Value Then
                    If CheckEvlevanData(_cboDato_2.Value, _cboDato_3.Value) = 2 Then
                        UserMessage.ShowWarning(Me, "Det finnes igjenstående data fra foregående regnskapsår." & vbNewLine & "For at din kassadagbok skal bli korrekt, er det meget viktig" & vbNewLine & "at du har overført alle data for forrige regnskapsår," & vbNewLine & "før du lagrer og starter overføring på nytt år.")
                        _cboDato_2.Value = .FinancialYearFrom
                        _cboDato_3.Value = .FinancialYearTo
                        Exit Function
                    Else
                        If (.FinancialYearFrom <> "00:00:00") And (.FinancialYearTo <> "00:00:00") Then
                            If UserMessage.ShowQuestion(Me, "Er du sikker på at du vil endre regnskaps året" & vbNewLine & "Fra " & .FinancialYearFrom & " - " & .FinancialYearTo & vbNewLine & "Til " & _cboDato_2.Value & " - " & _cboDato_3.Value) = vbNo Then
                                _cboDato_2.Value = .FinancialYearFrom
                                _cboDato_3.Value = .FinancialYearTo
                                Exit Function
                            End If
                        End If
                    End If
                End If
            End With
        End If
        ' Reached when every check of the active branch passed, or when no branch matched the
        ' type.
        OKToSave = True

        Exit Function
ERROR_Renamed:
        ' OKToSave is still False here, so any runtime error, including one raised inside
        ' CheckEvlevanData, refuses the save.
        UserMessage.ShowError(Me, Err.Number & " " & Err.Description & " " & "frmCfgAccLink" & ": " & "OKToSave")
    End Function
    ''' <summary>
    ''' Fills the form captions from resource strings; On Error Resume Next lets the remaining
    ''' captions be set even if one lookup fails.
    ''' </summary>
    Private Sub Translate()
        On Error Resume Next

        Me.Text = LoadResString(5371)

        pbFinnAccOvfFil.Text = LoadResString(5373)
        pbFinnAcc.Text = LoadResString(5373)
        OKPB.Text = LoadResString(3)
        AvbrytPB.Text = LoadResString(2)

        lbl(1).Text = LoadResString(5374) & ":"
        lbl(0).Text = LoadResString(5375) & ":"

        ' The If chain sets lbl(0) again by export type. UKVP without ExportOutsize permission
        ' gets the Devis file text, Ekspederingsapoteket a folder prompt matching the folder
        ' browser in pbFinnAccOvfFil_Click, and other types the resource text.
        If OPUS.Global.OpusGlobal.Instance().App.EconomyType = Main.EconomyType.UKVP And Not OPUS.Global.OpusGlobal.Instance().App.Permission.HasAccess(Main.Entity.CompanyECO, Main.Permission.ExportOutsize) Then
            lbl(0).Text = "Sökväg till Devis fil:"

        ElseIf OPUS.Global.OpusGlobal.Instance().App.EconomyType = Main.EconomyType.Ekspederingsapoteket Then
            lbl(0).Text = "Sökväg till exportkatalog:"
            ' The frame caption shows the enum member's name as text.
            fraEvlevan.Text = OPUS.Global.OpusGlobal.Instance().App.EconomyType.ToString
        Else
            lbl(0).Text = LoadResString(5375) & ":"
        End If

        fraGalbemex.Text = LoadResString(5386)

        lblCompanyNumber.Text = LoadResString(5387) & ":"
        lblUserNameGalbemex.Text = LoadResString(5388) & ":"
        lblPasswordGalbemex.Text = LoadResString(5389) & ":"
        lblGalbemexDepartment.Text = LoadResString(8651) & ":"
        ' These two captions are fixed literals rather than resource strings, so they stay the
        ' same in every language.
        lblCompanyName.Text = "Firmanamn"
        Label3(3).Text = "Regnskapsår"
        grpExternalAccounts.Text = LoadResString(5385)

        grpDimension.Text = ProjectResources.ACCLINK_Dimensions
        lblDimensionAccount.Text = ProjectResources.ACCLINK_lblDimensionAccount_Text
        lblDimensionProject.Text = ProjectResources.ACCLINK_lblDimensionProject_Text


    End Sub
    ''' <summary>
    ''' Fills RegnskapFilT with the export target. The dialog kind follows the same type tests that
    ''' Translate uses for lbl(0), so the label and the chosen value agree.
    ''' </summary>
    Private Sub pbFinnAccOvfFil_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles pbFinnAccOvfFil.Click
        On Error GoTo ERROR_Renamed
        If IsEconomyTypeSie() Then
            CommonDialog1.Title = LoadResString(5378)
            CommonDialog1.Filter = "SI (*.*)|*.*"
            ' The name is prefilled through GetFileName. CheckFileExists False lets the user name
            ' a file that does not exist yet, while its folder must exist.
            CommonDialog1.FileName = GetFileName()
            CommonDialog1.CheckFileExists = False
            CommonDialog1.CheckPathExists = True
            If CommonDialog1.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub
            RegnskapFilT.Text = CommonDialog1.FileName

        ElseIf OPUS.Global.OpusGlobal.Instance().App.EconomyType = Main.EconomyType.UKVP And Not OPUS.Global.OpusGlobal.Instance().App.Permission.HasAccess(Main.Entity.CompanyECO, Main.Permission.ExportOutsize) Then
            'S-O 104: Use different name for the exported file and adjust the file filters used
            CommonDialog1.Title = LoadResString(5378)
            ' UKVP without ExportOutsize permission proposes Devis.txt as the file name.
            CommonDialog1.FileName = "Devis.txt"
            CommonDialog1.FilterIndex = 0
            CommonDialog1.Filter = LoadResString(5380) & " (*.*)|*.*"
            CommonDialog1.CheckFileExists = False
            CommonDialog1.CheckPathExists = True
            Dim result As DialogResult
            result = CommonDialog1.ShowDialog()
            If result <> DialogResult.Cancel Then
                RegnskapFilT.Text = CommonDialog1.FileName
            End If

        ElseIf OPUS.Global.OpusGlobal.Instance().App.EconomyType = Main.EconomyType.Ekspederingsapoteket Then
            Dim fbd As New System.Windows.Forms.FolderBrowserDialog

            ' An empty box is seeded with C:\ so the browser has a start folder; this seed stays
            ' in RegnskapFilT even if the user cancels.
            If RegnskapFilT.Text = "" Then
                RegnskapFilT.Text = "C:\"
            End If
            fbd.SelectedPath = RegnskapFilT.Text
            If fbd.ShowDialog <> System.Windows.Forms.DialogResult.Cancel Then
                RegnskapFilT.Text = fbd.SelectedPath
                Exit Sub
            End If

        Else
            ' This fallback covers every other type, with no preset file name.
            CommonDialog1.Title = LoadResString(5378)
            CommonDialog1.Filter = LoadResString(5380) & " (*.*)|*.*"
            Dim result As DialogResult
            result = CommonDialog1.ShowDialog()
            If result <> DialogResult.Cancel Then
                RegnskapFilT.Text = CommonDialog1.FileName
            End If
        End If


        Exit Sub

' The handler is empty, so a dialog error ends the click silently and leaves RegnskapFilT as it
' was.
ERROR_Renamed:

    End Sub
End Class
