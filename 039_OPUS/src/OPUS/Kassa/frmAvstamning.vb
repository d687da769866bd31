' Partial class of the reconciliation form. It prints a reconciliation report, saves a
' reconciliation row and a pair of difference postings to TransReg, looks up the latest
' reconciliation date, and sets translated captions. Every method reads the five payment-type
' option buttons (optKontant, optCashkort, optBetalkort, optPostgiro, optBankgiro), and that
' choice decides the payment codes, account codes, texts and report labels. Database work goes
' through the shared ConnOpus connection and the globals gsBusiness_ID, gsBehandlarid and gsKund.
' New TransID and AvstamningsID values come from reading the current maximum and adding one.
' fSparaAvstämning returns the new reconciliation number, which is the argument fSkrivAvstämning
' prints.
Imports core
Imports System.Windows.Forms
Imports Microsoft.VisualBasic.Compatibility

Namespace OPUS.Kassa
Partial Friend Class frmAvstämning
    Inherits OPUS.UI.General.frmBase

	''' <summary>
	''' Controls are declared WithEvents so the form's handlers can attach to them; the labels and
	''' buttons here also get their captions in Translate.
	''' </summary>
	Public WithEvents cmdAvbryt As OPUS.UI.General.OPUSButton
	Public WithEvents cmdStäng As OPUS.UI.General.OPUSButton
	Public WithEvents lblIngåendeSaldo As System.Windows.Forms.Label
	Public WithEvents lblInbetEvlevan As System.Windows.Forms.Label
	Public WithEvents lblUtbetEvlevan As System.Windows.Forms.Label
	Public WithEvents lblUtgående As System.Windows.Forms.Label
	Public WithEvents lblUtgåendeSaldo As System.Windows.Forms.Label
	Public WithEvents Label8 As System.Windows.Forms.Label
	Public WithEvents lblInbetOpus As System.Windows.Forms.Label
	Public WithEvents lblUtfortAv As System.Windows.Forms.Label
	Public WithEvents lblKortOpus As System.Windows.Forms.Label
	Public WithEvents lblOpptaltKasse As System.Windows.Forms.Label
	Public WithEvents fraBetalsätt As System.Windows.Forms.GroupBox
	Public WithEvents lblOtherIncome As System.Windows.Forms.Label
	Public WithEvents lblComment As System.Windows.Forms.Label
	Public WithEvents lblChange As System.Windows.Forms.Label
    ''' <summary>
    ''' Its text is set in Translate to a resource prefix followed by a character limit of 27 or 50
    ''' and a closing parenthesis.
    ''' </summary>
    Friend WithEvents lblMaxNumOfChar As OPUS.UI.General.OPUSLabel

    ''' <summary>
    ''' Fills one of two report layouts from the text boxes on the form and runs it. Returns True on
    ''' success, or False after showing an error box. Both report objects are created up front, but
    ''' only the one chosen by gsKund is used. The ID is only read, so passing it ByRef changes
    ''' nothing for the caller.
    ''' </summary>
    Private Function fSkrivAvstämning(ByRef nAvstämningsID As Integer) As Object
        Dim RptTestrapport As New rptAvstamning
        Dim RptTestrapportLANVIVIO As New rptAvstamningLANVIVIO
        ' Any error while the report is being filled jumps to L1, which shows the message and
        ' returns False.
        On Error GoTo L1

        ' Customers PTJC and PTJL get the rptAvstamningLANVIVIO layout; every other customer value
        ' gets rptAvstamning.
        If gsKund = "PTJC" Or gsKund = "PTJL" Then

            With RptTestrapportLANVIVIO
                ' Restart is called only for this layout, before any of its fields are set.
                .Restart()
                .AvstamnNr.Text = nAvstämningsID
                .Dato.Text = VB6.Format(Now, "Short Date")
                '-
                If optKontant.Checked = True Then
                    .Betalsatt.Text = LoadResString(50)
                    .Label10.Text = LoadResString(127)
                    .Label19.Text = "-"
                    .Label11.Text = LoadResString(126)
                ElseIf optCashkort.Checked = True Then
                    .Betalsatt.Text = LoadResString(55)
                    .Label11.Text = LoadResString(159) '"Cashkort"
                    .Label10.Text = ""
                    .Label19.Text = ""
                ElseIf optBetalkort.Checked = True Then
                    .Betalsatt.Text = LoadResString(52)
                    .Label11.Text = LoadResString(161) '"Autogiro"
                    .Label10.Text = ""
                    .Label19.Text = ""
                ElseIf optPostgiro.Checked = True Then
                    .Betalsatt.Text = LoadResString(53)
                    .Label11.Text = LoadResString(163) '"Postgiro"
                    .Label10.Text = ""
                    .Label19.Text = ""
                ElseIf optBankgiro.Checked = True Then
                    .Betalsatt.Text = LoadResString(51)
                    .Label11.Text = LoadResString(165) '"Bankgiro"
                    .Label10.Text = ""
                    .Label19.Text = ""
                End If
                '-
                .IngSaldo.Text = txtIngåendeSaldo.Text
                .InbetOpus.Text = txtInbetOpus.Text
                .InbetEkmod.Text = txtInbetEko.Text
                .UtbetEkmod.Text = txtUtbetEko.Text
                .Behall.Text = txtBehållning.Text
                ' The difference appears on the report only when txtDifferens is visible on the
                ' form. Label10 is toggled with it so the caption never shows without its value.
                If txtDifferens.Visible Then
                    .Diff.Text = txtDifferens.Text
                    .Diff.Visible = True
                    .Label10.Visible = True
                Else
                    .Diff.Visible = False
                    .Label10.Visible = False
                End If
                .Insatt.Text = txtInbetCentralt.Text
                .UtgSaldo.Text = txtUtgåendeSaldo.Text
                .txtKst.Text = gsCostCenter
                .txtNamn.Text = gsName
                ' The period is the text of the start-date box, a spaced hyphen, then the text of
                ' the end-date combo, copied as displayed with no parsing.
                .txtPeriod.Text = txtAvstDatum.Text & " - " & SSDateComboTom.Text
                .Run()

            End With

            'UPGRADE_NOTE: Object RptTestrapportLANVIVIO may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
            RptTestrapportLANVIVIO = Nothing

        Else

            ' In the default layout only cash sets Label10, Label19 ("+") and Label11. The other
            ' payment types set just Betalsatt and leave the remaining labels as designed.
            With RptTestrapport
                .AvstamnNr.Text = CStr(nAvstämningsID)
                .Dato.Text = Now.ToShortDateString
                .txtNamn.Text = gsName
                If optKontant.Checked Then
                    .Betalsatt.Text = LoadResString(50)
                    .Label10.Text = LoadResString(54)
                    .Label19.Text = "+"
                    .Label11.Text = LoadResString(168)
                ElseIf optCashkort.Checked Then
                    .Betalsatt.Text = LoadResString(55)
                ElseIf optBetalkort.Checked Then
                    .Betalsatt.Text = LoadResString(52)
                ElseIf optPostgiro.Checked Then
                    .Betalsatt.Text = LoadResString(53)
                ElseIf optBankgiro.Checked Then
                    .Betalsatt.Text = LoadResString(51)
                End If
                .IngSaldo.Text = CStr(Me.txtIngåendeSaldo.Text)
                .InbetOpus.Text = CStr(Me.txtInbetOpus.Text)
                .InbetEkmod.Text = CStr(Me.txtInbetEko.Text)
                .UtbetEkmod.Text = CStr(Me.txtUtbetEko.Text)
                .Behall.Text = CStr(Me.txtBehållning.Text)
                If Me.txtDifferens.Visible Then
                    .Diff.Text = CStr(Me.txtDifferens.Text)
                    .Diff.Visible = True
                    .Label10.Visible = True
                Else
                    .Diff.Visible = False
                    .Label10.Visible = False
                End If

                .Insatt.Text = CStr(Me.txtInbetCentralt.Text)
                .UtgSaldo.Text = CStr(Me.txtUtgåendeSaldo.Text)
                ' The cursor is reset before Run so it is not left busy while the report is shown.
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                ' From here the handler changes to Resume Next, so an error raised by Run is
                ' skipped and the method still reaches L0 and returns True.
                On Error Resume Next
                .Run()

            End With
            RptTestrapport = Nothing

        End If

