' Left out: members moved unchanged out of OpusSpectra.vb; they wait for the forms/reports frmSpectra (issues 14, 15).
' Re-checked s7-T (with today's forms in): 1 wait, none compiles yet; first errors: Purchase: BC30002 Type 'frmSpectra' is not defined.
Imports System.Runtime.InteropServices
Imports OPUS.UI.General
Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Class OpusSpectra
  Public Function Purchase() As ResultType

    Dim iLine As Short
    Dim frmDialog As frmSpectra

    On Error GoTo PROC_ERR

    ' The form's controls are bound to the WithEvents fields, so their events, including the timer
    ' that polls for answers, run in this class. They are unbound after the dialog closes.
    frmDialog = frmSpectra.DefInstance
    With frmDialog
      tmrMsg = .MsgTimer
      lstHeader = .lstHeader
      lstDetail = .lstDetail
      lstAnswer = .lstAnswer
      lblStatus = .lblInfo
      txtControlNumber = .txtCtrlNr
      lblControlNumber = .lblCtrlNr
      cmdOK = .cmdSend
      cmdCancel = .cmdCancel
      List = .List

      .Text = "Spectracard - " & "Version " & Me.Version
      ' Reading Handle creates the form's window if it does not exist yet.
      Session.lHWnd = .Handle.ToInt32
    End With

    'Prepare and send transaction
    If CreateReceiptHeader() = ResultType.scoFailure Then
      Purchase = ResultType.scoFailure
      Exit Function
    End If

    If CreateReceiptDetail() = ResultType.scoFailure Then
      Purchase = ResultType.scoFailure
      Exit Function
    End If

    lstHeader.Items.Clear()
    For iLine = 1 To UBound(Receipt.Header)
      lstHeader.Items.Add(Receipt.Header(iLine))
    Next iLine
    lstDetail.Items.Clear()
    lstDetail.Items.Add("")
    For iLine = 2 To UBound(Receipt.Detail)
      lstDetail.Items.Add(Receipt.Detail(iLine))
    Next iLine
    lblStatus.Text = "Betaling kr " & VB6.Format(Totamnt, "#####0.00")

    lstAnswer.Items.Clear()

    ' The first send happens only if construction left the state idle. After a failed setup, the
    ' dialog opens without sending.
    Select Case Me.State
      Case StateType.scoIdle
        Session.lHandle = SendTransaction_a44()

    End Select

    ' Blocks until the dialog closes. Replies arrive through tmrMsg ticks during this time.
    frmDialog.ShowDialog()

    ' Returns success whenever the dialog was shown. The payment outcome is read from State and
    ' result.
    Purchase = ResultType.scoSuccess

    tmrMsg = Nothing
    lblStatus = Nothing
    lstHeader = Nothing
    lstDetail = Nothing
    lstAnswer = Nothing
    txtControlNumber = Nothing
    lblControlNumber = Nothing
    cmdOK = Nothing
    cmdCancel = Nothing
    frmDialog = Nothing
    List = Nothing
    Exit Function

PROC_ERR:
    SpectraState = StateType.scoClosed
    SpectraResult = ResultType.scoFailure
    Purchase = ResultType.scoFailure

  End Function
End Class
