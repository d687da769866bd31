' Voids a whole receipt by writing reversing rows. The user enters a receipt number, and Kontroll
' checks that the receipt may be voided and asks for confirmation. CmdMakulera_Click then reads
' the next receipt number and the next TransID as max plus one, before any transaction starts.
' Inside one transaction on a separate connection, it copies every TransReg row of the receipt,
' and any joined TransArtiklar row, with amount and quantity negated. OngoingTransaction tells the
' error handler whether that transaction must be rolled back. For customer codes HLL and NO a
' receipt report is then run with the new number.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports ADODB
Namespace OPUS.Kassa
Friend Class frmMakuleraKvitto
    Inherits OPUS.UI.General.frmBase
    ''' <summary>
    ''' True only between BeginTrans on ConnTemp and the commit, so Makulera_Err knows whether there
    ''' is an open transaction to roll back.
    ''' </summary>
    Private OngoingTransaction As Boolean

	''' <summary>
	''' Returns True only if no earlier void exists for the number, every row passes the status and
	''' text checks, and the user answers Yes. Each refusal shows a message and leaves the function
	''' at its initial False, and so does an error. A number with no rows returns True without
	''' asking.
	''' </summary>
	Private Function Kontroll() As Boolean
		
		Kontroll = False
        On Error GoTo kontroll_err

        Dim rs As ADODB.Recordset
        Dim sMyString As String

        'strul kontroll
        sMyString = "SELECT Text, KvittoID FROM transreg where "
        ' 9101 to 9105 are the codes CmdMakulera_Click writes in place of 10001 to 10005, so this
        ' finds rows already produced by a void.
        sMyString = sMyString & "(Kod=" & 9101 & " or "
        sMyString = sMyString & "Kod=" & 9102 & " or "
        sMyString = sMyString & "Kod=" & 9103 & " or "
        sMyString = sMyString & "Kod=" & 9104 & " or "
        sMyString = sMyString & "Kod=" & 9105 & ") and "
        sMyString = sMyString & "Business_ID=" & Val(gsBusiness_ID)

        rs = New ADODB.Recordset
        rs.Open(sMyString, ConnOpus, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockReadOnly)

        Dim j As Short
        Dim n As Short

        While Not rs.EOF
            ' Scans Text from the right for the last space, leaving n as the length of the final
            ' word. For "X 123", j is 5 and the space is found at n=4, which is stepped back to 3,
            ' so Right gives "123". With no space the loop ends with n past j and Right returns
            ' the whole text.
            j = Len(rs.Fields(0).Value)
            For n = 1 To j
                If Mid(rs.Fields(0).Value, (j - n) + 1, 1) = " " Then
                    n = n - 1
                    Exit For
                End If
            Next n
            ' The number is the last word because void rows store a resource prefix plus
            ' Str(KvittoID), and Str puts a space before a positive number.
            If VB.Right(rs.Fields(0).Value, n) = txtKvitto.Text Then
                MsgBox(LoadResString(1003), MsgBoxStyle.Exclamation, LoadResString(1002))
                rs.Close()
                rs = Nothing
                Exit Function
            End If
            rs.MoveNext()
        End While

        rs.Close()
        rs = Nothing

        sMyString = "SELECT * FROM transreg where "
        sMyString = sMyString & "KvittoID = " & Val(txtKvitto.Text) & " and "
        sMyString = sMyString & "Business_ID=" & Val(gsBusiness_ID)

        rs = New ADODB.Recordset
        rs.Open(sMyString, ConnOpus, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockReadOnly)
        ' Every row of the receipt must have Status "R" and a Text not starting with "Makulering".
        ' The question is asked only after all rows pass, and MoveFirst rewinds to read KvittoID
        ' for it.
        If Not rs.EOF Then
            While Not rs.EOF
                If rs.Fields("Status").Value <> "R" Then
                    MsgBox(LoadResString(1004), MsgBoxStyle.Exclamation, LoadResString(1002))
                    rs.Close()
                    rs = Nothing
                    Exit Function
                End If
                If VB.Left(rs.Fields("Text").Value, 10) = "Makulering" Then
                    MsgBox(LoadResString(1006), MsgBoxStyle.Exclamation, LoadResString(1002))
                    rs.Close()
                    rs = Nothing
                    Exit Function
                End If
                rs.MoveNext()
            End While
            'frågar först efter bekräftelse när man vet att inget hindrar makuleringen
            rs.MoveFirst()
            If MsgBox(LoadResString(1011) & rs.Fields("KvittoID").Value & "?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, LoadResString(1002)) = MsgBoxResult.No Then
                rs.Close()
                rs = Nothing
                Exit Function
            End If
        End If

        rs.Close()
        rs = Nothing

        Return True

kontroll_end:
        On Error GoTo 0
        Exit Function

kontroll_err:
        ' Error 40009 shows the SQL that was built; other errors show number and description. Both
        ' then exit with False.
        If Err.Number = 40009 Then
            gsMsg = LoadResString(1013) & vbNewLine & sMyString
            MsgBox(gsMsg, 11, LoadResString(1014))
        Else
            MsgBox(Str(Err.Number) & " " & Err.Description, 11, LoadResString(1014))
        End If
        GoTo kontroll_end

	End Function
	
    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        System.Windows.Forms.Cursor.Current = Cursors.Default

        Me.Close()

    End Sub

    Private Sub CmdMakulera_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdMakulera.Click
        'Makulerar hela kvittot

        Dim kvitto As rptKvittoE
        Dim nKvittoNr As Integer
        Dim yymmdd As Date
        Dim nTransId As Integer
        Dim rs As ADODB.Recordset
        Dim sSQL As String
        Dim nAntal As Integer
        Dim sAntal As String
        Dim dBelopp As Double
        Dim sBelopp As String
        Dim sNamn As String
        Dim nPosition As Short
        Dim sBetalSatt As String
        Dim sKvitto As String


        kvitto = New rptKvittoE

        On Error GoTo Makulera_Err

        OngoingTransaction = False

        yymmdd = Now

        'Test, om kvittonr är 0
        If Val(txtKvitto.Text) = 0 Then
            MsgBox(LoadResString(1018), 11, LoadResString(1014))
            txtKvitto.Focus()
            Exit Sub
        End If

        If Kontroll() = False Then
            Exit Sub
        End If

        ' The new receipt number is this business's highest KvittoID plus one: a max of 57 gives
        ' 58; 0 gives 1.
        sSQL = "SELECT max(KvittoID)FROM TransReg where Business_ID=" & Val(gsBusiness_ID)

        rs = New ADODB.Recordset
        rs.Open(sSQL, ConnOpus, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockReadOnly)

        If rs.Fields(0).Value <> 0 Then
            nKvittoNr = rs.Fields(0).Value + 1
        Else
            nKvittoNr = 1
        End If

        rs.Close()
        rs = Nothing

        'hämtar nästa transID
        sSQL = "SELECT max(TransID) as NextID FROM TransReg"

        rs = New ADODB.Recordset
        rs.Open(sSQL, ConnOpus, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockReadOnly)

        If Not rs.EOF Then
            If Not IsDBNull(rs.Fields("NextID").Value) And rs.Fields("NextID").Value > 0 Then
                nTransId = rs.Fields("NextID").Value + 1
            Else
                nTransId = 1
            End If
        End If

        rs.Close()
        rs = Nothing

        ' Set before the connection opens, so any error from here on goes through the rollback
        ' branch of Makulera_Err.
        OngoingTransaction = True
        ConnTemp = New ADODB.Connection
        ConnTemp.ConnectionString = ConnOpus.ConnectionString
        ConnTemp.Open()
        ConnTemp.BeginTrans()

        ' The left join gives one row per TransArtiklar row of a TransReg row, or one row with
        ' Null ta fields when there is none. Reading uses ConnOpus while all writes go to
        ' ConnTemp.
        sSQL = "SELECT TransReg.*, TransArtiklar.TransID AS taTransID, TransArtiklar.KvittoNr AS taKvitto, TransArtiklar.ArtikelNr AS taArtikelNr, " & "TransArtiklar.Antal AS taAntal " & "FROM TransReg LEFT OUTER JOIN TransArtiklar ON TransReg.TransID = TransArtiklar.TransID where "

        sSQL = sSQL & "KvittoID = " & Val(txtKvitto.Text) & " and "
        sSQL = sSQL & "Transreg.Business_ID=" & Val(gsBusiness_ID)
        sSQL = sSQL & " order by Transreg.transid"

        rs = New ADODB.Recordset
        rs.Open(sSQL, ConnOpus, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockReadOnly)

        If rs.Fields(0).Value <> 0 Then 'Skall ej visa delbetalning

            While Not rs.EOF

                'Insert av makulering:
                sSQL = "INSERT INTO TransReg ([TransID],[Status] ,[KvittoID],[KontoID] ,[Belopp] ,[Kod] ,[AvstamningsID] " & ",[ExportID] ,[ImportID],[BehandlarID] ,[Business_ID] ,[Text] ,[Datum] ,[OverforingsID] " & ",[KontoBenamning] ,[Kvittointervall] ,[Account_InternNo]) " & "VALUES ( "
                sSQL = sSQL & Str(nTransId) & ", "
                sSQL = sSQL & "'" & rs.Fields("Status").Value & "'" & ", "
                ' HLL and NO store the new receipt number on the copy; PTJL stores 0.
                Select Case gsKund
                    Case "HLL"
                        sSQL = sSQL & Str(nKvittoNr) & ", "
                    Case "NO"
                        sSQL = sSQL & Str(nKvittoNr) & ", "
                    Case "PTJL"
                        sSQL = sSQL & "0, "
                End Select
                sSQL = sSQL & rs.Fields("KontoID").Value & ", "

                'Makuleringsbelopp vänds
                dBelopp = rs.Fields("Belopp").Value
                ' Negates the amount, then turns a decimal comma into a point for the SQL text:
                ' 125,50 becomes "-125,5" and then "-125.5". The Mid statement overwrites one
                ' character in place.
                dBelopp = dBelopp * -1
                sBelopp = CStr(dBelopp)
                nPosition = InStr(sBelopp, ",")
                If nPosition Then
                    Mid(sBelopp, nPosition) = "."
                End If
                sSQL = sSQL & sBelopp & ", "

                'vill inte ha sidnummer som text i BusReg - lägg till n-transaktion - sida
                Select Case rs.Fields("kod").Value
                    Case 10001
                        sSQL = sSQL & 9101 & ", "
                    Case 10002
                        sSQL = sSQL & 9102 & ", "
                    Case 10003
                        sSQL = sSQL & 9103 & ", "
                    Case 10005
                        sSQL = sSQL & 9104 & ", "
                    Case 10004
                        sSQL = sSQL & 9105 & ", "
                    Case Else
                        sSQL = sSQL & rs.Fields("Kod").Value & ", "
                End Select

                sSQL = sSQL & rs.Fields("AvstamningsID").Value & ", "
                sSQL = sSQL & rs.Fields("ExportID").Value & ", "
                sSQL = sSQL & rs.Fields("ImportID").Value & ", "
                sSQL = sSQL & rs.Fields("BehandlarID").Value & ", "
                sSQL = sSQL & rs.Fields("Business_ID").Value & ", "

                ' The Str leading space before the number is what lets Kontroll's last-word scan
                ' find this receipt later.
                sKvitto = LoadResString(1020) & Str(rs.Fields("KvittoID").Value)
                sSQL = sSQL & "'" & sKvitto & "', "

                sSQL = sSQL & "'" & VB6.Format(yymmdd, "yyyymmdd") & "', "
                sSQL = sSQL & rs.Fields("OverforingsID").Value & ", "
                ' Doubles single quotes, and appending "" turns a Null name into an empty string.
                ' Kvittointervall and Account_InternNo are written as NULL.
                sSQL = sSQL & "'" & Replace(rs.Fields("Kontobenamning").Value & "", "'", "''") & "', NULL, NULL )"

                ConnTemp.Execute(sSQL)

                ' Each insert takes the next TransID, so an article row does not share its
                ' TransReg row's id. Starting at 1201, the row gets 1201, its article 1202, and
                ' the next row 1203.
                nTransId = nTransId + 1

                sNamn = "TransArtiklar"
                If Not IsDBNull(rs.Fields("taTransID").Value) Then
                    ' The sold quantity is negated so the article row reverses the original.
                    nAntal = rs.Fields("taAntal").Value
                    nAntal = nAntal * (-1)
                    sAntal = CStr(nAntal)
                    sSQL = "INSERT INTO TransArtiklar VALUES ( "
                    sSQL = sSQL & Str(nTransId) & ", "
                    Select Case gsKund
                        Case "HLL"
                            sSQL = sSQL & Str(nKvittoNr) & ", "
                        Case "NO"
                            sSQL = sSQL & Str(nKvittoNr) & ", "
                        Case "PTJL"
                            sSQL = sSQL & "0, "
                    End Select
                    sSQL = sSQL & rs.Fields("taArtikelNR").Value & ", "
                    sSQL = sSQL & sAntal & ")"
                    ConnTemp.Execute(sSQL)
                    nTransId = nTransId + 1
                End If

                rs.MoveNext()
            End While
        End If
        rs.Close()
        ' All inserts are committed together, so an error in any of them rolls back the whole
        ' void.
        ConnTemp.CommitTrans()
        'Slut på transaktionshanteringen

        ConnTemp.Close()
        ConnTemp = Nothing

        OngoingTransaction = False
        rs = Nothing

        'Hantering av ersättningar
        If gsKund = "HLL" Then

            ' The report takes the new number both from the global modUpdate._nKvittoNr and from
            ' its own field, with "MAKULERING" as the payment text.
            kvitto.Restart()

            'rem: globalt nKvittoNr
            modUpdate._nKvittoNr = nKvittoNr
            kvitto.KvittoNr.Text = CStr(nKvittoNr)

            kvitto.Dato.Text = VB6.Format(Now, "Short Date")

            sBetalSatt = "MAKULERING"
            kvitto.Betalsatt.Text = sBetalSatt

            kvitto.Run()
            kvitto = Nothing

        End If

        If gsKund = "NO" Then

            kvitto.Restart()

            'rem: globalt nKvittoNr
            modUpdate._nKvittoNr = nKvittoNr
            kvitto.KvittoNr.Text = CStr(nKvittoNr)

            kvitto.Dato.Text = VB6.Format(Now, "Short Date")

            sBetalSatt = "MAKULERING"
            kvitto.Betalsatt.Text = sBetalSatt

            kvitto.Run()
            kvitto = Nothing

        End If

        MsgBox(LoadResString(1022), 64)
        System.Windows.Forms.Cursor.Current = Cursors.Default

        Me.Close()

Voucher_End:

        On Error GoTo 0
        Exit Sub

Makulera_Err:
        ' Rolls back and drops ConnTemp only when the transaction is open, so errors before
        ' BeginTrans skip this branch.
        If OngoingTransaction = True Then
            ConnTemp.RollbackTrans()
            ConnTemp.Close()
            ConnTemp = Nothing
            OngoingTransaction = False
        End If
        System.Windows.Forms.Cursor.Current = Cursors.Default
        If Err.Number = 40009 Then
            ' sNamn is "TransArtiklar" once the copy loop has started and empty before; sSQL is
            ' the last statement built.
            gsMsg = LoadResString(758) & sNamn & vbCrLf & sSQL
            MsgBox(gsMsg, 11, LoadResString(1014))
        Else
            MsgBox(Str(Err.Number) & " " & Err.Description, 11, LoadResString(1014))
        End If
        GoTo Voucher_End


    End Sub

    ''' <summary>
    ''' Puts the cursor in the receipt field whenever the form gets focus.
    ''' </summary>
    Private Sub frmMakuleraKvitto_GotFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.GotFocus
        txtKvitto.Focus()
    End Sub

    ''' <summary>
    ''' Sets the form and control captions from resource strings; called from Load.
    ''' </summary>
    Public Overrides Sub Translate()
        cmdMakulera.Text = LoadResString(957)
        cmdCancel.Text = LoadResString(3)
        lblKvitto.Text = LoadResString(573)
        Me.Text = LoadResString(1903)
    End Sub

    Private Sub frmMakuleraKvitto_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Translate()
    End Sub
End Class
End Namespace
