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
    ''' Returns 2 when at least one untransferred journal row (Status 'U', EcoExport_ID 0) falls in
    ''' the earlier-year window. Otherwise it returns 0, the Short default. It has no error handler,
    ''' so a failed query is reported by the caller's handler and the save is refused.
    ''' </summary>
    Private Function CheckEvlevanData(ByVal Dto1 As Date, ByVal Dto2 As Date) As Short
        Dim strSQL As String
        Dim dtoTemp As Date
        Dim intCompanyID As Integer
        If IsEconomyTypePresident() Then
            dtoTemp = GetMinDateForFirstExportWithNewSystem()
            ' With no export items yet there is nothing to compare against, so the function
            ' returns 0 and the year change is allowed.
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
        strSQL = "SELECT Min(RegDate) AS RegDate from EcoExportItem WHERE EcoExport_ID IN (SELECT EcoExportID FROM EcoExport WHERE Company_ID = " & pubCID & ")"
        rs.Open(strSQL, ADOCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
        If Not rs.EOF Then
            If Not IsDBNull(rs.Fields("RegDate").Value) Then
                GetMinDateForFirstExportWithNewSystem = rs.Fields("RegDate").Value
            End If
        End If
        rs.Close()
        rs = Nothing
    End Function

    Private Sub pbFinnAcc_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles pbFinnAcc.Click
        On Error GoTo ERROR_Renamed
        CommonDialog1.Title = LoadResString(5377)
        CommonDialog1.Filter = LoadResString(5379) & " (*.exe;*.bat;*.com)|*.exe;*.bat;*.com"
        ' On cancel, RegnskapT keeps its current text.
        If CommonDialog1.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub
        RegnskapT.Text = CommonDialog1.FileName
        Exit Sub

ERROR_Renamed:

    End Sub


    Private Function GetFileName() As String
        Dim strFileName As String

        strFileName = RegnskapFilT.Text
        ' Only the file-name part is passed to the dialog, for example "C:\exp\data.si" gives
        ' "data.si". An empty box defaults to "OPUS.SI".
        If Not String.IsNullOrEmpty(strFileName) Then
            strFileName = System.IO.Path.GetFileName(strFileName)
        Else
            strFileName = "OPUS.SI"
        End If

        GetFileName = strFileName

    End Function

#End Region

End Class