' The normal path ends here and returns True boxed as Object; the L1 block below runs only by
' jump.
L0:
        Return True

L1:
        ' The function name is the message box title, which tells this error apart from those of
        ' the save methods, which use resource 125.
        MsgBox(Str(Err.Number) & " " & Err.Description, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical + MsgBoxStyle.DefaultButton1 + MsgBoxStyle.ApplicationModal, "fSkrivAvstämning")
        fSkrivAvstämning = False
        Exit Function

    End Function

    ''' <summary>
    ''' Inserts one TransReg row with Status 'A'. Its TransID is the table-wide maximum plus one,
    ''' and its AvstamningsID is the maximum for the current Business_ID plus one. Returns that new
    ''' AvstamningsID, or -1 after an error box. For example, if the highest TransID is 540 and
    ''' business 12 already has AvstamningsID 12, the row gets TransID 541 and AvstamningsID 13, and
    ''' 13 is returned.
    ''' </summary>
    Private Function fSparaAvstämning() As Object
        Dim RsTemp As ADODB.Recordset
        Dim sSQL As String
        Dim nHögstaTransID As Integer
        Dim nHögstaAvstID As Integer
        Dim bRupLock(2) As Integer
        On Error GoTo L1


        ' Läs högsta nuvarande transid för att kunna öka med 1
        sSQL = "SELECT max(TransID)FROM TransReg"
        RsTemp = New ADODB.Recordset
        RsTemp.Open(sSQL, ConnOpus, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly, -1)
        ' A missing row or a zero maximum both leave the counter at 0, so numbering starts with
        ' TransID 1.
        If RsTemp.EOF Then
            nHögstaTransID = 0
        Else
            If RsTemp.Fields(0).Value <> 0 Then
                nHögstaTransID = RsTemp.Fields(0).Value
            Else
                nHögstaTransID = 0
            End If
        End If

        RsTemp.Close()
        'UPGRADE_NOTE: Object RsTemp may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
        RsTemp = Nothing
        ' Läs högsta nuvarande avstämningsid för att kunna öka med 1
        sSQL = "SELECT max(AvstamningsID)FROM TransReg where Business_ID=" & gsBusiness_ID
        RsTemp = New ADODB.Recordset
        RsTemp.Open(sSQL, ConnOpus, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly, -1)
        ' IsDBNull covers a business with no rows yet, because max over no rows returns one NULL
        ' row rather than EOF; the counter then starts at 0 and the first ID is 1.
        If RsTemp.EOF OrElse IsDBNull(RsTemp.Fields(0).Value) Then
            nHögstaAvstID = 0
        Else
            If RsTemp.Fields(0).Value <> 0 Then
                nHögstaAvstID = RsTemp.Fields(0).Value
            Else
                nHögstaAvstID = 0
            End If
        End If

        RsTemp.Close()
        'UPGRADE_NOTE: Object RsTemp may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
        RsTemp = Nothing

        ' The VALUES list built below must follow this 17-column order exactly, since each
        ' appended piece fills the next position.
        sSQL = "INSERT INTO TransReg ([TransID],[Status] ,[KvittoID],[KontoID] ,[Belopp] ,[Kod] ,[AvstamningsID] ,[ExportID] ,[ImportID],[BehandlarID] ,[Business_ID] ,[Text] ,[Datum] ,[OverforingsID] ,[KontoBenamning] ,[Kvittointervall] ,[Account_InternNo] ) ValueS ("
        'TransID
        sSQL = sSQL & Str(nHögstaTransID + 1) & ", "
        'Status = 'A'för Avstämning
        sSQL = sSQL & "'A', "
        'KvittoID
        sSQL = sSQL & "0, "
        'KontoId = 0
        sSQL = sSQL & "0, "
        'Belopp = 0
        sSQL = sSQL & "0, "
        'Kod = betalningsätt
        If optKontant.Checked Then
            sSQL = sSQL & util.PaymentType.Cash & ", "
        ElseIf optBankgiro.Checked Then
            sSQL = sSQL & util.PaymentType.BankGiro & ", "
        ElseIf optBetalkort.Checked Then
            sSQL = sSQL & util.PaymentType.AutoGiro & ", "
        ElseIf optCashkort.Checked Then
            sSQL = sSQL & util.PaymentType.CashCard & ", "
        ElseIf optPostgiro.Checked Then
            sSQL = sSQL & util.PaymentType.Giro & ", "
        End If
        'AvstamningsID
        sSQL = sSQL & Str(nHögstaAvstID + 1) & ", "
        ' ExportID = 0 , ImportID = 0 , 
        sSQL = sSQL & "0,0,"
        'BehandlarID
        sSQL = sSQL & " " & gsBehandlarid & ", "
        'Business_ID
        sSQL = sSQL & gsBusiness_ID & ", "
        'Text
        Select Case gsKund
            Case "NO"
                '**** 28.8.05 *****
                If optKontant.Checked Then
                    sSQL = sSQL & "'Avstemming, kontant', "
                ElseIf optBankgiro.Checked Then
                    sSQL = sSQL & "'Avstämning, bankgiro', "
                ElseIf optBetalkort.Checked Then
                    sSQL = sSQL & "'Avstämning, betalkort', "
                ElseIf optCashkort.Checked Then
                    sSQL = sSQL & "'Avstämning, cashkort', "
                ElseIf optPostgiro.Checked Then
                    sSQL = sSQL & "'Avstämning, postgiro', "
                End If

            Case Else
                If optKontant.Checked Then
                    sSQL = sSQL & "'Avstämning, kontant', "
                ElseIf optBankgiro.Checked Then
                    sSQL = sSQL & "'Avstämning, bankgiro', "
                ElseIf optBetalkort.Checked Then
                    sSQL = sSQL & "'Avstämning, betalkort', "
                ElseIf optCashkort.Checked Then
                    sSQL = sSQL & "'Avstämning, cashkort', "
                ElseIf optPostgiro.Checked Then
                    sSQL = sSQL & "'Avstämning, postgiro', "
                End If
        End Select
        'datum
        sSQL = sSQL & "'" & VB6.Format(Now, "yyyymmdd") & "', "
        '0
        sSQL = sSQL & "0, "
        'Kontobenämning
        sSQL = sSQL & "NULL, "
        'KvittoIntevvall, Account_InternNo
        sSQL = sSQL & "NULL)"

        ' The row is written with no transaction in this method. If the statement fails, control
        ' goes to L1 and no ID is returned.
        ConnOpus.Execute(sSQL, , -1)


        ' This is the same AvstamningsID written into the row, so printing it matches the saved
        ' reconciliation.
        Return nHögstaAvstID + 1


L1:
        ' The error box is titled with resource 125. The recordset is closed only if it is still
        ' open, because the error can come after it was already closed and set to Nothing.
        MsgBox(Str(Err.Number) & " " & Err.Description, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical + MsgBoxStyle.DefaultButton1 + MsgBoxStyle.ApplicationModal, LoadResString(125))
        If Not RsTemp Is Nothing AndAlso RsTemp.State <> ADODB.ObjectStateEnum.adStateClosed Then RsTemp.Close()
        'UPGRADE_NOTE: Object RsTemp may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
        RsTemp = Nothing
        Return -1

    End Function
    ''' <summary>
    ''' Records a reconciliation difference as two TransReg rows with Status 'R' that carry opposite
    ''' amounts and TransIDs max+1 and max+2. The first row uses the account found for InternNo 100
    ''' and a difference code for the payment type. The second uses the account for InternNo 315 and
    ''' the payment type's own account code. Both have AvstamningsID 0. Returns 0 on success or -1
    ''' after an error box.
    ''' </summary>
    Public Function fSparaDifferens() As Object
        '---------------------------------------------------------------
        ' Så här görs om en differens finns:
        '---------------------------------------------------------------
        ' Om Betalsätt = kontant  Om Differens
        '   Föra transen:
        '   "Kassadifferens"
        '                     89 - Kassedifferens              -100,00
        '       - 100,00
        '
        Dim RsTemp As ADODB.Recordset
        Dim sSQL As String
        Dim nHögstaTransID As Integer
        Dim nBelopp As Double
        Dim bRupLock(2) As Integer
        'UPGRADE_WARNING: Lower bound of array avSQL was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-AF52-41AB-BC28-5CFCF8020EA9"'
        Dim avSQL(2) As String
        Dim sKrOre As String
        Dim nCharIndex As Integer
        On Error GoTo L2


        ' Läs högsta nuvarande transid för att kunna öka med 1
        sSQL = "SELECT max(TransID)FROM TransReg"
        RsTemp = New ADODB.Recordset
        RsTemp.Open(sSQL, ConnOpus, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly, -1)
        If RsTemp.EOF Then
            nHögstaTransID = 0
        Else
            If RsTemp.Fields(0).Value <> 0 Then
                nHögstaTransID = RsTemp.Fields(0).Value
            Else
                nHögstaTransID = 0
            End If
        End If
        RsTemp.Close()
        'UPGRADE_NOTE: Object RsTemp may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
        RsTemp = Nothing

        ' Hämta Pluskassans externa reskontranr
        sSQL = "SELECT ExternNo FROM Account WHERE Accounting_ID = '" & DirectCast(OPUS.Global.OpusGlobal.Instance.ActiveBusiness, OPUS.Data.Main.BusinessBase).BLID & "' AND "
        sSQL = sSQL & "InternNo = 100"
        RsTemp = New ADODB.Recordset
        RsTemp.Open(sSQL, ConnOpus, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly, -1)
        If RsTemp.EOF Then
            bRupLock(1) = 0
        Else
            If RsTemp.Fields(0).Value <> 0 Then
                bRupLock(1) = RsTemp.Fields(0).Value
            Else
                bRupLock(1) = 0
            End If
        End If
        RsTemp.Close()
        'UPGRADE_NOTE: Object RsTemp may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
        RsTemp = Nothing
        ' Hämta Pluskassavaxelns externa reskontranr
        sSQL = "SELECT ExternNo FROM Account WHERE Accounting_ID = '" & DirectCast(OPUS.Global.OpusGlobal.Instance.ActiveBusiness, OPUS.Data.Main.BusinessBase).BLID & "' AND "
        sSQL = sSQL & "InternNo = 315"
        RsTemp = New ADODB.Recordset
        RsTemp.Open(sSQL, ConnOpus, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly, -1)
        If RsTemp.EOF Then
            bRupLock(2) = 0
        Else
            If RsTemp.Fields(0).Value <> 0 Then
                bRupLock(2) = RsTemp.Fields(0).Value
            Else
                bRupLock(2) = 0
            End If
        End If
        RsTemp.Close()
        'UPGRADE_NOTE: Object RsTemp may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
        RsTemp = Nothing

        ' Spara negativ összeg på PlusKassan
        sSQL = "INSERT INTO TransReg  ([TransID],[Status] ,[KvittoID],[KontoID] ,[Belopp] ,[Kod] ,[AvstamningsID] ,[ExportID] ,"
        sSQL = sSQL & "[ImportID],[BehandlarID] ,[Business_ID] ,[Text] ,[Datum] ,[OverforingsID] ,[KontoBenamning] ,[Kvittointervall] ,[Account_InternNo]) "
        sSQL = sSQL & "ValueS ("
        'TransId
        sSQL = sSQL & Str(nHögstaTransID + 1) & ", "
        'Status = R 
        sSQL = sSQL & "'R', "
        'KvittoID ska vara 0
        sSQL = sSQL & "0, "
        'KontoId, InternNo 100
        sSQL = sSQL & Str(bRupLock(1)) & ", "
        'Belopp
        nBelopp = CDbl(Evlevan.KrÖre((txtDifferens.Text)))
        nBelopp = nBelopp
        sKrOre = CStr(nBelopp)
        ' CStr follows the current culture, so a comma decimal separator is replaced with a period
        ' to form an SQL numeric literal. Mid replaces only the one character at that position;
        ' for example, -100,5 becomes -100.5.
        nCharIndex = InStr(sKrOre, ",")
        If nCharIndex <> 0 Then
            Mid(sKrOre, nCharIndex) = "."
        End If

        sSQL = sSQL & sKrOre & ", "

        'Kod = kassadifferens
        If optKontant.Checked Then
            sSQL = sSQL & AvstamningsKonto.Kassadifferens & ", "
        ElseIf optBankgiro.Checked Then
            sSQL = sSQL & AvstamningsKonto.KassadifferensBankgiro & ", "
        ElseIf optBetalkort.Checked Then
            sSQL = sSQL & AvstamningsKonto.KassadifferensAutogiro & ", "
        ElseIf optCashkort.Checked Then
            sSQL = sSQL & AvstamningsKonto.KassadifferensCashkort & ", "
        ElseIf optPostgiro.Checked Then
            sSQL = sSQL & AvstamningsKonto.KassadifferensPostgiro & ", "
        End If


        'AvstamningsID, ExportID,, ImportID,
        sSQL = sSQL & "0,0,0,"
        'BehandlarID
        sSQL = sSQL & " " & gsBehandlarid & ", "
        'Business_ID
        sSQL = sSQL & gsBusiness_ID & ", "
        'Text
        Select Case gsKund
            ' The two customer branches differ only in the Text value, 'Kassedifferanse' or
            ' 'Kassadifferens'; the date, OverforingsID and the remaining fields are built the
            ' same way.
            Case "NO"
                sSQL = sSQL & "'Kassedifferanse', "
                sSQL = sSQL & "'" & VB6.Format(Now, "yyyymmdd") & "', "
                '0
                sSQL = sSQL & "0, "
                'Kontobenämning
                sSQL = sSQL & "'" & avSQL(1) & "', "
                'KvittoIntevvall, Account_InternNo
                sSQL = sSQL & "NULL)"

            Case Else
                '**** 28.8.05 ******
                sSQL = sSQL & "'Kassadifferens', "
                sSQL = sSQL & "'" & VB6.Format(Now, "yyyymmdd") & "', "
                '0
                sSQL = sSQL & "0, "
                'Kontobenämning
                sSQL = sSQL & "'" & avSQL(1) & "', "
                'KvittoIntevvall, Account_InternNo
                sSQL = sSQL & "NULL)"
        End Select
        ConnOpus.Execute(sSQL, , -1)

        ' Spara positiv összeg på PlusKassan

        sSQL = "INSERT INTO TransReg  ([TransID],[Status] ,[KvittoID],[KontoID] ,[Belopp] ,"
        sSQL = sSQL & "[Kod] ,[AvstamningsID] ,[ExportID] ,[ImportID],[BehandlarID] ,[Business_ID] ,"
        sSQL = sSQL & "[Text] ,[Datum] ,[OverforingsID] ,[KontoBenamning] ,[Kvittointervall] ,[Account_InternNo]) ValueS ("
        'TransId
        sSQL = sSQL & Str(nHögstaTransID + 2) & ", "
        'Status = R 
        sSQL = sSQL & "'R', "
        'KvittoID ska vara 0
        sSQL = sSQL & "0, "
        'KontoId, InternNo 315
        sSQL = sSQL & Str(bRupLock(2)) & ", "
        'Belopp
        nBelopp = -CDbl(Evlevan.KrÖre((txtDifferens.Text)))
        sKrOre = CStr(nBelopp)
        nCharIndex = InStr(sKrOre, ",")
        If nCharIndex <> 0 Then
            Mid(sKrOre, nCharIndex) = "."
        End If

        sSQL = sSQL & sKrOre & ", "
        'Kod mot Kontantkassan
        If optKontant.Checked Then
            sSQL = sSQL & AvstamningsKonto.Pluskassan & ", "
        ElseIf optBankgiro.Checked Then
            sSQL = sSQL & AvstamningsKonto.Bankgiro & ", "
        ElseIf optBetalkort.Checked Then
            sSQL = sSQL & AvstamningsKonto.Autogiro & ", "
        ElseIf optCashkort.Checked Then
            sSQL = sSQL & AvstamningsKonto.Cashkort & ", "
        ElseIf optPostgiro.Checked Then
            sSQL = sSQL & AvstamningsKonto.Postgiro & ", "
        End If


        'AvstamningsID, ExportID,, ImportID,
        sSQL = sSQL & "0,0,0,"
        'BehandlarID
        sSQL = sSQL & " " & gsBehandlarid & ", "
        'Business_ID
        sSQL = sSQL & gsBusiness_ID & ", "
        'Text
        Select Case gsKund
            Case "NO"
                sSQL = sSQL & "'Kassedifferanse', "
                sSQL = sSQL & "'" & VB6.Format(Now, "yyyymmdd") & "', "
                '0
                sSQL = sSQL & "0, "
                'Kontobenämning
                sSQL = sSQL & "'" & avSQL(2) & "', "
                'KvittoIntevvall, Account_InternNo
                sSQL = sSQL & "NULL)"

            Case Else
                '**** 28.8.05 *****
                sSQL = sSQL & "'Kassadifferens', "
                sSQL = sSQL & "'" & VB6.Format(Now, "yyyymmdd") & "', "
                '0
                sSQL = sSQL & "0, "
                'Kontobenämning
                sSQL = sSQL & "'" & avSQL(2) & "', "
                'KvittoIntevvall, Account_InternNo
                sSQL = sSQL & "NULL)"
        End Select
        ' The two inserts are separate Execute calls with no transaction here, so if this one
        ' fails the first row stays written and the method returns -1.
        ConnOpus.Execute(sSQL, , -1)

        Return 0

