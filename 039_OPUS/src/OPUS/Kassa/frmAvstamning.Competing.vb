' Builds the cash reconciliation (avstämning) for the payment method chosen in the form's option
' buttons. fSparaAvstämning writes one TransReg row that carries the next reconciliation number
' and returns that number, and fSkrivAvstämning fills a report from the form's text boxes.
' fSparaDifferens writes a pair of TransReg rows holding the cash difference and its negation.
' fGetSenasteAvstDatum reads the latest date written under the same reconciliation code. Every
' method builds its own SQL against Evlevan.ConnOpus, so the option buttons decide the Kod values
' both written and read, and Translate sets the form captions from resources.
Imports Microsoft.VisualBasic.Compatibility
Imports OPUS.Main

Namespace OPUS.Kassa
Partial Friend Class frmAvstämning
    Inherits OPUS.UI.General.frmBase

#Region "Funktioner"

    ''' <summary>
    ''' Copies the form's current values into one of two report layouts and returns True, or False
    ''' after the error handler has shown the message. The result is untyped, so callers get True or
    ''' False boxed in an Object. nAvstämningsID is only read here and is printed as the report's
    ''' number.
    ''' </summary>
    Private Function fSkrivAvstämning(ByRef nAvstämningsID As Int32)

        Dim oRptAvstam As rptAvstamning = New rptAvstamning
        Dim oRptAvstamLANVIVIO As rptAvstamningLANVIVIO = New rptAvstamningLANVIVIO

        On Error GoTo Err_Renamed

        ' Customers "PTJC" and "PTJL" get the LANVIVIO layout; every other customer gets the
        ' standard rptAvstamning layout.
        If Evlevan.gsKund = "PTJC" Or Evlevan.gsKund = "PTJL" Then
            oRptAvstamLANVIVIO.Restart()
            ' The integer is converted implicitly to text. VB6.Format with "Short Date" below and
            ' ToShortDateString in the other branch both follow the current culture's short date
            ' pattern.
            oRptAvstamLANVIVIO.AvstamnNr.Text = nAvstämningsID
            oRptAvstamLANVIVIO.Dato.Text = VB6.Format(Now, "Short Date")

            ' The checked payment option sets the method caption and the captions of the
            ' difference and deposit lines. Kontant alone keeps a difference caption and a "-"
            ' sign; the other options blank Label10 and Label19.
            If optKontant.Checked Then
                oRptAvstamLANVIVIO.Betalsatt.Text = Evlevan.LoadResString(50)
                oRptAvstamLANVIVIO.Label10.Text = Evlevan.LoadResString(127)
                oRptAvstamLANVIVIO.Label19.Text = "-"
                oRptAvstamLANVIVIO.Label11.Text = Evlevan.LoadResString(126)
            Else
                If optCashkort.Checked Then
                    oRptAvstamLANVIVIO.Betalsatt.Text = Evlevan.LoadResString(55)
                    oRptAvstamLANVIVIO.Label11.Text = Evlevan.LoadResString(159)
                    oRptAvstamLANVIVIO.Label10.Text = ""
                    oRptAvstamLANVIVIO.Label19.Text = ""
                Else
                    If optBetalkort.Checked Then
                        oRptAvstamLANVIVIO.Betalsatt.Text = Evlevan.LoadResString(52)
                        oRptAvstamLANVIVIO.Label11.Text = Evlevan.LoadResString(161)
                        oRptAvstamLANVIVIO.Label10.Text = ""
                        oRptAvstamLANVIVIO.Label19.Text = ""
                    Else
                        If optPostgiro.Checked Then
                            oRptAvstamLANVIVIO.Betalsatt.Text = Evlevan.LoadResString(53)
                            oRptAvstamLANVIVIO.Label11.Text = Evlevan.LoadResString(163)
                            oRptAvstamLANVIVIO.Label10.Text = ""
                            oRptAvstamLANVIVIO.Label19.Text = ""
                        Else
                            If optBankgiro.Checked Then
                                oRptAvstamLANVIVIO.Betalsatt.Text = Evlevan.LoadResString(51)
                                oRptAvstamLANVIVIO.Label11.Text = Evlevan.LoadResString(165)
                                oRptAvstamLANVIVIO.Label10.Text = ""
                                oRptAvstamLANVIVIO.Label19.Text = ""
                            End If
                        End If
                    End If
                End If
            End If

            ' The amounts are copied as already-formatted text, so the report shows exactly what
            ' the form displays, with no re-parsing or rounding.
            oRptAvstamLANVIVIO.IngSaldo.Text = txtIngåendeSaldo.Text
            oRptAvstamLANVIVIO.InbetOpus.Text = txtInbetOpus.Text
            oRptAvstamLANVIVIO.InbetEkmod.Text = txtInbetEko.Text
            oRptAvstamLANVIVIO.UtbetEkmod.Text = txtUtbetEko.Text
            oRptAvstamLANVIVIO.Behall.Text = txtBehållning.Text
            ' The difference value and its caption appear on the report only while the form's
            ' difference box is visible. Otherwise both are hidden, so no stale text prints.
            If txtDifferens.Visible Then
                oRptAvstamLANVIVIO.Diff.Text = txtDifferens.Text
                oRptAvstamLANVIVIO.Diff.Visible = True
                oRptAvstamLANVIVIO.Label10.Visible = True
            Else
                oRptAvstamLANVIVIO.Diff.Visible = False
                oRptAvstamLANVIVIO.Label10.Visible = False
            End If
            oRptAvstamLANVIVIO.Insatt.Text = txtInbetCentralt.Text
            oRptAvstamLANVIVIO.UtgSaldo.Text = txtUtgåendeSaldo.Text

            oRptAvstamLANVIVIO.txtKst.Text = Evlevan.gsCostCenter
            oRptAvstamLANVIVIO.txtNamn.Text = Evlevan.gsName

            ' Period is shown as "from - to", using the reconciliation date box and the date
            ' combo's text exactly as they are displayed.
            oRptAvstamLANVIVIO.txtPeriod.Text = txtAvstDatum.Text & " - " & SSDateComboTom.Text

            oRptAvstamLANVIVIO = Nothing
        Else
            oRptAvstam.AvstamnNr.Text = nAvstämningsID
            oRptAvstam.Dato.Text = Now.ToShortDateString
            oRptAvstam.txtNamn.Text = Evlevan.gsName

            ' In the standard layout only Kontant overrides the difference and deposit captions,
            ' with a "+" sign. The other options change only the method caption and keep the
            ' layout's own captions.
            If optKontant.Checked Then
                oRptAvstam.Betalsatt.Text = Evlevan.LoadResString(50)
                oRptAvstam.Label10.Text = Evlevan.LoadResString(54)
                oRptAvstam.Label19.Text = "+"
                oRptAvstam.Label11.Text = Evlevan.LoadResString(168)
            Else
                If optCashkort.Checked Then
                    oRptAvstam.Betalsatt.Text = Evlevan.LoadResString(55)
                Else
                    If optBetalkort.Checked Then
                        oRptAvstam.Betalsatt.Text = Evlevan.LoadResString(52)
                    Else
                        If optPostgiro.Checked Then
                            oRptAvstam.Betalsatt.Text = Evlevan.LoadResString(53)
                        Else
                            If optBankgiro.Checked Then
                                oRptAvstam.Betalsatt.Text = Evlevan.LoadResString(51)
                            End If
                        End If
                    End If
                End If
            End If

            oRptAvstam.IngSaldo.Text = txtIngåendeSaldo.Text
            oRptAvstam.InbetOpus.Text = txtInbetOpus.Text
            oRptAvstam.InbetEkmod.Text = txtInbetEko.Text
            oRptAvstam.UtbetEkmod.Text = txtUtbetEko.Text
            oRptAvstam.Behall.Text = txtBehållning.Text
            If txtDifferens.Visible Then
                oRptAvstam.Diff.Text = txtDifferens.Text
                oRptAvstam.Diff.Visible = True
                oRptAvstam.Label10.Visible = True
            Else
                oRptAvstam.Diff.Visible = False
                oRptAvstam.Label10.Visible = False
            End If

            oRptAvstam.Insatt.Text = txtInbetCentralt.Text
            oRptAvstam.UtgSaldo.Text = txtUtgåendeSaldo.Text

            ' The wait cursor is reset before the report runs, so the user gets a normal pointer
            ' while the report is shown.
            Cursor.Current = Cursors.Default

            ' From here on, errors no longer jump to Err_Renamed, so a failure inside Run is
            ' passed over and the function still returns True.
            On Error Resume Next
            oRptAvstam.Run()
            oRptAvstam = Nothing
        End If

