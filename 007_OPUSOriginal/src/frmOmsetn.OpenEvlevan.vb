Imports OPUS.BusinessLogic
Imports ErrorHandling
Imports OPUS.BusinessLogic.Controllers
Imports OPUS.Kassa
Imports OPUS.UI.General
Imports Microsoft.VisualBasic.Compatibility


Partial Public Class frmOmsetn
    Inherits OPUS.UI.General.frmBase

#Region " Member Variables "

#End Region



#Region "Eco export"

#End Region '#Region "Eco export"

#Region " Export "

#End Region

#Region " Sie Export "


#End Region

    ''' <summary>
    ''' Puts the two date pickers on the widest span that covers the financial year and any dates
    ''' passed in. It then checks chkTOM and chkVisDag and calls HentData. For example, a dateFrom
    ''' two months before the year start moves the start picker back two months, while a missing
    ''' dateTo leaves the end picker on the year's last day.
    ''' </summary>
    Private Sub GetDataForSIE(ByVal dateFrom As Date?, ByVal dateTo As Date?)
        'We will get all data from first day of the financial year to the last.
        'Do not check the Financial Year From and To dates
        Dim instAccounts As New clsAccounts

        instAccounts.GetByAccountingID(pubCID)


        'get the list of dates
        Dim dataList As New List(Of Date)
        ' The two financial-year dates are always added. Min and Max therefore never run on an
        ' empty list, even when both arguments are Nothing.
        dataList.Add(instAccounts.FinancialYearFrom)
        dataList.Add(instAccounts.FinancialYearTo)

        If dateFrom.HasValue Then
            dataList.Add(dateFrom.Value)
        End If

        If dateTo.HasValue Then
            dataList.Add(dateTo.Value)
        End If

        ' These are the earliest and latest of two to four dates, whichever order they were added
        ' in.
        Dim startDate = dataList.Min()
        Dim endDate = dataList.Max()
        'Prepare the date and time pickers
        cboDato_0.Value = startDate
        cboDato_1.Value = endDate


        'Account-element
        chkTOM.CheckState = System.Windows.Forms.CheckState.Checked
        chkVisDag.CheckState = System.Windows.Forms.CheckState.Checked
        instAccounts = Nothing

        'Extract data for SIE4 File
        'We need to get the initial balance as at a date before the start date.
        Dim summarise As Boolean = False
        Dim outputKas As Boolean = False
        Dim outputReg As Boolean = False
        Dim firstId As Integer = 0
        Dim lastId As Integer = 0
        Dim company As Integer = 0
        Dim firstDate = DateTime.MinValue
        Dim lastDate = DateTime.MinValue
        Dim selectedAccounts As List(Of Integer) = Nothing

        ' The pickers and check boxes are set before this call. HentData gets zero IDs,
        ' DateTime.MinValue for both dates and no account list, and its return value is not used
        ' here.
        HentData(summarise, outputKas, outputReg, firstId, lastId, company, firstDate, lastDate, selectedAccounts, 0, False, True)

    End Sub

    ''' <summary>
    ''' Runs a transfer to the cash day book or the economy export through one of two branches. Each
    ''' branch reads the financial year and asks CheckEvlevanData for a status and ID range. It runs
    ''' HentData on its own connection, AdoConExp, then stamps the matching Journal rows with
    ''' lngEcoExportID and commits the database and economyController together. The method returns 1
    ''' after a finished pass, when no branch applies, or when the first question is answered No. It
    ''' returns 0 on cancel, no data or error, and -1 in one silent case.
    ''' </summary>
    Private Function OpenEvlevan(ByVal bShowMessage As Boolean, ByVal bExport As Boolean) As Integer

        Dim lngLast As Integer
        Dim lngFirstID As Integer
        Dim strShowMessage As String
        Dim bOverfer As Boolean

        ' This flag stays True unless status 10 comes back during an export in the second branch.
        ' It decides whether the preview, the confirmation, the success message and
        ' StartaEkonomiModul run.
        bKassadagbok = True

        ' SIE economy types never take this branch. They only reach the second branch.
        If (GlbUseKasseDagbok OrElse ProgRegn10() OrElse ProgRegn11() OrElse IsBellaren()) AndAlso Not IsEconomyTypeSie() Then
            '6.0.0.12
            On Error GoTo Err_Renamed
            Dim instAccounts As clsAccounts
            Dim lngCID As Integer

            ' Only the wording of the question depends on the cash day book settings. Answering No
            ' leaves bOverfer False, the whole block is skipped, and the function reaches Return
            ' 1.
            If GlbUseKasseDagbok AndAlso _useKassadagbok Then
                If UserMessage.ShowQuestion(Me, ProjectResources.frmOmsent_Question_UpdateKassaDagbok) = DialogResult.Yes Then
                    bOverfer = True
                End If
            Else
                If UserMessage.ShowQuestion(Me, LoadResString(3352)) = DialogResult.Yes Then
                    bOverfer = True
                End If
            End If

            If bOverfer Then
                Dim datFrom As Date
                Dim datTo As Date
                Dim lngRet As Integer
                chkEjRefDato.CheckState = System.Windows.Forms.CheckState.Unchecked

                System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
                instAccounts = New clsAccounts
                instAccounts.GetByAccountingID(pubCID)

                ' If either financial-year bound equals CDate("00:00:00"), the transfer stops with
                ' a warning and returns 0 before anything is read.
                If instAccounts.FinancialYearFrom = CDate("00:00:00") _
                    Or instAccounts.FinancialYearTo = CDate("00:00:00") Then
                    System.Windows.Forms.Cursor.Current = Cursors.Default
                    If GlbUseKasseDagbok AndAlso _useKassadagbok Then
                        UserMessage.ShowWarning(Me, "For at du skal kunne overføre til kassadagboken må du angi korrekt regnskapsår." & _
                                                vbCrLf & "Kontroller innstillinger for regnskapsår via skiftenøkkelen i omsetingsskjemaet." & _
                                                vbCrLf & vbCrLf & "NB! For at Opus skal vite hvilke dato man skal starte overføringer fra" & _
                                                vbCrLf & "omsetningsskjemaet til kassadagboken, er det viktig at du angir korrekt" & _
                                                vbCrLf & "oppstartsdato! Opus samler data f.o.m. startdatoen ved første gangs overførsel.")

                    Else
                        UserMessage.ShowWarning(Me, "For at du skal kunne overføre til driftsregnskap må du angi korrekt regnskapsår." & _
                                                vbCrLf & "Kontroller innstillinger for regnskapsår via skiftenøkkelen i omsetingsskjemaet." & _
                                                vbCrLf & vbCrLf & "NB! For at Opus skal vite hvilke dato man skal starte overføringer fra" & _
                                                vbCrLf & "omsetningsskjemaet til driftsregnskap, er det viktig at du angir korrekt" & _
                                                vbCrLf & "oppstartsdato! Opus samler data f.o.m. startdatoen ved første gangs overførsel.")

                    End If

                    Return 0
                End If

                datFrom = instAccounts.FinancialYearFrom
                datTo = instAccounts.FinancialYearTo
                instAccounts = Nothing
                ' The status returned here picks the path below. 3 asks for the daily code, 2
                ' reports data left from the previous fiscal year, 1 goes ahead, and any other
                ' value takes the no-data path. lngFirstID and lngLast are used afterwards as the
                ' Journal ID range.
                lngRet = CheckEvlevanData(datFrom, datTo, lngFirstID, lngLast, HentSisteOvfID(), strShowMessage)

                If lngRet = 3 Then
                    System.Windows.Forms.Cursor.Current = Cursors.Default
                    If UserMessage.ShowQuestion(Me, "Det er allerede overført data registrert på en senere dato." & vbCrLf _
                        & "For å overføre eldre data må du angi dagens kode fra Opus support." & vbCrLf _
                        & vbCrLf & "Vil du angi dagens kode?") = DialogResult.Yes Then

                        ' The prompt shows pubCID doubled. The entry must equal that number times
                        ' today's date as an OLE Automation serial, so the expected value changes
                        ' every day. For pubCID 7 the prompt shows 14, and the answer is 14 times
                        ' today's serial. A cancelled or non-numeric entry makes CDbl raise, which
                        ' jumps to Err_Renamed and returns 0.
                        If CDbl(InputBox(LoadResString(2486) & vbLf & vbLf & LoadResString(2487) & Val(CStr(pubCID)) * 2)) = Val(CStr(pubCID)) * 2 * DateValue(VB6.Format(Now, "Short Date")).ToOADate Then
                            lngRet = 1
                            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
                            ' The label comes straight after this block. The jump only skips the
                            ' rest of the status 3 handling, with the status now set to 1.
                            GoTo VidereMedExport
                        Else
                            Return 0
                        End If
                    Else
                        Return 0
                    End If
                End If

