Imports OPUS.UI.General
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Public Module modFaktura

    ' Brukes som input til BackwardMenu.
  

    ''' <summary>
    ''' Returns True only when the lookup row exists. Outputs that a branch does not assign keep the
    ''' caller's values. The reminder type reads from objReminderItem, so the caller must pass one
    ''' for that type.
    ''' </summary>
    Private Function GetInvoiceInfo(ByRef tmpAdoCon As ADODB.Connection, ByVal lngInvoiceID As Integer, _
    ByVal opEnumInvoiceType As EnumInvoiceType, _
    ByRef lngBID As Integer, ByRef lngRID As Integer, ByRef lngPid As Integer, ByRef dtmForFall As Date, _
    ByRef dtmInvoiceDate As Date, ByRef strInvoiceNo As String, ByRef strInvoiceNoX As String, _
    ByRef strOCRRef As String, ByRef dblHon As Double, ByRef lngReceiptNr As Integer, _
    ByRef bMainWithTermInvoices As Boolean, Optional ByRef objReminderItem As clsReminderItem = Nothing) As Boolean

        Dim tmpGetRec As New ADODB.Recordset
        Dim strSql As String = "", sSqlTerm As String = ""
        Dim bIsTermin As Boolean

        GetInvoiceInfo = False
        bMainWithTermInvoices = False

        tmpGetRec.CursorLocation = ADODB.CursorLocationEnum.adUseClient

        ' Depends on the EnumInvoiceType numbering: values from 8 upward count as term invoices.
        bIsTermin = (CInt(opEnumInvoiceType) >= 8)

        Select Case opEnumInvoiceType
            Case EnumInvoiceType.opEnumReminder
                strSql = "select [NoX] from Betaling where Betaling.ID = " & lngInvoiceID
                tmpGetRec.Open(strSql, tmpAdoCon)
                If Not tmpGetRec.EOF Then
                    dtmForFall = objReminderItem.DueDate
                    strInvoiceNo = objReminderItem.FaktNo
                    lngPid = objReminderItem.PID
                    lngRID = objReminderItem.RID
                    lngBID = objReminderItem.BID
                    strOCRRef = DataKonv.IkkeNull(objReminderItem.OCR)
                    dtmInvoiceDate = objReminderItem.InvoiceDate
                    strInvoiceNoX = DataKonv.IkkeNull(tmpGetRec.Fields("NoX").Value)

                    Select Case Len(strInvoiceNoX)
                        Case 0 : strInvoiceNoX = "00"
                        Case 1 : strInvoiceNoX = "0" & strInvoiceNoX
                        Case Else
                    End Select
                    GetInvoiceInfo = True
                End If
                tmpGetRec.Close()

            Case EnumInvoiceType.opEnumSpec, EnumInvoiceType.opEnumUnSpec, EnumInvoiceType.opEnumPartial, _
            EnumInvoiceType.opEnumSpecCopy, EnumInvoiceType.opEnumUnSpecCopy, EnumInvoiceType.opEnumPartialCopy
                strSql = "SELECT ID, BID, RID, Forfall, Dato, PID, [No], [NoX], OCR, RestBel, OriginalDueDate FROM Betaling WHERE Betaling.ID = " & lngInvoiceID
                tmpGetRec.Open(strSql, tmpAdoCon)
                If Not tmpGetRec.EOF Then
                    lngBID = tmpGetRec.Fields("BID").Value
                    lngRID = tmpGetRec.Fields("RID").Value
                    lngPid = tmpGetRec.Fields("PID").Value
                    dblHon = tmpGetRec.Fields("RestBel").Value
                    dtmInvoiceDate = tmpGetRec.Fields("Dato").Value
                    ' Term invoices use the current Forfall date, and all other types use
                    ' OriginalDueDate. The date is formatted with GLBDateFormat and then converted
                    ' back to Date.
                    If bIsTermin Then
                        dtmForFall = VB6.Format(tmpGetRec.Fields("Forfall").Value, GLBDateFormat)
                    Else
                        dtmForFall = VB6.Format(tmpGetRec.Fields("OriginalDueDate").Value, GLBDateFormat)
                    End If
                    strOCRRef = DataKonv.IkkeNull(tmpGetRec.Fields("OCR").Value)
                    strInvoiceNo = DataKonv.IkkeNull(tmpGetRec.Fields("No").Value)
                    strInvoiceNoX = DataKonv.IkkeNull(tmpGetRec.Fields("NoX").Value)

                    Select Case Len(strInvoiceNoX)
                        Case 0 : strInvoiceNoX = "00"
                        Case 1 : strInvoiceNoX = "0" & strInvoiceNoX
                        Case Else
                    End Select

                    ' Sets bMainWithTermInvoices when a Kode 22000 Journal row refers back to this
                    ' invoice's Kode 22000 Journal row.
                    sSqlTerm = "SELECT * FROM Journal WHERE RefTBID = (SELECT ID From Journal Where FaktID = " & tmpGetRec.Fields("ID").Value & " AND Kode = 22000) AND Kode = 22000"

                    Dim tmpGetTermRec As New ADODB.Recordset
                    tmpGetTermRec.Open(sSqlTerm, tmpAdoCon)
                    If Not tmpGetTermRec.EOF Then
                        bMainWithTermInvoices = True
                    End If
                    tmpGetTermRec.Close()
                    GetInvoiceInfo = True
                End If
                tmpGetRec.Close()

            ' For types not stored in Betaling, the invoice date is now and the due date is now
            ' plus objWkr.DgForfall days. The left join can return several rows, but only the
            ' first one is read.
            Case Else
                dtmInvoiceDate = System.DateTime.Now
                dtmForFall = VB6.Format(DateAdd(Microsoft.VisualBasic.DateInterval.Day, objWkr.DgForfall, Now), "Short Date")
                strSql = "SELECT J1.BID, J1.RID, J1.Hon, J1.KvittNr, J1.PID FROM Journal as J1 left join " & _
                        "Journal As J2 On J1.ID = J2.BetID Where J1.ID = " & lngInvoiceID

                tmpGetRec.Open(strSql, tmpAdoCon)
                If Not tmpGetRec.EOF Then
                    lngBID = tmpGetRec.Fields("BID").Value
                    lngRID = tmpGetRec.Fields("RID").Value
                    lngPid = tmpGetRec.Fields("PID").Value
                    dblHon = DataKonv.IkkeNullTall(tmpGetRec.Fields("Hon").Value)
                    lngReceiptNr = DataKonv.IkkeNullTall(tmpGetRec.Fields("KvittNr").Value)
                    GetInvoiceInfo = True
                End If
                tmpGetRec.Close()

        End Select
        tmpGetRec = Nothing
    End Function

    ' Gets the specified invoice based on information on the table "Betaling".
    ' This ctl_SkrivUt1.PrintInvoice.

End Module