L2:
        MsgBox(Str(Err.Number) & " " & Err.Description, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical + MsgBoxStyle.DefaultButton1 + MsgBoxStyle.ApplicationModal, LoadResString(125))
        If Not RsTemp Is Nothing AndAlso RsTemp.State <> ADODB.ObjectStateEnum.adStateClosed Then RsTemp.Close()
        'UPGRADE_NOTE: Object RsTemp may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
        RsTemp = Nothing
        Return -1

    End Function
    ''' <summary>
    ''' Returns the latest Datum in TransReg for the current business and the Kod of the selected
    ''' payment type, formatted as a short date. Returns "" when there is no row or the maximum is
    ''' NULL. If an error box is shown before a value is assigned, the result stays unassigned.
    ''' </summary>
    Private Function fGetSenasteAvstDatum() As String

        On Error GoTo L1
        Dim sSQL As String
        Dim RsTemp As ADODB.Recordset

        ' The Kod value is appended by five independent If blocks. With exactly one option
        ' checked, exactly one code completes the WHERE clause.
        sSQL = "SELECT max(Datum) FROM TransReg where Business_ID=" & gsBusiness_ID & " AND Kod="
        If optBankgiro.Checked Then
            sSQL = sSQL & util.PaymentType.BankGiro
        End If
        If optPostgiro.Checked Then
            sSQL = sSQL & util.PaymentType.Giro
        End If
        If optKontant.Checked Then
            sSQL = sSQL & util.PaymentType.Cash
        End If
        If optBetalkort.Checked Then
            sSQL = sSQL & util.PaymentType.AutoGiro
        End If
        If optCashkort.Checked Then
            sSQL = sSQL & util.PaymentType.CashCard
        End If
        RsTemp = New ADODB.Recordset
        RsTemp.Open(sSQL, ConnOpus, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly, -1)
        If RsTemp.EOF Then
            fGetSenasteAvstDatum = ""
        Else
            If IsDBNull(RsTemp.Fields(0).Value) Then
                fGetSenasteAvstDatum = ""
            Else
                fGetSenasteAvstDatum = VB6.Format(RsTemp.Fields(0).Value, "Short Date")
            End If
        End If
' Both paths pass through L0: success falls through, and the error path comes back by Resume. The
' recordset is therefore closed whether or not the query succeeded.
L0:
        If Not RsTemp Is Nothing AndAlso RsTemp.State <> ADODB.ObjectStateEnum.adStateClosed Then RsTemp.Close()
        'UPGRADE_NOTE: Object RsTemp may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
        RsTemp = Nothing
        Exit Function
L1:
        MsgBox(Str(Err.Number) & " " & Err.Description, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical + MsgBoxStyle.DefaultButton1 + MsgBoxStyle.ApplicationModal, LoadResString(125))
        ' Resume clears the error and continues at the cleanup. The function result keeps whatever
        ' was assigned before the failure.
        Resume L0
    End Function

    ''' <summary>
    ''' Sets every caption from resource strings, looked up by number or by key. Later assignments
    ''' overwrite earlier ones, so the default captions come first and the conditional overrides
    ''' must stay below them.
    ''' </summary>
    Public Overrides Sub Translate()
        cmdSpara.Text = LoadResString(2)
        cmdAvbryt.Text = LoadResString(3)
        cmdSparaSkriv.Text = LoadResString(1910)

        ' The tab page and the tab control both get resource 178.
        _SSTab1_TabPage0.Text = LoadResString(178)
        SSTab1.Text = LoadResString(178)
        fraBetalsätt.Text = LoadResString(179)

        optBankgiro.Text = LoadResString("PaymentType_BankGiro")
        optPostgiro.Text = LoadResString("PaymentType_PlusGiro")
        optCashkort.Text = LoadResString(55)
        optBetalkort.Text = LoadResString(52)
        optKontant.Text = LoadResString(50)

        Label8.Text = LoadResString(185)
        lblKassadiff.Text = LoadResString(54)
        lblUtgåendeSaldo.Text = LoadResString(187)
        lblInbetCentralt.Text = LoadResString(168)
        lblUtgående.Text = LoadResString(189)
        lblUtbetEvlevan.Text = LoadResString(78)
        lblInbetEvlevan.Text = LoadResString(72)
        lblInbetOpus.Text = LoadResString(192)
        lblKortOpus.Text = LoadResString(196)

        ' Under the Opus_Assistant economy type, lblOtherIncome shows a reference-number caption
        ' instead of the other-income caption.
        If OPUS.Global.OpusGlobal.Instance.App.EconomyType = OPUS.Main.EconomyType.Opus_Assistant Then
            lblOtherIncome.Text = LoadResString(1317) 'Referensnummer label
        Else
            lblOtherIncome.Text = LoadResString(1306) 'Annan inkomst label
        End If

        lblIngåendeSaldo.Text = LoadResString(79)
        cmdStäng.Text = LoadResString(4)
        Label7.Text = LoadResString(194)
        lblDatum.Text = LoadResString(195)
        lblUtfortAv.Text = LoadResString(1319)
        lblOpptaltKasse.Text = LoadResString(1962)

        lblChange.Text = LoadResString("Registrera_Change")
        lblComment.Text = LoadResString("Avstämning_lblComment")

        Me.Text = LoadResString(73)
        ' For gsKund "NO", and only when the economy type is not Opus_Assistant, five labels set
        ' earlier are replaced with key-based captions. Moving this block above those defaults
        ' would lose the override.
        If gsKund = "NO" And Not OPUS.Global.OpusGlobal.Instance.App.EconomyType = OPUS.Main.EconomyType.Opus_Assistant Then
            lblInbetOpus.Text = LoadResString("Avstämning_Turnover_CashAndCard")
            lblKortOpus.Text = LoadResString("Avstämning_Turnover_CardPayment")
            lblOpptaltKasse.Text = LoadResString("Avstämning_TotalCashAmount")
            lblUtgående.Text = LoadResString("Avstämning_Balance")
            lblInbetCentralt.Text = LoadResString("Avstämning_DepositBank")
        End If

        ' The limit shown is 27 only when the economy type is Opus_Assistant and the major type is
        ' SMS; every other case shows 50.
        If OPUS.Global.OpusGlobal.Instance.App.EconomyType = OPUS.Main.EconomyType.Opus_Assistant And OPUS.Global.OpusGlobal.Instance.App.MajorType = OPUS.Main.MajorApplicationType.SMS Then
            lblMaxNumOfChar.Text = LoadResString("Avstamning_lblMaxNumOfChar") & " 27)"
        Else
            lblMaxNumOfChar.Text = LoadResString("Avstamning_lblMaxNumOfChar") & " 50)"
        End If


    End Sub
End Class
End Namespace
