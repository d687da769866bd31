Imports Microsoft.VisualBasic.Compatibility
Imports OPUS.UI.General

Partial Public Module modFaktura
    Public Const oDgForfall As Short = 14
    Public opEnumPaymentType As Integer

    Public prnFaktId As Integer
    Public AKontoBelop, FaktSum As Double
    Public TkSum As Double
    Public prnDelFaktID As Integer
    Public DelFakturaType As Short
    Public bSpecifiedPrintOut As Boolean
    Public bSSNInPrintout As Boolean
    Public fileWriterSE As System.IO.StreamWriter
    Public _isOriginal As Boolean
    Public _dueDate As Date
    Dim patientID As Integer
    Dim _firstBelrirexReceipt As Boolean

    Public Function DeleteDivisionPayment(ByRef lngJRID As Integer, Optional ByRef tmpAdoCon As ADODB.Connection = Nothing) As Boolean
        ' lngJRID er Journal linjens id

        On Error Resume Next
        Err.Clear()
        ' Without a connection, the shared AdoCon is used. Because the parameter is ByRef, the
        ' caller's variable is then set to AdoCon as well.
        If Not IsReference(tmpAdoCon) Or IsNothing(tmpAdoCon) Then
            tmpAdoCon = AdoCon
        End If
        tmpAdoCon.Execute("Delete from payments where Trigger_ID = " & lngJRID)
        ' Under Resume Next, True is returned only if the delete raised no error. Deleting zero
        ' rows still counts as success.
        If Err.Number = 0 Then
            DeleteDivisionPayment = True
        End If
    End Function



End Module
