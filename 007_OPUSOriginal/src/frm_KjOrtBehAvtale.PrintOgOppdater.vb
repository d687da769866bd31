Option Strict Off
Option Explicit On
Imports OPUS.UI.General
Imports OPUS.Global
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Partial Friend Class frm_KjOrtBehAvtale
    Inherits frmBase



    ''' <summary>
    ''' Turns invoice BetID into an instalment plan. The invoice update, the instalment rows and
    ''' their journal rows are written in one transaction. OCR references and printing run only
    ''' after the commit.
    ''' </summary>
    Private Sub PrintOgOppdater(ByRef BetID As Integer)
        Dim ff As Boolean

        On Error GoTo err_

        'Kontroll av avdragsdata
        If AntAvdragT.Text = "" Or Val(AntAvdragT.Text) <= 1 Then
            Exit Sub
        End If

        'Skal faktura skrives ut og betalingsplanen være med på denne
        If chkFaktura.CheckState = 0 Then
            ' When invoice printing is unchecked the user must confirm. Answering No aborts before
            ' any transaction is opened.
            If UserMessage.ShowQuestion(Me, String.Concat(LoadResString(6007), vbNewLine, LoadResString(6008), vbNewLine & vbNewLine, LoadResString(6009))) = DialogResult.No Then
                Exit Sub
            End If
        End If
        Dim iTrans As Short
        Dim MyCon As ADODB.Connection
        MyCon = New ADODB.Connection
        ' MyCon refers to the same object as AdoCon, so the transaction covers all work on the
        ' shared connection. The new Connection created above is discarded.
        MyCon = AdoCon

        MyCon.BeginTrans()
        Dim MyRs As ADODB.Recordset

        Dim myjournal As ADODB.Recordset
        Dim strSQL As String
        Dim Dblresttmp As Double

        '---- oppdatere fakt-post ----

        MyRs = New ADODB.Recordset
        strSQL = "SELECT * FROM Betaling WHERE ID=" & CStr(BetID)
        MyRs.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        MyRs.Open(strSQL, MyCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

        'IF 1. gang, oppdatere Dato
        If IkkeNullTall(MyRs.Fields("AntAvdrag").Value) <= 0 Then
            MyRs.Fields("Dato").Value = Now
        End If
        'IF 1. gang, oppdatere 1 forf.
        If IsDBNull(MyRs.Fields("FørsteForf").Value) Then
            MyRs.Fields("FørsteForf").Value = Now
        End If
        'IF 1. gang, oppdatere avdragsdata, rente, m.m.

        'UPGRADE_WARNING: Couldn't resolve default property of object MyRs.Fields(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        MyRs.Fields("Rentesats").Value = RentesatsT.Text
        'UPGRADE_WARNING: Couldn't resolve default property of object MyRs.Fields(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        MyRs.Fields("Termingebyr").Value = Me.TermingebyrT.Text
        'UPGRADE_WARNING: Couldn't resolve default property of object MyRs.Fields(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        MyRs.Fields("AntAvdrag").Value = Me.AntAvdragT.Text
        'UPGRADE_WARNING: Couldn't resolve default property of object MyRs.Fields(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        MyRs.Fields("AvdragsHyppighet").Value = Me.AvdrHyppighetT.Text
        'UPGRADE_WARNING: Couldn't resolve default property of object MyRs.Fields(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        MyRs.Fields("ForfDag").Value = Me.MndForfDatoT.Text
        'UPGRADE_WARNING: Couldn't resolve default property of object MyRs.Fields(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        MyRs.Fields("Forfall").Value = cboFDato.Value
        'UPGRADE_WARNING: Couldn't resolve default property of object MyRs.Fields(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        MyRs.Fields("OriginalDueDate").Value = cboFDato.Value
        'UPGRADE_WARNING: Couldn't resolve default property of object MyRs.Fields(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        MyRs.Fields("Type").Value = 3
        'UPGRADE_WARNING: Couldn't resolve default property of object MyRs.Fields(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        MyRs.Fields("RestBel").Value = 0
        ' The invoice becomes Type 3 with RestBel 0, so its open amount is carried only by the
        ' instalment rows added below.
        MyRs.Update()
        'UPGRADE_WARNING: Couldn't resolve default property of object MyRs.Fields(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        FaktNr = CInt(MyRs.Fields("No").Value)

        'UPGRADE_WARNING: Couldn't resolve default property of object MyRs.Fields(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        Dim iFaktID As Integer = MyRs.Fields("ID").Value

        ' FaktNr and iFaktID are read before the recordset is closed. FaktNr links the instalments
        ' and the print query to this invoice.
        MyRs.Close()
        MyRs = Nothing
        myjournal = New ADODB.Recordset
        'UPGRADE_WARNING: Couldn't resolve default property of object MyRs. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        MyRs = New ADODB.Recordset
        ' Both recordsets are opened keyset/optimistic on the patient's rows so AddNew can append
        ' instalments and journal lines within the transaction.
        MyRs.Open("Select * From Betaling Where PID=" & CStr(GLBPID), MyCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

        myjournal.Open("Select * From Journal Where PID=" & CStr(GLBPID), MyCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
        Dim dblRest As Double
        Dim dblRestOverB As Double
        Dim FaktPID As Integer
        Dim FaktPLID As Integer
        Dim AdrDato As System.DateTime
        Dim lFaktures As New List(Of Integer)
        ' A count that Val accepted but CShort cannot convert raises an error here, which rolls
        ' the whole transaction back.
        Dim iAntPur As Short = CShort(AntAvdragT.Text)
        ' Grid row iTrans - 1 holds instalment iTrans. The grid must have at least as many rows as
        ' the instalment count, or the read fails and the transaction rolls back.
        For iTrans = 1 To iAntPur
            ' Column 9 is the amount of this instalment and becomes both Bel and RestBel.
            Dblresttmp = CDbl(Me.TDBGrid.Item(iTrans - 1, 9))
            'UPGRADE_WARNING: Method 'AddNew' of object MyRs.Recordset can return Nothing. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="2EED02CB-5C0E-4DC1-AE94-4FAA3A30F51A"'
            MyRs.AddNew()
            MyRs.Fields("BID").Value = pubWID
            MyRs.Fields("RID").Value = pubCID
            MyRs.Fields("PID").Value = GLBPID
            'UPGRADE_WARNING: Couldn't resolve default property of object MyRs.Fields(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            AdrDato = DateAdd(Microsoft.VisualBasic.DateInterval.Second, CDbl(iTrans), Now)
            MyRs.Fields("Dato").Value = AdrDato
            'UPGRADE_WARNING: Couldn't resolve default property of object MyRs.Fields(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            MyRs.Fields("Bel").Value = Dblresttmp
            'UPGRADE_WARNING: Couldn't resolve default property of object MyRs.Fields(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            MyRs.Fields("RestBel").Value = Dblresttmp
            'UPGRADE_WARNING: Couldn't resolve default property of object MyRs.Fields(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            MyRs.Fields("No").Value = FaktNr
            'UPGRADE_WARNING: Couldn't resolve default property of object MyRs.Fields(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            MyRs.Fields("NoX").Value = iTrans
            'UPGRADE_WARNING: Couldn't resolve default property of object MyRs.Fields(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            MyRs.Fields("PL").Value = True
            'UPGRADE_WARNING: Couldn't resolve default property of object MyRs.Fields(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            MyRs.Fields("Type").Value = 4
            'UPGRADE_WARNING: Couldn't resolve default property of object MyRs.Fields(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            MyRs.Fields("PurreStatus").Value = 0
            ' Column 2 is the due date. Forfall and OriginalDueDate start equal.
            Dim TmpAvdrDato As Date = CDate(Me.TDBGrid.Item(iTrans - 1, 2))
            MyRs.Fields("Forfall").Value = TmpAvdrDato
            MyRs.Fields("OriginalDueDate").Value = TmpAvdrDato
            ' The next reminder falls objWkr.DgForfallTilPurr1 days after the due date. For
            ' example, a due date of the 10th plus 14 days gives the 24th.
            MyRs.Fields("NestePurring").Value = DateAdd(DateInterval.Day, objWkr.DgForfallTilPurr1, CDate(Me.TDBGrid.Item(iTrans - 1, 2)))
            MyRs.Update()
            ' The new row's ID is read after Update and collected in lFaktures for the OCR step.
            FaktPLID = MyRs.Fields("ID").Value
            lFaktures.Add(FaktPLID)
            ' arrspes is indexed from 1 by instalment number, so it needs at least iAntPur + 1
            ' entries.
            arrspes(iTrans).InvoiceDate = AdrDato
            'UPGRADE_WARNING: Method 'AddNew' of object myjournal.Recordset can return Nothing. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="2EED02CB-5C0E-4DC1-AE94-4FAA3A30F51A"'
            myjournal.AddNew()
            'UPGRADE_WARNING: Couldn't resolve default property of object myjournal.Fields(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            'UPGRADE_WARNING: Couldn't resolve default property of object MyRs.Fields(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            myjournal.Fields("Tekst").Value = LoadResString(6012) & ", " & LoadResString(36) & ": " & CStr(MyRs.Fields("No").Value) & "-" & CStr(MyRs.Fields("NoX").Value) & ", " & GetCurrencyString(TypeOfCoin.OpusCurrencyPound) & " " & VB6.Format(Dblresttmp, "Standard")
            'UPGRADE_WARNING: Couldn't resolve default property of object myjournal.Fields(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            myjournal.Fields("BID").Value = pubWID
            'UPGRADE_WARNING: Couldn't resolve default property of object myjournal.Fields(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            myjournal.Fields("RID").Value = pubCID
            'UPGRADE_WARNING: Couldn't resolve default property of object myjournal.Fields(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            myjournal.Fields("Dato").Value = DateAdd(Microsoft.VisualBasic.DateInterval.Second, CDbl(iTrans), Now)
            'UPGRADE_WARNING: Couldn't resolve default property of object myjournal.Fields(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            myjournal.Fields("Kode").Value = 22000
            'UPGRADE_WARNING: Couldn't resolve default property of object myjournal.Fields(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            myjournal.Fields("Fakturert").Value = False
            'UPGRADE_WARNING: Couldn't resolve default property of object myjournal.Fields(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            myjournal.Fields("Status").Value = "P"
            'UPGRADE_WARNING: Couldn't resolve default property of object myjournal.Fields(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            myjournal.Fields("Skjult").Value = True
            ' FaktPID keeps the ID of the first instalment only.
            If FaktPID = 0 Then FaktPID = FaktPLID
            'UPGRADE_WARNING: Couldn't resolve default property of object myjournal.Fields(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            myjournal.Fields("FaktID").Value = FaktPLID
            'UPGRADE_WARNING: Couldn't resolve default property of object myjournal.Fields(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            myjournal.Fields("FaktHon").Value = Dblresttmp
            'UPGRADE_WARNING: Couldn't resolve default property of object myjournal.Fields(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            myjournal.Fields("PID").Value = GLBPID
            myjournal.Update()
            ' Column 5 totals into dblRestOverB and column 6 into dblRest, which feed the two
            ' summary journal lines.
            dblRestOverB = dblRestOverB + CDbl(Me.TDBGrid.Item(iTrans - 1, 5))
            dblRest = dblRest + CDbl(Me.TDBGrid.Item(iTrans - 1, 6))

        Next iTrans
        ' A summary journal line is written only for a positive total. A zero or negative total
        ' adds nothing.
        If dblRestOverB > 0 Then
            'UPGRADE_WARNING: Method 'AddNew' of object myjournal.Recordset can return Nothing. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="2EED02CB-5C0E-4DC1-AE94-4FAA3A30F51A"'
            myjournal.AddNew()
            'UPGRADE_WARNING: Couldn't resolve default property of object MyRs.Fields(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            myjournal.Fields("Tekst").Value = LoadResString(6013) & " " & CStr(MyRs.Fields("No").Value) & ", " & GetCurrencyString(TypeOfCoin.OpusCurrencyPound) & " " & VB6.Format(dblRestOverB, "Standard")
            'UPGRADE_WARNING: Couldn't resolve default property of object myjournal.Fields(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            myjournal.Fields("BID").Value = pubWID
            'UPGRADE_WARNING: Couldn't resolve default property of object myjournal.Fields(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            myjournal.Fields("RID").Value = pubCID
            'UPGRADE_WARNING: Couldn't resolve default property of object myjournal.Fields(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            myjournal.Fields("Dato").Value = DateAdd(Microsoft.VisualBasic.DateInterval.Second, CDbl(iTrans), Now)
            'UPGRADE_WARNING: Couldn't resolve default property of object myjournal.Fields(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            myjournal.Fields("Hon").Value = dblRestOverB
            'UPGRADE_WARNING: Couldn't resolve default property of object myjournal.Fields(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            myjournal.Fields("Kode").Value = 2500
            'UPGRADE_WARNING: Couldn't resolve default property of object myjournal.Fields(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            myjournal.Fields("CodeX").Value = 1
            'UPGRADE_WARNING: Couldn't resolve default property of object myjournal.Fields(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            myjournal.Fields("Fakturert").Value = False
            'UPGRADE_WARNING: Couldn't resolve default property of object myjournal.Fields(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            myjournal.Fields("Skjult").Value = False
            'UPGRADE_WARNING: Couldn't resolve default property of object myjournal.Fields(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            myjournal.Fields("Status").Value = "U"
            'UPGRADE_WARNING: Couldn't resolve default property of object myjournal.Fields(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            myjournal.Fields("FaktID").Value = BetID
            'UPGRADE_WARNING: Couldn't resolve default property of object myjournal.Fields(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            myjournal.Fields("RefTBID").Value = BetID
            'UPGRADE_WARNING: Couldn't resolve default property of object myjournal.Fields(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            myjournal.Fields("PID").Value = GLBPID
            myjournal.Update()
        End If
        ' This line matches the one above except for CodeX 3 instead of 1 and the dblRest total.
        ' Both are visible lines pointing at BetID through FaktID and RefTBID.
        If dblRest > 0 Then
            'UPGRADE_WARNING: Method 'AddNew' of object myjournal.Recordset can return Nothing. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="2EED02CB-5C0E-4DC1-AE94-4FAA3A30F51A"'
            myjournal.AddNew()
            'UPGRADE_WARNING: Couldn't resolve default property of object MyRs.Fields(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            myjournal.Fields("Tekst").Value = LoadResString(6014) & " " & CStr(MyRs.Fields("No").Value) & ", " & GetCurrencyString(TypeOfCoin.OpusCurrencyPound) & " " & VB6.Format(dblRest, "Standard")
            'UPGRADE_WARNING: Couldn't resolve default property of object myjournal.Fields(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            myjournal.Fields("BID").Value = pubWID
            'UPGRADE_WARNING: Couldn't resolve default property of object myjournal.Fields(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            myjournal.Fields("RID").Value = pubCID
            'UPGRADE_WARNING: Couldn't resolve default property of object myjournal.Fields(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            myjournal.Fields("Dato").Value = DateAdd(Microsoft.VisualBasic.DateInterval.Second, CDbl(iTrans), Now)
            'UPGRADE_WARNING: Couldn't resolve default property of object myjournal.Fields(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            myjournal.Fields("Hon").Value = dblRest
            'UPGRADE_WARNING: Couldn't resolve default property of object myjournal.Fields(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            myjournal.Fields("Kode").Value = 2500
            'UPGRADE_WARNING: Couldn't resolve default property of object myjournal.Fields(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            myjournal.Fields("CodeX").Value = 3
            'UPGRADE_WARNING: Couldn't resolve default property of object myjournal.Fields(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            myjournal.Fields("Fakturert").Value = False
            'UPGRADE_WARNING: Couldn't resolve default property of object myjournal.Fields(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            myjournal.Fields("Skjult").Value = False
            'UPGRADE_WARNING: Couldn't resolve default property of object myjournal.Fields(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            myjournal.Fields("Status").Value = "U"
            'UPGRADE_WARNING: Couldn't resolve default property of object myjournal.Fields(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            myjournal.Fields("FaktID").Value = BetID
            'UPGRADE_WARNING: Couldn't resolve default property of object myjournal.Fields(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            myjournal.Fields("RefTBID").Value = BetID
            'UPGRADE_WARNING: Couldn't resolve default property of object myjournal.Fields(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            myjournal.Fields("PID").Value = GLBPID
            myjournal.Update()
        End If
        'UPGRADE_WARNING: Couldn't resolve default property of object MyRs.Recordset.Close(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        MyRs.Close()
        'UPGRADE_WARNING: Couldn't resolve default property of object myjournal.Recordset.Close(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        myjournal.Close()
        'UPGRADE_WARNING: Couldn't resolve default property of object MyRs. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        MyRs = Nothing
        'UPGRADE_WARNING: Couldn't resolve default property of object myjournal. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        myjournal = Nothing

        ' Commit happens only after every row is written. Any error before this jumps to err_ and
        ' rolls back the invoice update together with all instalment and journal rows.
        MyCon.CommitTrans()
        MyCon = Nothing


        ' This runs after the commit. An error from here on still reaches err_, but the saved plan
        ' stays in the database.
        If IsOcrEnabled(OpusGlobal.Instance().ActiveBusiness.ActorID) Then
            ' CreateOCR is called for the original invoice too, but its result is not stored in
            ' arrspes.
            CreateOCR(iFaktID)
            ' iTrans is reused as a 1-based index so each OCR lands in the arrspes entry of the
            ' same instalment, since lFaktures holds IDs in instalment order.
            iTrans = 1
            For Each iAktiv As Integer In lFaktures
                Dim sOcr As String = CreateOCR(iAktiv)
                ' An empty OCR string leaves that arrspes entry unchanged.
                If Len(sOcr) > 0 Then
                    arrspes(iTrans).Ocr = sOcr
                End If
                iTrans = iTrans + 1
            Next
        End If


        ' The plan is printed before any instalment invoices.
        If Me.chkBetplan.CheckState = 1 Then
            PrintSpes()
        End If

        'Utskrift av Faktura for girobetaling/innbetaling
        'og ikke Betalingsgaranti.

        If Me.chkFaktura.CheckState = 1 Or Me.chkTermin1.CheckState = 1 Then
            myjournal = New ADODB.Recordset
            ' With chkTermin1 checked, only the first instalment (NoX = 1) is selected. Otherwise
            ' every row with No = FaktNr is selected, including the original invoice.
            If Me.chkTermin1.CheckState = 1 Then
                myjournal.Open("SELECT Betaling.* From Betaling WHERE PID = " & GLBPID & " AND RID = " & CStr(pubCID) & " AND Betaling.[No]=" & CStr(FaktNr) & " And Betaling.NoX=1;", AdoCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            Else
                myjournal.Open("SELECT Betaling.* From Betaling WHERE PID = " & GLBPID & " AND RID = " & CStr(pubCID) & " AND (((Betaling.[No])=" & CStr(FaktNr) & "));", AdoCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            End If

            If Not myjournal.EOF Then
                While Not myjournal.EOF
                    'IF 1. gang, skrive ut faktura
                    'UPGRADE_WARNING: Couldn't resolve default property of object myjournal.Fields(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    If IkkeNullTall(myjournal.Fields("NoX").Value) <> 0 Or Not IsDBNull(myjournal.Fields("NoX").Value) Then
                        ' OpusLang selects the invoice layout. Every case except 3 sets prnFaktId
                        ' before printing; case 3 passes the ID as an argument.
                        Select Case OpusLang
                            Case 0 : prnFaktId = myjournal.Fields("ID").Value : PrintDelFaktura(4, myjournal.Fields("PID").Value, False)
                            Case 1
                                prnFaktId = myjournal.Fields("ID").Value
                                ' ff is only ever set to True, so once checked it stays True for
                                ' the remaining rows in this call.
                                If chkSSN.CheckState = CheckState.Checked Then ff = True
                                PrintSDelfaktura(1, ff, False)
                            Case 2 : prnFaktId = myjournal.Fields("ID").Value : PrintDFaktura(prnFaktId, 3, "", Nothing, Nothing, 0, False, Nothing)
                            Case 3 : PrintInvoice(myjournal.Fields("ID").Value, EnumInvoiceType.opDFaktura, EnumPaymentType.opEnumOther, Nothing, 0, Nothing)
                            Case 4 : prnFaktId = myjournal.Fields("ID").Value : PrintDelFakturaIs(1, myjournal.Fields("PID").Value, False) : ff = True
                            Case Else
                                prnFaktId = myjournal.Fields("ID").Value
                                PrintDelFaktura(1, myjournal.Fields("PID").Value, False)
                        End Select

                    End If
                    myjournal.MoveNext()
                End While
            Else
                ' No matching rows means nothing is printed and only an error is shown. The plan
                ' is already committed.
                UserMessage.ShowError(LoadResString(6015))
            End If
            myjournal.Close()
            'UPGRADE_WARNING: Couldn't resolve default property of object myjournal. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            myjournal = Nothing
        End If
        Exit Sub

err_:
        UserMessage.ShowError(Err.Number & " " & Err.Description & " frm_KjOrtBehAvtale: PrintOgOppdater")
        ' Errors during rollback and close are ignored so the handler always completes.
        On Error Resume Next
        MyCon.RollbackTrans()
        MyCon.Close()
        MyCon = Nothing

    End Sub
End Class
