' Prints a referral report for one message, either straight to the printer or through a preview. A
' numeric argument is taken as a MessageCentral record ID and turned into that row's message GUID
' first. If no row matches, nothing is printed. The report is built from the GUID and the shared
' connection, run, and then passed to the print UI as a label job.
Option Explicit On

Imports RALLAVIK.Global
Imports RALLAVIK.UI.General
Imports DataDynamics.ActiveReports

Namespace OPUS.Helfo
    Public Class HelfoReports
        ''' <summary>
        ''' Set once by the constructor; used for the GUID lookup and passed on to the report.
        ''' </summary>
        Private Con As ADODB.Connection

#Region "Initialisering"

        Public Sub New(ByVal _adoCon As ADODB.Connection)
            Con = _adoCon
        End Sub

#End Region

#Region "Henvisningsrapport"

        Public Sub PrintHenvEpi(ByVal _messageguid As String, Optional ByVal _preview As Boolean = False)
            Dim rptLD As rpt_HenvEpiSE
            Dim rpt As DataDynamics.ActiveReports.ActiveReport = Nothing

            'Sjekk om _messageguid er Record_ID eller MessageGuid
            If IsNumeric(_messageguid) Then
                'Finn MessageGuid
                Dim rsh As ADODB.Recordset
                rsh = New ADODB.Recordset
                ' The argument "42" becomes Record_ID=42.
                rsh.Open("Select MessageGuid From MessageCentral Where Record_ID=" & CInt(_messageguid), Con, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
                Try
                    If Not rsh.EOF Then
                        _messageguid = CStr(rsh("MessageGuid").Value)
                    Else
                        ' The Finally block still closes the recordset when leaving here.
                        Exit Sub
                    End If
                Finally
                    rsh.Close()
                End Try
            End If

            rptLD = New rpt_HenvEpiSE(_messageguid, Con, False, Nothing, Nothing)
            rptLD.Run()
            ' Because rpt starts as Nothing, the report that was just run is the one that gets
            ' printed.
            If IsNothing(rpt) Then
                rpt = rptLD
            ElseIf rptLD IsNot Nothing Then
                rpt.Document.Pages.InsertRange(rpt.Document.Pages.Count, rptLD.Document.Pages)
            End If

            ' The preview path also passes the active computer's ID.
            If _preview Then
                PrintUI.PrintReportWithPreview(OpusGlobal.Instance().ActiveComputer.ComputerID, rpt, "", PrintType.Labels, False)
            Else
                PrintUI.PrintReport(rpt, PrintType.Labels)
            End If
        End Sub

#End Region

    End Class
End Namespace