VidereMedExport:

                ' For these program types, status 2 does not stop the transfer. It becomes 1 and
                ' both bounds move back one year, so the previous fiscal year is transferred
                ' instead.
                If ProgRegn11() OrElse IsBellaren() Then
                    If lngRet = 2 Then
                        lngRet = 1
                        datFrom = datFrom.AddYears(-1)
                        datTo = datTo.AddYears(-1)
                    End If
                End If

                If lngRet = 2 Then
                    System.Windows.Forms.Cursor.Current = Cursors.Default
                    UserMessage.ShowInformation(Me, ProjectResources.frmOmsetn_RemainingDataFromPreviousFiscalYear)
                    Return 0

                ElseIf lngRet = 1 Then 'ok

                    ' This is cleared before HentData, so the commit and rollbacks below only act
                    ' on a transaction flagged after this point. bShowMessage is forced True so
                    ' that every later cleanup closes AdoConExp.
                    bTransactionStarted = False
                    bShowMessage = True
                    ' The transfer gets its own connection, built from the shared connection
                    ' string, so its transaction stays apart from AdoCon.
                    AdoConExp = New ADODB.Connection
                    AdoConExp.ConnectionString = AdoCon.ConnectionString
                    AdoConExp.CommandTimeout = _adoCommandTimeout
                    AdoConExp.Open()

                    'Account-element
                    chkTOM.CheckState = System.Windows.Forms.CheckState.Checked
                    chkVisDag.CheckState = System.Windows.Forms.CheckState.Checked
                    chkVisNavn.CheckState = System.Windows.Forms.CheckState.Unchecked
                    chkVisNavn.Enabled = False
                    FellesOpt.Checked = True


                    ' A result of -1 is treated as failure. lngCID is not set anywhere else in
                    ' this method, and the lngCID > 0 test below decides between the success
                    ' message and the nothing-transferred warning.
                    lngRet = HentData(False, False, True, lngLast, lngCID, lngFirstID, datFrom, datTo, Nothing)

                    System.Windows.Forms.Cursor.Current = Cursors.Default

                    If lngRet = -1 Then
                        UserMessage.ShowInformation(Me, LoadResString(3357))
                        On Error Resume Next
                        If bTransactionStarted Then
                            AdoConExp.RollbackTrans()
                            economyController.RollbackExport()
                        End If
                        AdoConExp.Close()
                        AdoConExp = Nothing
                        Return 0
                    End If

                    ' Utskrift runs before question 3355. Answering No rolls back the database
                    ' transaction and the economyController export together, then closes the
                    ' connection.
                    Utskrift(True)

                    If UserMessage.ShowQuestion(Me, LoadResString(3355)) = DialogResult.No Then
                        UserMessage.ShowInformation(Me, LoadResString(3357))
                        If bTransactionStarted Then
                            AdoConExp.RollbackTrans()
                            economyController.RollbackExport()
                        End If
                        AdoConExp.Close()
                        AdoConExp = Nothing
                        Return 0
                    End If

                    System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

                Else 'no data
                    ' Here bShowMessage still holds the caller's value, because it is forced True
                    ' only on the status 1 path. With bShowMessage False and no cash day book, the
                    ' no-data warning is not shown.
                    System.Windows.Forms.Cursor.Current = Cursors.Default
                    If GlbUseKasseDagbok AndAlso _useKassadagbok Then

                        If UserMessage.ShowWarningQuestion(ProjectResources.frmOmsent_Message_NothingToTransfer) = DialogResult.Yes Then

                            StartaEkonomiModul(2, False)
                        End If
                    Else
                        strShowMessage = "Det er ingen omsetning å overføre innenfor gjeldende regnskapsår." & _
                        vbCrLf & "Det kan bero på at det ikke er registrert data siden forrige" & _
                        vbCrLf & "overførsel." & _
                        vbCrLf & vbCrLf & _
                        "Alternativt kan årsaken være at inneværende dato har passert" & _
                        vbCrLf & "utgangsdatoen for gjeldende regnskapsår. Kontroller innstillingene for" & _
                        vbCrLf & "regnskapsår under verktøyknappen i omsetningsskjemaet."
                        If bShowMessage Then UserMessage.ShowWarning(Me, strShowMessage)
                    End If


                    Return 0

                End If

                'Overføring til kassedagbok
                If lngCID > 0 Then
                    ' A positive lngCID leads to the stamping and commit below. Zero or less rolls
                    ' everything back at 600 and shows the nothing-transferred warning.
                    System.Windows.Forms.Cursor.Current = Cursors.Default
                    UserMessage.ShowInformation(Me, LoadResString(3359))
                Else
                    System.Windows.Forms.Cursor.Current = Cursors.Default
                    ' From here on, errors are ignored, so a failing rollback or close cannot jump
                    ' into Err_Renamed.
                    Err.Clear()
                    On Error Resume Next
                    If bShowMessage Then
                        If bTransactionStarted Then
                            AdoConExp.RollbackTrans()
                            economyController.RollbackExport()
                        End If
                        AdoConExp.Close()
                        AdoConExp = Nothing
                    End If

                    bTransactionStarted = False
                    UserMessage.ShowWarning(Me, LoadResString(431) & vbCrLf & LoadResString(3357))
                    Return 0
                End If


                ' The update marks rows with status 'U', no EcoExport_ID yet, this RID and an ID
                ' from lngFirstID to lngLast. When both dates are set, ordinary rows must also
                ' fall within the year by Dato. Rows with KODE 2000, 2100, 2200 or 2300 are judged
                ' by RefDato instead. The 00:00:00 and 23:59:59 times make the last day count in
                ' full.
                If bTransactionStarted Then
                    If datFrom <> CDate("00:00:00") _
                        And datTo <> CDate("00:00:00") Then
                        AdoConExp.Execute("UPDATE Journal SET EcoExport_ID = " & lngEcoExportID & _
                                          " WHERE Status = 'U' AND EcoExport_ID = 0 AND RID = " & pubCID & _
                                          " AND ID >= " & lngFirstID & " And ID <= " & lngLast & _
                                          " AND ((Journal.Dato between " & sqlDato(datFrom, False, "00:00:00") & " And " & sqlDato(datTo, False, "23:59:59") & " AND NOT Journal.KODE in (2000,2100,2200,2300)) " & _
                                          " OR (Journal.RefDato between " & sqlDato(datFrom, False, "00:00:00") & " And " & sqlDato(datTo, False, "23:59:59") & " AND Journal.KODE in (2000,2100,2200,2300)))")
                    Else
                        AdoConExp.Execute("UPDATE Journal SET EcoExport_ID = " & lngEcoExportID & _
                                          " WHERE Status = 'U' AND EcoExport_ID = 0 AND RID = " & pubCID & _
                                          " AND ID >= " & lngFirstID & " And ID <= " & lngLast)
                    End If

                    ' The Journal update runs on AdoConExp before the commit, so the stamping and
                    ' the export are committed together. The database goes first, then
                    ' economyController.
                    AdoConExp.CommitTrans()
                    economyController.CommitExport()

                    'Update the ID of last transfered voucher in case of Sie
                    If IsEconomyTypeSie() Then
                        SettSisteOvfID(lngLast)
                    End If
                End If

                ' On the status 1 path bShowMessage is always True by now, so the export
                ' connection is closed here.
                If bShowMessage Then
                    AdoConExp.Close()
                    AdoConExp = Nothing
                End If

                bTransactionStarted = False

                ' The economy module is opened only after a committed or finished transfer.
                StartaEkonomiModul(2, False)

            End If   'bOverfer

        ElseIf (IsEconomyTypePresident() OrElse ProgRegn11() OrElse IsBellaren() OrElse IsEconomyTypeSie()) Then
            ' This branch asks no question up front. bOverfer is set True and passed on to
            ' HentData.
            On Error GoTo Err_Renamed
            Dim instAccounts As clsAccounts
            Dim datFrom As Date
            Dim datTo As Date
            Dim lngCID As Integer
            Dim lngRet As Integer
            Dim intLastExportID As Integer
            bOverfer = True
            chkEjRefDato.CheckState = System.Windows.Forms.CheckState.Unchecked

            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
            instAccounts = New clsAccounts
            instAccounts.GetByAccountingID(pubCID)

            ' Only the start of the financial year is checked for CDate("00:00:00") in this
            ' branch.
            If instAccounts.FinancialYearFrom = CDate("00:00:00") Then
                System.Windows.Forms.Cursor.Current = Cursors.Default
                If GlbUseKasseDagbok AndAlso _useKassadagbok Then
                    UserMessage.ShowWarning(Me, "For at du skal kunne overføre til kassadagboken må du angi korrekt regnskapsår." & _
                                            vbCrLf & "Kontroller innstillinger for regnskapsår via skiftenøkkelen i omsetingsskjemaet." & _
                                            vbCrLf & vbCrLf & "NB! For at Opus skal vite hvilke dato man skal starte overføringer fra" & _
                                            vbCrLf & "omsetningsskjemaet til kassadagboken, er det viktig at du angir korrekt" & _
                                            vbCrLf & "oppstartsdato! Opus samler data f.o.m. startdatoen ved første gangs overførsel.")

                Else
                    UserMessage.ShowWarning(Me, "For at du skal kunne overføre til driftsregnskap må du angi korrekt regnskapsår." & _
                                            vbCrLf & "Kontroller innstillinger for regnskapsår via skiftenøkkelen i omsetingsskjemaet." & _
                                            vbCrLf & vbCrLf & "NB! For at Opus skal vite hvilke dato man skal starte overføringer fra" & _
                                            vbCrLf & "omsetningsskjemaet til driftsregnskap, er det viktig at du angir korrekt" & _
                                            vbCrLf & "oppstartsdato! Opus samler data f.o.m. startdatoen ved første gangs overførsel.")

                End If

                Return 0
            Else
                datFrom = instAccounts.FinancialYearFrom
                datTo = instAccounts.FinancialYearTo
            End If

            'Find last exported voucher
            intLastExportID = HentSisteOvfID()

            ' The latest transfer ID is passed to CheckEvlevanData as the last exported voucher.
            instAccounts = Nothing
            lngRet = CheckEvlevanData(datFrom, datTo, lngFirstID, lngLast, intLastExportID, strShowMessage)


            ' When the caller asks for no messages and the status is 0, the method returns -1
            ' silently. Callers can then tell this case apart from the 0 returned on a cancel.
            If Not bShowMessage AndAlso lngRet = 0 Then Return -1

            'No data to export, but has manual input
            If lngRet = 10 AndAlso bExport Then
                ' With status 10 during an export, the transfer goes ahead as status 1 but skips
                ' the preview, the confirmation, the success message and StartaEkonomiModul.
                bKassadagbok = False
                lngRet = 1
            Else
                '+7.6.0.39 
                If lngRet = 5 AndAlso bExport AndAlso IsEconomyTypeSie() Then
                    ' In an SIE export, status 5 returns 1 at once and touches no data.
                    Return 1
                Else
                    ' For any other status, the user is asked whether to transfer first. In an
                    ' automatic export, the message is only logged and userChoice stays No, so the
                    ' method returns 0. Yes carries on to the status handling below.
                    If bExport Then
                        Dim msg As String
                        If IsEconomyTypeSie() And GlbUseKasseDagbok Then
                            msg = LoadResString(10000)
                        Else
                            msg = "Det finns poster som ännu inte är överförda till kassadagbok. Vill du göra en överföring till kassadagbok?"
                        End If
                        Dim userChoice As DialogResult = DialogResult.No

                        If IsAutomaticEcoExport Then
                            DisplayOrLogExportMessage("Det finns poster som ännu inte är överförda till kassadagbok. Sie export avbryts.", False, False)
                        Else
                            userChoice = UserMessage.ShowQuestion(msg)
                        End If

                        If userChoice = DialogResult.No Then
                            Return 0
                        End If
                    Else
                        If UserMessage.ShowQuestion(Me, "Vill du göra en överföring till kassadagbok?") = DialogResult.No Then Return 0
                    End If

                End If
            End If

