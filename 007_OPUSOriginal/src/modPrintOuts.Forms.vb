' Left out: members moved unchanged out of modPrintOuts.vb; they wait for the forms frm_Tekniker, frm_TraumeD, frm_TraumeU, frm_rptJournal (issue 14; PrintEpicrisisEndo and PrintReferrals stand in modPrintOuts.vb again since HenvNy and frm_rptEndo build, s7-b); members of left-out code PrintEpicrisis2, PrintParod, modGeneral.PrintReport; OpusSettingCategory/OpusSettingNumber and PrintType.GENERAL stand nowhere.
' Re-checked s7-T: PrintTraumaSchemeCompleted, PrintTraumaSchemeDiagnosis and PrintTraumaScheme (modPrintOuts.vb) came back. 5 wait; first errors: PrintEpicrisisGeneral: BC30451 'OpusSettingCategory' is not declared; PrintJourn: BC30002 Type 'frm_rptJournal' is not defined; PrintPatientInfo: BC30455 Argument not specified for parameter 'preview' of 'Public Sub PrintReport(reportId As Integer, reportType As Short, preview As Boolean)'; PrintEpicrisis: BC30451 'PrintEpicrisisGeneral' is not declared; PrintPUL: BC30451 'PrintPatientInfo' is not declared.
' Re-checked s8-economy: PrintPatientInfo came back (through PrintUI.PrintReport; modPrintOuts.vb). PrintJourn waits for frm_rptJournal, PrintEpicrisisGeneral for OpusSettingCategory/OpusSettingNumber, PrintPUL for PrintParod (stand nowhere); PrintEpicrisis calls PrintEpicrisisGeneral.
Imports System.Data.SqlClient
Imports OPUS.BusinessLogic
Imports OPUS.Data.Main
Imports OPUS.Global
Imports OPUS.UI.General
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6.Support

Partial Module modPrintOuts
  Public Sub PrintJourn()
    Dim rptJournal1 As New frm_rptJournal
    ' Every option is set before PrintJournal, and all six line types, 0 to 5, are included.
    rptJournal1.bSkipCheckingSelectedRows = True
    rptJournal1.optBehandler(2).Checked = True
    rptJournal1.optUtvalg(0).Checked = True
    rptJournal1.chkHon.CheckState = CheckState.Checked
    rptJournal1.chkTVR.CheckState = CheckState.Checked
    rptJournal1.chkLinjer(0).CheckState = CheckState.Checked
    rptJournal1.chkLinjer(1).CheckState = CheckState.Checked
    rptJournal1.chkLinjer(2).CheckState = CheckState.Checked
    rptJournal1.chkLinjer(3).CheckState = CheckState.Checked
    rptJournal1.chkLinjer(4).CheckState = CheckState.Checked
    rptJournal1.chkLinjer(5).CheckState = CheckState.Checked
    Dim through_web As Boolean = False
    rptJournal1.PrintJournal(through_web, False)
    ' The journal form is closed once the journal has printed.
    rptJournal1.Close()
  End Sub



  Private Sub PrintEpicrisisGeneral()
    Dim sSQL As String
    Dim rs As ADODB.Recordset
    Dim oSetting As OpusSetting
    Dim iRefTBID As Integer
    Dim iPerioSID As Integer
    Dim bAutoPrint As Boolean

    ' The LEFT JOIN keeps summaries that have no Perio row, and for those PerioSID comes back
    ' null.
    sSQL = "SELECT RefTBID, P.SID as PerioSID FROM Journal AS J LEFT JOIN Perio AS P ON J.RefTBID = P.ID WHERE Kode IN (" & 22803 & ") AND J.PID = " & GLBPID
    rs = New ADODB.Recordset

    rs.Open(sSQL, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
    If rs.EOF = False Then
      While rs.EOF = False

        ' The Integer is used as a condition, so a null or zero RefTBID is skipped and any other
        ' value prints.
        If (IkkeNullInteger(rs.Fields("RefTBID").Value)) Then
          oSetting = New OpusSetting(False)
          iRefTBID = rs.Fields("RefTBID").Value
          iPerioSID = IkkeNull(rs.Fields("PerioSID").Value)
          ' The auto print setting is read for each summary. Trauma summaries instead always pass
          ' True.
          bAutoPrint = oSetting.GetSetting(OpusSettingCategory.SCFrmEpikrise, OpusSettingNumber.SNFrmEpikrise_AutoPrint)

          PrintEpicrisis2(iRefTBID, iPerioSID, CStr(22803), bAutoPrint)
        End If
        rs.MoveNext()
      End While
    End If

    rs.Close()
    rs = Nothing

  End Sub

  Public Sub PrintEpicrisis()
    PrintEpicrisisEndo()
    PrintEpicrisisGeneral()
    PrintEpicrisisTrauma()
  End Sub

  ''' <summary>
  ''' The documents print in this order, one after another, and the message appears only after the
  ''' last perio chart.
  ''' </summary>
  Public Sub PrintPUL()
    PrintPatientInfo()
    PrintAppointments()
    PrintJourn()
    PrintHealth()
    PrintTechnicalScheme()
    PrintTraumaScheme()
    PrintReferrals()

    PrintEpicrisis()


    Call PrintParod(-1, True, False, Nothing) 'Print perio charts


    UserMessage.ShowInformation(LoadResString(7751)) 'Print done

  End Sub
End Module