Exit_Renamed:

        ' Both normal completion and the error path (through Resume) end here. The error path has
        ' already set False, but this line assigns True after the Resume as well.
        fSkrivAvstämning = True
        Exit Function

Err_Renamed:

        MsgBox(Str(Err.Number) & " " & Err.Description, CType(11, MsgBoxStyle), "fSkrivAvstämning")
        fSkrivAvstämning = False
        Resume Exit_Renamed

    End Function

    ''' <summary>
    ''' Inserts one TransReg row with status 'A' for the chosen payment method. It returns the
    ''' reconciliation number it wrote, or -1 after showing the error.
    ''' </summary>
    Private Function fSparaAvstämning() As Object

        Dim sSQL As String
        Dim oRec As ADODB.Recordset
        Dim lTransID As Integer
        Dim lAvstämningID As Integer
        Dim lExportID(2) As Integer

        On Error GoTo Err_Renamed

        ' TransID is taken as the maximum over the whole table, for every business. The next row
        ' gets max + 1, so if the maximum is 41 the insert uses 42.
        sSQL = "SELECT max(TransID)FROM TransReg"
        oRec = New ADODB.Recordset
        oRec.Open(sSQL, Evlevan.ConnOpus, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
        If Not oRec.EOF Then
            If oRec.Fields(0).Value <> 0 Then
                lTransID = oRec.Fields(0).Value
            Else
                lTransID = 0
            End If
        Else
            lTransID = 0
        End If
        oRec.Close()
        oRec = Nothing

        ' AvstamningsID is numbered per business: the maximum is read only for rows of
        ' gsBusiness_ID. If it is 6 the new row gets 7, and a zero maximum makes the first number
        ' 1.
        sSQL = "SELECT max(AvstamningsID)FROM TransReg where Business_ID=" & Evlevan.gsBusiness_ID
        oRec = New ADODB.Recordset
        oRec.Open(sSQL, Evlevan.ConnOpus, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)

        If Not oRec.EOF Then
            If oRec.Fields(0).Value <> 0 Then
                lAvstämningID = oRec.Fields(0).Value
            Else
                lAvstämningID = 0
            End If
        Else
            lAvstämningID = 0
        End If
        oRec.Close()
        oRec = Nothing

        ' Values are concatenated in column order, so every branch below must add exactly one
        ' value for its column. Str puts a leading space in front of non-negative numbers, for
        ' example " 42", which SQL accepts.
        sSQL = "INSERT INTO TransReg ([TransID],[Status] ,[KvittoID],[KontoID] ,[Belopp] ,[Kod] ,[AvstamningsID] ,[ExportID] ,[ImportID],[BehandlarID] ,[Business_ID] ,[Text] ,[Datum] ,[OverforingsID] ,[KontoBenamning] ,[Kvittointervall] ,[Account_InternNo] ) ValueS ("

        'TRANSID
        sSQL = sSQL & Str(lTransID + 1) & ", "

        'STATUS
        sSQL = sSQL & "'A', "

        'KVITTOID
        sSQL = sSQL & "0, "

        'KONTOID
        sSQL = sSQL & "0, "

        'BELOPP
        sSQL = sSQL & "0, "

        'KOD
        If optKontant.Checked Then
            ' Each payment option maps to its own code in the 7001–7005 range.
            ' fGetSenasteAvstDatum later queries these same codes to find the latest
            ' reconciliation for that method.
            sSQL = sSQL & CStr(7001) & ", "
        Else
            If optBankgiro.Checked Then
                sSQL = sSQL & CStr(7004) & ", "
            Else
                If optBetalkort.Checked Then
                    sSQL = sSQL & CStr(7002) & ", "
                Else
                    If optCashkort.Checked Then
                        sSQL = sSQL & CStr(7003) & ", "
                    Else
                        If optPostgiro.Checked Then
                            sSQL = sSQL & CStr(7005) & ", "
                        End If
                    End If
                End If
            End If
        End If

        'AVSTÄMNINGSID
        sSQL = sSQL & Str(lAvstämningID + 1) & ", "

        'EXPORTID
        sSQL = sSQL & "0,0,"
        'IMPORTID

        'BEHANDLARID
        sSQL = sSQL & " " & Evlevan.gsBehandlarid & ", "

        'BUSINESSID
        sSQL = sSQL & CStr(Evlevan.gsBusiness_ID) & ", "

        ' The "NO" customer differs only in the Kontant text, which uses the Norwegian spelling.
        ' The other method texts are the same in both branches.
        Select Case Evlevan.gsKund
            Case "NO"
                If optKontant.Checked Then
                    sSQL = sSQL & "'Avstemming, kontant', "
                Else
                    If optBankgiro.Checked Then
                        sSQL = sSQL & "'Avstämning, bankgiro', "
                    Else
                        If optBetalkort.Checked Then
                            sSQL = sSQL & "'Avstämning, betalkort', "
                        Else
                            If optCashkort.Checked Then
                                sSQL = sSQL & "'Avstämning, cashkort', "
                            Else
                                If optPostgiro.Checked Then
                                    sSQL = sSQL & "'Avstämning, postgiro', "
                                End If
                            End If
                        End If
                    End If
                End If

            Case Else
                'OPUS/EKO
                If optKontant.Checked Then
                    sSQL = sSQL & "'Avstämning, kontant', "
                Else
                    If optBankgiro.Checked Then
                        sSQL = sSQL & "'Avstämning, bankgiro', "
                    Else
                        If optBetalkort.Checked Then
                            sSQL = sSQL & "'Avstämning, betalkort', "
                        Else
                            If optCashkort.Checked Then
                                sSQL = sSQL & "'Avstämning, cashkort', "
                            Else
                                If optPostgiro.Checked Then
                                    sSQL = sSQL & "'Avstämning, postgiro', "
                                End If
                            End If
                        End If
                    End If
                End If
        End Select

        'DATUM
        sSQL = sSQL & "'" & VB6.Format(Now, "yyyymmdd") & "', 0, NULL, NULL)"

        ' The statement runs without a transaction, and no separate read of the max values is
        ' locked, so the numbers are only as unique as the timing of concurrent saves allows.
        Evlevan.ConnOpus.Execute(sSQL)

        ' The returned number matches the AvstamningsID just inserted, so a caller can print it on
        ' the report.
        Return lAvstämningID + 1

' On failure the error text is shown with a resource title and -1 is returned. -1 can never be a
' number this function writes, because the numbers start at 1.
Err_Renamed:

        MsgBox(Str(Err.Number) & " " & Err.Description, _
            CType(11, MsgBoxStyle), Evlevan.LoadResString(125))
        oRec.Close()
        oRec = Nothing
        Return -1

    End Function

    ''' <summary>
    ''' Writes the cash difference as two TransReg rows with status 'R'. The first row posts the
    ''' amount to the account found for InternNo 100, and the second posts its negation to the
    ''' account for InternNo 315, so the pair sums to zero. It returns 0, or -1 after showing the
    ''' error.
    ''' </summary>
    Public Function fSparaDifferens()

        Dim sSQL As String
        Dim oRec As ADODB.Recordset
        Dim i As Integer
        Dim lTransID As Integer
        Dim lExportID(2) As Integer
        Dim sBusinessName(2) As String
        Dim ldifferensen As Double
        Dim stxt As String

        On Error GoTo Err_Renamed

        ' The same table-wide maximum TransID as in fSparaAvstämning is read. The two rows take
        ' max + 1 and max + 2, so a maximum of 41 gives 42 and 43.
        sSQL = "SELECT max(TransID)FROM TransReg"
        oRec = New ADODB.Recordset
        oRec.Open(sSQL, Evlevan.ConnOpus, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
        If Not oRec.EOF Then
            If oRec.Fields(0).Value <> 0 Then
                lTransID = oRec.Fields(0).Value
            Else
                lTransID = 0
            End If
        Else
            lTransID = 0
        End If
        oRec.Close()
        oRec = Nothing

        ' The account's ExternNo is looked up by the active business's BLID and the fixed InternNo
        ' 100, and it is stored as the first row's KontoID. If the lookup finds no row or a zero
        ' value, KontoID is 0.
        sSQL = "SELECT ExternNo" & " " & "FROM Account" & " " & "WHERE Accounting_ID = '" & OPUS.Global.OpusGlobal.Instance().ActiveBusiness.BLID & "' AND "
        sSQL = sSQL & "InternNo = " & "100"
        oRec = New ADODB.Recordset
        oRec.Open(sSQL, Evlevan.ConnOpus, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
        If Not oRec.EOF Then
            If oRec.Fields(0).Value <> 0 Then
                lExportID(1) = oRec.Fields(0).Value
            Else
                lExportID(1) = 0
            End If
        Else
            lExportID(1) = 0
        End If
        oRec.Close()
        oRec = Nothing

        ' Same lookup for InternNo 315, which gives the KontoID of the balancing row.
        sSQL = "SELECT ExternNo" & " " & "FROM Account" & " " & "WHERE Accounting_ID = '" & OPUS.Global.OpusGlobal.Instance().ActiveBusiness.BLID & "' AND "
        sSQL = sSQL & "InternNo = " & "315"
        oRec = New ADODB.Recordset
        oRec.Open(sSQL, Evlevan.ConnOpus, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
        If Not oRec.EOF Then
            If oRec.Fields(0).Value <> 0 Then
                lExportID(2) = oRec.Fields(0).Value
            Else
                lExportID(2) = 0
            End If
        Else
            lExportID(2) = 0
        End If
        oRec.Close()
        oRec = Nothing

        'SÄTTER IN INTERNA POSTER
        '***************************************

        sSQL = "INSERT INTO TransReg " & _
               " ([TransID],[Status] ,[KvittoID],[KontoID] ,[Belopp] ,[Kod] ,[AvstamningsID] ,[ExportID] ,[ImportID],[BehandlarID] ,[Business_ID] ,[Text] ,[Datum] ,[OverforingsID] ,[KontoBenamning] ,[Kvittointervall] ,[Account_InternNo]) " & _
               "ValueS ("
        'TRANSID
        sSQL = sSQL & Str(lTransID + 1) & ", "

        'STATUS
        sSQL = sSQL & "'R', "

        'KVITTOID
        sSQL = sSQL & "0, "

        'KONTOID
        sSQL = sSQL & Str(lExportID(1)) & ", "

        'BELOPP
        ldifferensen = Evlevan.KrÖre(txtDifferens.Text)
        ldifferensen = ldifferensen
        ' CStr follows the current culture, so a comma decimal separator must become a point for
        ' SQL. For example "12,5" becomes "12.5". Mid replaces only the single character at the
        ' first comma.
        stxt = CStr(ldifferensen)
        i = InStr(stxt, ",")
        If i Then
            Mid(stxt, i) = "."
        End If
        ' A whole-number difference contains no comma and is appended unchanged, for example "12".
        sSQL = sSQL & stxt & ", "

        'KOD
        If optKontant.Checked Then
            ' The first row takes a code in the 10001–10005 range and the balancing row one in
            ' 8001–8005, each chosen by the checked payment option.
            sSQL = sSQL & CStr(10001) & ", "
        Else
            If optBankgiro.Checked Then
                sSQL = sSQL & CStr(10004) & ", "
            Else
                If optBetalkort.Checked Then
                    sSQL = sSQL & CStr(10002) & ", "
                Else
                    If optCashkort.Checked Then
                        sSQL = sSQL & CStr(10003) & ", "
                    Else
                        If optPostgiro.Checked Then
                            sSQL = sSQL & CStr(10005) & ", "
                        End If
                    End If
                End If
            End If
        End If

        'AVSTÄMNINGSID
        sSQL = sSQL & "0,0,0,"

        'BEHANDLARID
        sSQL = sSQL & " " & Evlevan.gsBehandlarid & ", "

        'BUSINESSID
        sSQL = sSQL & CStr(Evlevan.gsBusiness_ID) & ", "

        Select Case Evlevan.gsKund
            Case "NO"
                sSQL = sSQL & "'Kassedifferanse', "
                ' The date is written as yyyymmdd text, in the same format fSparaAvstämning uses,
                ' so both kinds of row sort and compare alike on Datum.
                sSQL = sSQL & "'" & VB6.Format(Now, "yyyymmdd") & "', 0, " & "'" & sBusinessName(1) & "', NULL)"
            Case Else
                'OPUS/EKO
                sSQL = sSQL & "'Kassadifferens', "
                sSQL = sSQL & "'" & VB6.Format(Now, "yyyymmdd") & "', 0, " & "'" & sBusinessName(1) & "', NULL)"
        End Select

        ' The first row is committed before the second is built. If the second insert fails, the
        ' first stays in the table.
        Evlevan.ConnOpus.Execute(sSQL)

        sSQL = "INSERT INTO TransReg " & _
               " ([TransID],[Status] ,[KvittoID],[KontoID] ,[Belopp] ,[Kod] ,[AvstamningsID] ,[ExportID] ,[ImportID],[BehandlarID] ,[Business_ID] ,[Text] ,[Datum] ,[OverforingsID] ,[KontoBenamning] ,[Kvittointervall] ,[Account_InternNo]) " & _
               "ValueS ("
        'TRANSID
        sSQL = sSQL & Str(lTransID + 2) & ", "

        'STATUS
        sSQL = sSQL & "'R', "

        'KVITTOID
        sSQL = sSQL & "0, "

        'KONTOID
        sSQL = sSQL & Str(lExportID(2)) & ", "

        'BELOPP
        ldifferensen = -Evlevan.KrÖre(txtDifferens.Text)
        ' Negating the same parsed text gives the balancing amount, for example -12.5 against
        ' 12.5. The leading minus survives the comma-to-point swap.
        stxt = CStr(ldifferensen)
        i = InStr(stxt, ",")
        If i Then
            Mid(stxt, i) = "."
        End If
        sSQL = sSQL & stxt & ", "

        'KOD
        If optKontant.Checked Then
            sSQL = sSQL & CStr(8001) & ", "
        Else
            If optBankgiro.Checked Then
                sSQL = sSQL & CStr(8004) & ", "
            Else
                If optBetalkort.Checked Then
                    sSQL = sSQL & CStr(8002) & ", "
                Else
                    If optCashkort.Checked Then
                        sSQL = sSQL & CStr(8003) & ", "
                    Else
                        If optPostgiro.Checked Then
                            sSQL = sSQL & CStr(8005) & ", "
                        End If
                    End If
                End If
            End If
        End If

        'AVSTÄMNINGSID
        sSQL = sSQL & "0,0,0,"


        'BEHANDLARID
        sSQL = sSQL & " " & Evlevan.gsBehandlarid & ", "

        'BUSINESSID
        sSQL = sSQL & CStr(Evlevan.gsBusiness_ID) & ", "

        Select Case Evlevan.gsKund
            Case "NO"
                sSQL = sSQL & "'Kassedifferanse', "
                sSQL = sSQL & "'" & VB6.Format(Now, "yyyymmdd") & "', 0, " & "'" & sBusinessName(2) & "', NULL)"
            Case Else
                'OPUS/EKO
                sSQL = sSQL & "'Kassadifferens', "
                sSQL = sSQL & "'" & VB6.Format(Now, "yyyymmdd") & "', 0, " & "'" & sBusinessName(2) & "', NULL)"
        End Select

        Evlevan.ConnOpus.Execute(sSQL)

        ' 0 means both inserts ran; the error path returns -1.
        Return 0

Err_Renamed:

        MsgBox(Str(Err.Number) & " " & Err.Description, _
                        CType(11, MsgBoxStyle), Evlevan.LoadResString(125))
        oRec.Close()
        oRec = Nothing
        Return -1

    End Function

    ''' <summary>
    ''' Returns the latest Datum written under the reconciliation code of the checked option,
    ''' formatted as a short date, or an empty string when no such row exists.
    ''' </summary>
    Private Function fGetSenasteAvstDatum() As String

        On Error GoTo Err_Renamed

        Dim sSQL As String
        Dim oRec As ADODB.Recordset

        ' Each If appends a code only for the option that is checked, using the same 7001–7005
        ' mapping as the insert in fSparaAvstämning, so the query matches what that method wrote.
        sSQL = "SELECT max(Datum) FROM TransReg where Business_ID=" & CStr(Evlevan.gsBusiness_ID) & " AND Kod="
        If optBankgiro.Checked Then sSQL = sSQL & CStr(7004)
        If optPostgiro.Checked Then sSQL = sSQL & CStr(7005)
        If optKontant.Checked Then sSQL = sSQL & CStr(7001)
        If optBetalkort.Checked Then sSQL = sSQL & CStr(7002)
        If optCashkort.Checked Then sSQL = sSQL & CStr(7003)
        oRec = New ADODB.Recordset
        oRec.Open(sSQL, Evlevan.ConnOpus, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)

        If Not oRec.EOF Then
            ' max over no matching rows returns one row holding NULL, not an empty recordset, so
            ' this check is the one that yields "" for a method that has never been reconciled.
            If IsDBNull(oRec.Fields(0).Value) Then
                fGetSenasteAvstDatum = ""
            Else
                fGetSenasteAvstDatum = VB6.Format(oRec.Fields(0).Value, "Short Date")
            End If
        Else
            fGetSenasteAvstDatum = ""
        End If

' Both the normal path and the error path (through Resume) close and release the recordset here.
Exit_Renamed:

        oRec.Close()
        oRec = Nothing

        Exit Function

Err_Renamed:

        MsgBox(Str(Err.Number) & " " & Err.Description, _
            CType(11, MsgBoxStyle), Evlevan.LoadResString(125))

        Resume Exit_Renamed
    End Function

#End Region

    ''' <summary>
    ''' Sets every caption from the resource strings. The later blocks overwrite some of these
    ''' defaults, so they must stay below the general assignments.
    ''' </summary>
    Public Overrides Sub Translate()
        cmdSpara.Text = Evlevan.LoadResString(2) 'Spara
        cmdAvbryt.Text = Evlevan.LoadResString(3) 'Avbryt
        cmdSparaSkriv.Text = Evlevan.LoadResString(1910)
        Me._SSTab1_TabPage0.Text = Evlevan.LoadResString(178)
        Me.SSTab1.Text = Evlevan.LoadResString(178)
        Me.fraBetalsätt.Text = Evlevan.LoadResString(179)
        Me.optBankgiro.Text = Evlevan.LoadResString("PaymentType_BankGiro")
        Me.optPostgiro.Text = Evlevan.LoadResString("PaymentType_PlusGiro")
        Me.optCashkort.Text = Evlevan.LoadResString(55)
        Me.optBetalkort.Text = Evlevan.LoadResString(52)
        Me.optKontant.Text = Evlevan.LoadResString(50)
        Me.Label8.Text = Evlevan.LoadResString(185)
        Me.lblKassadiff.Text = Evlevan.LoadResString(54)
        Me.lblUtgåendeSaldo.Text = Evlevan.LoadResString(187)
        Me.lblInbetCentralt.Text = Evlevan.LoadResString(168)
        Me.lblUtgående.Text = Evlevan.LoadResString(189)
        Me.lblUtbetEvlevan.Text = Evlevan.LoadResString(78)
        Me.lblInbetEvlevan.Text = Evlevan.LoadResString(72)
        Me.lblInbetOpus.Text = Evlevan.LoadResString(192)
        Me.lblKortOpus.Text = Evlevan.LoadResString(196)

        ' For the Atlant economy type, the other-income label uses a different resource string.
        If OPUS.Global.OpusGlobal.Instance().App.EconomyType = EconomyType.Atlant Then
            Me.lblOtherIncome.Text = Evlevan.LoadResString(1317)
        Else
            Me.lblOtherIncome.Text = Evlevan.LoadResString(1306)
        End If
        Me.lblIngåendeSaldo.Text = Evlevan.LoadResString(79)
        Me.cmdStäng.Text = Evlevan.LoadResString(4)
        Me.Label7.Text = Evlevan.LoadResString(194)
        Me.lblDatum.Text = Evlevan.LoadResString(195)
        Me.lblUtfortAv.Text = Evlevan.LoadResString(1319)
        Me.lblOpptaltKasse.Text = Evlevan.LoadResString(1962)
        Me.lblChange.Text = Evlevan.LoadResString("Registrera_Change")
        Me.lblComment.Text = Evlevan.LoadResString("Avstämning_lblComment")
        Me.Text = Evlevan.LoadResString(73)

        ' For the "NO" customer, when the economy type is not Atlant, five labels get
        ' customer-specific texts that replace the numbered resources set above.
        If Evlevan.gsKund = "NO" And OPUS.Global.OpusGlobal.Instance().App.EconomyType <> EconomyType.Atlant Then
            lblInbetOpus.Text = Evlevan.LoadResString("Avstämning_Turnover_CashAndCard")
            lblKortOpus.Text = Evlevan.LoadResString("Avstämning_Turnover_CardPayment")
            lblOpptaltKasse.Text = Evlevan.LoadResString("Avstämning_TotalCashAmount")
            lblUtgående.Text = Evlevan.LoadResString("Avstämning_Balance")
            lblInbetCentralt.Text = Evlevan.LoadResString("Avstämning_DepositBank")
        End If

        ' The label ends with the comment length limit and a closing parenthesis: 27 for Atlant
        ' with major type NO, 50 otherwise.
        If OPUS.Global.OpusGlobal.Instance().App.EconomyType = EconomyType.Atlant And OPUS.Global.OpusGlobal.Instance().App.MajorType = MajorApplicationType.NO Then
            lblMaxNumOfChar.Text = Evlevan.LoadResString("Avstamning_lblMaxNumOfChar") & " 27)"
        Else
            lblMaxNumOfChar.Text = Evlevan.LoadResString("Avstamning_lblMaxNumOfChar") & " 50)"
        End If
    End Sub
End Class
End Namespace