' The daily-code path jumps back here with status 1. This skips the questions above and goes
' straight to the transfer.
VidereMedExport2:

            If lngRet = 3 Then
                System.Windows.Forms.Cursor.Current = Cursors.Default
                If UserMessage.ShowQuestion(Me, "Det är redan överfört data registrerat på ett senare datum." & vbCrLf _
                    & "För att överföra äldre data måste du ange dagens kod från Opus support." & vbCrLf _
                    & vbCrLf & "Vill du ange dagens kod?") = DialogResult.Yes Then

                    ' This is the same daily check as in the first branch. Cancelling or typing
                    ' non-numeric text raises and ends in Err_Renamed.
                    If CDbl(InputBox(LoadResString(2486) & vbLf & vbLf & LoadResString(2487) & Val(CStr(pubCID)) * 2)) = Val(CStr(pubCID)) * 2 * DateValue(VB6.Format(Now, "Short Date")).ToOADate Then
                        lngRet = 1
                        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
                        GoTo VidereMedExport2
                    Else
                        Return 0
                    End If
                Else
                    Return 0
                End If
            End If

            If lngRet = 2 Then
                System.Windows.Forms.Cursor.Current = Cursors.Default
                UserMessage.ShowInformation(Me, ProjectResources.frmOmsetn_RemainingDataFromPreviousFiscalYear)
                Return 0

            ElseIf lngRet = 1 Then 'ok

                bTransactionStarted = False
                bShowMessage = True
                AdoConExp = New ADODB.Connection
                AdoConExp.ConnectionString = AdoCon.ConnectionString
                AdoConExp.CommandTimeout = _adoCommandTimeout
                AdoConExp.Open()

                'Account-element
                chkTOM.CheckState = System.Windows.Forms.CheckState.Checked
                chkVisDag.CheckState = System.Windows.Forms.CheckState.Checked
                chkVisNavn.CheckState = System.Windows.Forms.CheckState.Unchecked
                chkVisNavn.Enabled = False
                FellesOpt.Checked = True


                ' Unlike the first branch, the first flag is True and bOverfer is passed through,
                ' so HentData gets True, True, True.
                lngRet = HentData(True, bOverfer, True, lngLast, lngCID, lngFirstID, datFrom, datTo, Nothing)

                System.Windows.Forms.Cursor.Current = Cursors.Default

                If lngRet = -1 Then
                    UserMessage.ShowInformation(Me, LoadResString(3357))
                    On Error Resume Next
                    If bTransactionStarted Then
                        AdoConExp.RollbackTrans()
                        economyController.RollbackExport()
                    End If
                    AdoConExp.Close()
                    AdoConExp = Nothing
                    Return 0
                End If

                ' The preview and confirmation are skipped when status 10 cleared bKassadagbok.
                If bKassadagbok Then
                    Utskrift(True)

                    If UserMessage.ShowQuestion(Me, LoadResString(3355)) = DialogResult.No Then
                        UserMessage.ShowInformation(Me, LoadResString(3357))
                        If bTransactionStarted Then
                            AdoConExp.RollbackTrans()
                            economyController.RollbackExport()
                        End If
                        AdoConExp.Close()
                        AdoConExp = Nothing
                        Return 0
                    End If
                End If
                System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

            Else 'no data
                ' Both arms show the same message and offer to open the economy module, then
                ' return 0.
                System.Windows.Forms.Cursor.Current = Cursors.Default
                If GlbUseKasseDagbok AndAlso _useKassadagbok Then
                    strShowMessage = ProjectResources.frmOmsent_Message_NothingToTransfer
                    If UserMessage.ShowWarningQuestion(strShowMessage) = DialogResult.Yes Then
                        StartaEkonomiModul(2, False)
                    End If
                Else
                    strShowMessage = ProjectResources.frmOmsent_Message_NothingToTransfer
                    If UserMessage.ShowWarningQuestion(strShowMessage) = DialogResult.Yes Then
                        StartaEkonomiModul(2, False)
                    End If
                End If


                Return 0

            End If

            'Overføring til kassedagbok
            If lngCID > 0 Then
                ' The success message is shown only when bKassadagbok is still True.
                System.Windows.Forms.Cursor.Current = Cursors.Default
                If bKassadagbok Then
                    UserMessage.ShowInformation(Me, LoadResString(3359))
                End If
            Else
                System.Windows.Forms.Cursor.Current = Cursors.Default
                Err.Clear()
                On Error Resume Next
                If bShowMessage Then
                    If bTransactionStarted Then
                        AdoConExp.RollbackTrans()
                        economyController.RollbackExport()
                    End If
                    AdoConExp.Close()
                    AdoConExp = Nothing
                End If

                bTransactionStarted = False
                UserMessage.ShowWarning(Me, LoadResString(431) & vbCrLf & LoadResString(3357))
                Return 0
            End If


            If bTransactionStarted Then

                ' A non-blank strShowMessage from CheckEvlevanData is used as the WHERE part of
                ' the update, with ID <= lngLast added. Otherwise the plain ID range applies. For
                ' example, lngFirstID 100 and lngLast 250 mark the unexported 'U' rows with IDs
                ' 100 to 250.
                If Not String.IsNullOrWhiteSpace(strShowMessage) Then
                    AdoConExp.Execute("UPDATE Journal SET EcoExport_ID = " & lngEcoExportID & _
                                      " " & strShowMessage & " AND ID <= " & lngLast)
                Else
                    AdoConExp.Execute("UPDATE Journal SET EcoExport_ID = " & lngEcoExportID & _
                                      " WHERE Status = 'U' AND EcoExport_ID = 0 AND RID = " & pubCID & _
                                      " AND ID >= " & lngFirstID & " And ID <= " & lngLast)
                End If

                ' As in the first branch, the database is committed first and the
                ' economyController export second.
                AdoConExp.CommitTrans()
                economyController.CommitExport()
            End If

            If bShowMessage Then
                AdoConExp.Close()
                AdoConExp = Nothing
            End If

            bTransactionStarted = False
            ' After a status 10 export, the economy module is not opened.
            If bKassadagbok Then
                StartaEkonomiModul(2, False)
            End If
        End If

        ' This is reached after a finished transfer, after answering No to the first-branch
        ' question, or when neither branch applies.
        Return 1
Exit_Renamed:
        ' Nothing assigns the function value on this path, so leaving through Exit_Renamed returns
        ' 0.
        Exit Function
Err_Renamed:
        ' Any error raised while an On Error GoTo is active ends here. The error is shown, cleanup
        ' runs with errors ignored, and Resume Exit_Renamed then returns 0.
        VisErr("cmdEvlevan")
        Err.Clear()
        On Error Resume Next
        ' bShowMessage is forced True only once the export connection is opened. An error before
        ' that point, or one on a path where it stayed False, skips the rollback and close.
        If bShowMessage Then
            If bTransactionStarted Then
                AdoConExp.RollbackTrans()
                economyController.RollbackExport()
            End If
            AdoConExp.Close()
            AdoConExp = Nothing
        End If

        bTransactionStarted = False
        Resume Exit_Renamed

    End Function

End Class
