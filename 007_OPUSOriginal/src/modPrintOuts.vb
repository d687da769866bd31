' Prints a set of patient documents in one run for the patient held in the shared globals (GLBPID,
' objPas). Most routines query the Journal table for rows with given codes and the current
' patient. For each row they load the referenced record into a form and trigger that form's print
' or OK button in code. PrintPatientInfo instead fills an rptPatientInfo report directly from
' objPas and the guardian data. PrintPUL is the entry point: it calls every routine in a fixed
' order and then shows one completion message.
#Region "IMPORTS"
Imports System.Data.SqlClient
Imports OPUS.BusinessLogic
Imports OPUS.Data.Main
Imports OPUS.Global
Imports OPUS.UI.General
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6.Support
#End Region

Partial Public Module modPrintOuts







  Private Sub PrintAppointments()
    GLBLong = 0
  End Sub


  Private Sub PrintHealth()

  End Sub










  Public Sub PrintTechnicalScheme()
    Dim sSQL As String
    Dim rs As ADODB.Recordset


    ' Finds this patient's Journal entries with code 32100. Each nonzero RefTBID is printed by a
    ' frm_Tekniker, which is given the ID and then has its print button clicked in code.
    sSQL = "SELECT RefTBID FROM Journal WHERE Kode IN (" & 32100 & ") AND PID = " & GLBPID
    rs = New ADODB.Recordset
    rs.Open(sSQL, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
    ' Only the first row uses this instance. After each print the variable is set to Nothing, so
    ' the check below creates a fresh form for every later row.
    Dim FrmTecnic As New frm_Tekniker
    If rs.EOF = False Then
      While rs.EOF = False


        ' Rows whose RefTBID is 0 are skipped, so no form is created or printed for them.
        If (rs.Fields("RefTBID").Value <> 0) Then

          If FrmTecnic Is Nothing Then FrmTecnic = New frm_Tekniker
          FrmTecnic.ID = rs.Fields("RefTBID").Value
          FrmTecnic.cmdPrint.PerformClick()

          FrmTecnic = Nothing
        End If

        rs.MoveNext()
      End While
    End If

    rs.Close()
    rs = Nothing
    GLBLong = 0
    GLBString = ""
  End Sub

  Private Sub PrintEpicrisisTrauma()
    Dim sSQL As String
    Dim rs As ADODB.Recordset
    Dim iRefTBID As Integer
    Dim iTraumeSID As Integer
    Dim bAutoPrint As Boolean
    ' The LEFT JOIN keeps a journal row even when no rptEndo record matches, so TraumeSID can be
    ' null. That is why it is read through IkkeNull below.
    sSQL = "SELECT RefTBID, T.SID AS TraumeSID FROM Journal AS J LEFT JOIN rptEndo AS T ON J.RefTBID = T.ID WHERE Kode IN (" & 22805 & ") AND J.PID = " & GLBPID
    rs = New ADODB.Recordset

    rs.Open(sSQL, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
    If rs.EOF = False Then
      While rs.EOF = False

        If (rs.Fields("RefTBID").Value <> 0) Then
          With rs.Fields("RefTBID")
            iRefTBID = .Value
            iTraumeSID = IkkeNull(rs.Fields("TraumeSID").Value)
            ' Auto-print is always on here. The general epicrisis routine reads this flag from a
            ' setting instead.
            bAutoPrint = True
            PrintEndo(iRefTBID, iTraumeSID, bAutoPrint)
          End With
        End If

        rs.MoveNext()
      End While
    End If

    rs.Close()
    rs = Nothing
  End Sub

  Private Sub PrintEpicrisisEndo()
    Dim sSQL As String
    Dim rs As ADODB.Recordset

    sSQL = "SELECT RefTBID FROM Journal WHERE Kode IN (22801) AND PID = " & GLBPID
    rs = New ADODB.Recordset

    rs.Open(sSQL, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
    If rs.EOF = False Then
      While rs.EOF = False

        ' Each row reads the shared default instance, and it is cleared after the click. Because
        ' of this, the next row does not reuse the form instance that was just printed.
        Dim FrmRptEndo As frm_rptEndo = frm_rptEndo.DefInstance

        FrmRptEndo.ID = rs.Fields("RefTBID").Value
        FrmRptEndo.cmdOK.PerformClick()

        frm_rptEndo.DefInstance = Nothing

        rs.MoveNext()
      End While
    End If

    rs.Close()
    rs = Nothing
    GLBLong = 0
    GLBEndoID = Nothing

  End Sub

  Public Sub PrintReferrals()

    Dim sSQL As String
    Dim rs As ADODB.Recordset
    ' Matches two Journal codes, 22100 and 29399. A row with code 29399 sets oKode on the HenvNy
    ' object. For code 22100 oKode keeps whatever value the new object starts with.
    sSQL = "SELECT Kode, RefTBID FROM Journal WHERE Kode IN (" & 22100 & ", " & 29399 & ") AND PID = " & GLBPID
    rs = New ADODB.Recordset
    rs.Open(sSQL, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
    If rs.EOF = False Then
      While rs.EOF = False
        Dim oHenvNy As New HenvNy
        If rs.Fields("kode").Value = CShort(29399) Then
          oHenvNy.oKode = 29399
        End If
        ' IkkeNullInteger guards against a null RefTBID before the ID is assigned. LoadInfo must
        ' run after ID is set and before the OK click, so the click acts on the loaded referral.
        oHenvNy.ID = IkkeNullInteger(rs.Fields("RefTBID").Value)
        oHenvNy.LoadInfo()
        oHenvNy.OKPB.PerformClick()
        oHenvNy = Nothing
        rs.MoveNext()
      End While
    End If

    rs.Close()
    rs = Nothing
    GLBLong = 0
    GLBString = ""

  End Sub


  Private Sub PrintTraumaSchemeCompleted()
    Dim sSQL As String
    Dim rs As ADODB.Recordset

    sSQL = "SELECT RefTBID FROM Journal WHERE Kode IN (" & 24401 & ") AND PID = " & GLBPID
    rs = New ADODB.Recordset
    rs.Open(sSQL, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
    If rs.EOF = False Then
      While rs.EOF = False

        ' Zero references are skipped. The form is taken from DefInstance and cleared after
        ' printing, the same pattern used in PrintTraumaSchemeDiagnosis.
        If (rs.Fields("RefTBID").Value <> 0) Then

          Dim FrmTraumU As frm_TraumeU = frm_TraumeU.DefInstance

          FrmTraumU.ID = rs.Fields("RefTBID").Value
          FrmTraumU.cmdPrint.PerformClick()

          frm_TraumeU.DefInstance = Nothing
        End If

        rs.MoveNext()
      End While
    End If

    rs.Close()
    rs = Nothing

  End Sub

  Private Sub PrintTraumaSchemeDiagnosis()
    Dim sSQL As String
    Dim rs As ADODB.Recordset

    sSQL = "SELECT RefTBID FROM Journal WHERE Kode IN (" & 12101 & ") AND PID = " & GLBPID
    rs = New ADODB.Recordset
    rs.Open(sSQL, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
    If rs.EOF = False Then
      While rs.EOF = False

        If (rs.Fields("RefTBID").Value <> 0) Then

          Dim FrmTraumD As frm_TraumeD = frm_TraumeD.DefInstance

          FrmTraumD.ID = rs.Fields("RefTBID").Value
          FrmTraumD.cmdPrint.PerformClick()

          frm_TraumeD.DefInstance = Nothing
        End If

        rs.MoveNext()
      End While
    End If

    rs.Close()
    rs = Nothing

  End Sub

  Public Sub PrintTraumaScheme()
    ' Runs in a fixed order: all diagnosis schemes (code 12101) print first, then all completed
    ' schemes (code 24401).
    PrintTraumaSchemeDiagnosis()
    PrintTraumaSchemeCompleted()

  End Sub
  Public Sub PrintPatientInfo()
    Dim barnName As String = ""
    Dim objRelative(4) As String
    Dim objGuardian As IPatientSimple
    Dim contClass As ICustomerSimple
    Dim rpt As New rptPatientInfo

    ' The same DataSimple object is used both as the customer view, for EconomicResp_ID, and as
    ' the patient view, for the guardian fields used further down.
    contClass = PasVelgSimple(objPas.ActorID).DataSimple
    objGuardian = contClass
    ' The wait cursor covers the database lookups below. It is restored just before PrintReport is
    ' called.
    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

    With rpt
      .lblPatNo.Text = CStr(objPas.Code1)
      .lblName.Text = objPas.PasENavn & " " & objPas.PasFNavn
      .lblAddress.Text = objPas.PasAdr1
      .lblAddress2.Text = objPas.PasAdr2
      .lblEmail.Text = objPas.Email
      .lblZip.Text = objPas.PasPostNr
      .lblRegDate.Text = VB6.Format(objPas.RegDato, "Short Date")
      .chkWaitingList.Checked = PatOnWaitingList(objPas.ActorID)
      .chkShortNotice.Checked = PatShortNotice(objPas.ActorID)
      .chkAnaesthesia.Checked = (objPas.OnskerAnestesi = True)

      .chkRelative.Checked = contClass.EconomicResp_ID > 0
      .chkDeceased.Checked = (objPas.PasientDod = True)
      .chkMoved.Checked = (objPas.PasientSluttet = True)

      ' The subscription box is set from AID, but when OpusLang is 0 the next line overwrites it
      ' with the SpecialDisease flag.
      .chkSubscription.Checked = objPas.AID <> Nothing
      ' for tannpleiere skal vi skrive "i stedet for AID
      If OpusLang = 0 Then .chkSubscription.Checked = objPas.SpecialDisease = True
      .chkCompensation.Checked = (objPas.SpecialDisease = True)

      ' Looks up the social security office number through a parameterized query. It takes the
      ' first MainActor/CustomerActor row with actorType -3 whose customerNo equals PasFKNr. If no
      ' row matches, lblFKNo keeps its design-time text.
      If objPas.PasFKNr <> "" Then
        Dim oParams As New List(Of SqlParameter)
        oParams.Add(New SqlParameter("@customerNo", objPas.PasFKNr))
        Dim oRs As DataSet = DA.DatabaseFactory.ExecuteDataSet("SELECT Top 1 SocialSecurityOfficeNo FROM MainActor MA, CustomerActor CA WHERE MA.ActorID = CA.ActorID AND actorType = -3 AND customerNo = @customerNo", Nothing, oParams, Nothing, 30, CommandType.Text)
        If oRs.Tables(0).Rows.Count > 0 Then
          .lblFKNo.Text = oRs.Tables(0).Rows(0)("SocialSecurityOfficeNo").ToString()
        End If
      End If

      ' And binds tighter than Or, so this reads as (Utg1 = 2 And Utg2 = 0) Or Utg1 = 6. For
      ' example, Utg1 = 2 with Utg2 = 1 hides GroupFooter1, while Utg1 = 6 shows it whatever Utg2
      ' is.
      If objNet.Utg1 = 2 And objNet.Utg2 = 0 Or objNet.Utg1 = 6 Then
        If objPas.Klasse <> "" Then
          .lblClass.Text = objPas.Klasse
        Else
          .lblClassCaption.Visible = False
        End If
        If objPas.KretsID > 0 Then
          .lblSchool.Text = CStr(sqlGet("SELECT Tekst FROM Skolekretser WHERE Nr = " & objPas.KretsID, True, Nothing))
        Else
          .lblSchoolCaption.Visible = False
        End If
        .lblCategory.Text = objPas.GetGruppe(objPas.PasFDato, Now)
        ' Even in the allowed configurations, the footer is hidden when category, class and school
        ' all come out empty.
        If .lblCategory.Text = "" And .lblClass.Text = "" And .lblSchool.Text = "" Then
          .GroupFooter1.Visible = False
        End If
      Else
        .GroupFooter1.Visible = False
      End If

      ' An unset date such as Date.MinValue converts to an OLE Automation value of 0. In that case
      ' the free-card footer is hidden rather than printing an empty validity date.
      If CDbl(objPas.PasFKDato.ToOADate) > 0 Then
        .lblValid.Text = CStr(objPas.PasFKDato)
        .lblFreeCard.Text = objPas.PasFreePrescriptionCardNo
      Else
        .GroupFooter2.Visible = False
      End If

      If objPas.DivNotat <> "" Then
        .txtNotes.Text = objPas.DivNotat
      Else
        .GroupFooter3.Visible = False
      End If

      If objPas.PasGNavn <> "" Then
        .lblSurname.Text = objPas.PasGNavn
      Else
        .lblSurnameCaption.Visible = False
      End If

      If objPas.PasPostNr <> "" Then
        ' Overwrites the plain postal code assigned earlier with the code plus the place name. The
        ' municipality uses Kommune when it is present. Otherwise the code and the name are each
        ' looked up separately by postal number. Quotes are doubled so the values stay valid SQL
        ' literals.
        .lblZip.Text = objPas.PasPostNr & " " & objPas.PasPostSted
        If objPas.Kommune <> "" Then
          .lblMunicipality.Text = objPas.Kommune & " " & sqlGet("SELECT KommuneNavn FROM Postadresseregister WHERE Kommunekode = '" & Replace(objPas.Kommune, "'", "''") & "'", True, Nothing)
        Else
          .lblMunicipality.Text = sqlGet("SELECT Kommunekode FROM Postadresseregister WHERE postnr = '" & Replace(objPas.PasPostNr, "'", "''") & "'", True, Nothing) & " " & sqlGet("SELECT KommuneNavn FROM Postadresseregister WHERE postnr = '" & Replace(objPas.PasPostNr, "'", "''") & "'", True, Nothing)
        End If
      ElseIf objPas.Kommune <> "" Then
        .lblMunicipality.Text = objPas.Kommune & " " & sqlGet("SELECT KommuneNavn FROM Postadresseregister WHERE Kommunekode = '" & Replace(objPas.Kommune, "'", "''") & "'", True, Nothing)
      End If

      barnName = ""
      ' barnName is reused as a scratch builder for each text block below. A separator ", " is
      ' added only when something non-blank comes before it. For example, private phone "111", an
      ' empty work phone and mobile "222" give "111, 222".
      barnName = objPas.PasTlfPrivat
      If objPas.PasTlfArbeid <> "" Then
        If Trim(barnName) <> "" Then barnName = barnName & ", "
        barnName = barnName & objPas.PasTlfArbeid
      End If
      If objPas.PhoneMobile <> "" Then
        If Trim(barnName) <> "" Then barnName = barnName & ", "
        barnName = barnName & objPas.PhoneMobile
      End If
      If objPas.PhoneFax <> "" Then
        If Trim(barnName) <> "" Then barnName = barnName & ", "
        barnName = barnName & objPas.PhoneFax
      End If
      .lblTel.Text = barnName
      ' objRelative holds five lines for the report. Slot 0 is the occupation/workplace text,
      ' slots 1 and 2 are guardian 1's name with phones and then address, and slots 3 and 4 are
      ' the same for guardian 2. SetArray receives all five, and empty ones stay empty strings.
      objRelative(0) = objPas.YrkeArbeidssted

      barnName = ""
      If objGuardian.Guardian1DisplayedName <> "" Then
        barnName = objGuardian.Guardian1DisplayedName
      End If
      If objGuardian.Guardian1PhoneHome <> "" Then
        If Trim(barnName) <> "" Then barnName = barnName & ", "
        barnName = barnName & LoadResString(4868) & ": " & objGuardian.Guardian1PhoneHome
      End If
      If objGuardian.Guardian1PhoneWork <> "" Then
        If Trim(barnName) <> "" Then barnName = barnName & ", "
        barnName = barnName & LoadResString(4867) & ": " & objGuardian.Guardian1PhoneWork
      End If
      objRelative(1) = barnName

      barnName = ""
      If objGuardian.Guardian1Address1 <> "" Then
        barnName = objGuardian.Guardian1Address1
      End If
      If objGuardian.Guardian1Address2 <> "" Then
        If Trim(barnName) <> "" Then barnName = barnName & ", "
        barnName = barnName & objGuardian.Guardian1Address2
      End If
      If objGuardian.Guardian1PostalCode <> "" Then
        If Trim(barnName) <> "" Then barnName = barnName & ", "
        ' The postal place name comes from Postadresseregister using the guardian's postal code.
        ' If no row is found, only the code and a trailing space are shown.
        barnName = barnName & objGuardian.Guardian1PostalCode & " " & sqlGet("SELECT Poststedsnavn FROM Postadresseregister WHERE postnr = '" & Replace(objGuardian.Guardian1PostalCode, "'", "''") & "'", True, Nothing)
      End If
      objRelative(2) = barnName

      barnName = ""
      If objGuardian.Guardian2DisplayedName <> "" Then
        barnName = objGuardian.Guardian2DisplayedName
      End If
      If objGuardian.Guardian2PhoneHome <> "" Then
        If Trim(barnName) <> "" Then barnName = barnName & ", "
        barnName = barnName & LoadResString(4868) & ": " & objGuardian.Guardian2PhoneHome
      End If
      If objGuardian.Guardian2PhoneWork <> "" Then
        If Trim(barnName) <> "" Then barnName = barnName & ", "
        barnName = barnName & LoadResString(4867) & ": " & objGuardian.Guardian2PhoneWork
      End If
      objRelative(3) = barnName

      barnName = ""
      If objGuardian.Guardian2Address1 <> "" Then
        barnName = objGuardian.Guardian2Address1
      End If
      If objGuardian.Guardian2Address2 <> "" Then
        If Trim(barnName) <> "" Then barnName = barnName & ", "
        barnName = barnName & objGuardian.Guardian2Address2
      End If
      If objGuardian.Guardian2PostalCode <> "" Then
        If Trim(barnName) <> "" Then barnName = barnName & ", "
        barnName = barnName & objGuardian.Guardian2PostalCode & " " & sqlGet("SELECT Poststedsnavn FROM Postadresseregister WHERE postnr = '" & Replace(objGuardian.Guardian2PostalCode, "'", "''") & "'", True, Nothing)
      End If
      objRelative(4) = barnName


      .SetArray(objRelative)


      ' The provider name is printed unless GlbSuperBin is set, in which case the caption is
      ' hidden as well.
      If Not GlbSuperBin Then
        .lblProvider.Text = objPas.WorkerName
      Else
        .lblProviderCaption.Visible = False
      End If



      ' IniWorker must run first so that the six header lines and the logo come from the worker
      ' and clinic in pubWID and pubCID.
      WkrPrint.IniWorker(pubWID, pubCID)
      .C1.Text = WkrPrint.PrintLine_Renamed(1)
      .C2.Text = WkrPrint.PrintLine_Renamed(2)
      .C3.Text = WkrPrint.PrintLine_Renamed(3)
      .C4.Text = WkrPrint.PrintLine_Renamed(4)
      .C5.Text = WkrPrint.PrintLine_Renamed(5)
      .C6.Text = WkrPrint.PrintLine_Renamed(6)
      .Logo.Image = WkrPrint.LogoType

      ' The identity line is filled only when a birth date exists. For OpusLang 1 to 4 with a
      ' personal number, CreatePersonalNumber builds the value. In every other case the plain
      ' birth date is printed under the birth-date caption.
      If objPas.PasFDato > Date.MinValue Then
        Select Case OpusLang
          Case 1, 2, 3, 4
            If objPas.PasPersNr <> "" Then
              .lblSSN.Text = CreatePersonalNumber(objPas.PasFDato, objPas.PasPersNr, True, True)
              .lblSSNCaption.Text = LoadResString(555) ' Personnummer:
            Else
              .lblSSN.Text = CStr(objPas.PasFDato)
              .lblSSNCaption.Text = LoadResString(556) ' Fødselsdato:
            End If

          Case Else
            .lblSSN.Text = CStr(objPas.PasFDato)
            .lblSSNCaption.Text = LoadResString(556) ' Fødselsdato:
        End Select
      End If

      System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
      PrintUI.PrintReport(rpt, PrintType.GENERAL)

    End With 'rpt
    rpt = Nothing
  End Sub


  Public Sub PrintJourn()
    ' Sets the journal form's options in code instead of through its UI. Practitioner option 2,
    ' selection option 0, both checkboxes and all six line categories are chosen. Row-selection
    ' checking is turned off, then PrintJournal runs as a non-web print and the form is closed.
    Dim rptJournal1 As New frm_rptJournal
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
    rptJournal1.Close()
  End Sub



  Private Sub PrintEpicrisisGeneral()
    Dim sSQL As String
    Dim rs As ADODB.Recordset
    Dim oSetting As OpusSetting
    Dim iRefTBID As Integer
    Dim iPerioSID As Integer
    Dim bAutoPrint As Boolean

    ' The LEFT JOIN with Perio supplies an optional PerioSID for each Journal row with code 22803.
    ' A null value is read through IkkeNull.
    sSQL = "SELECT RefTBID, P.SID as PerioSID FROM Journal AS J LEFT JOIN Perio AS P ON J.RefTBID = P.ID WHERE Kode IN (" & 22803 & ") AND J.PID = " & GLBPID
    rs = New ADODB.Recordset

    rs.Open(sSQL, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
    If rs.EOF = False Then
      While rs.EOF = False

        ' The integer result is used as a condition, so any nonzero RefTBID counts as true and 0
        ' skips the row.
        If (IkkeNullInteger(rs.Fields("RefTBID").Value)) Then
          oSetting = New OpusSetting(False)
          iRefTBID = rs.Fields("RefTBID").Value
          iPerioSID = IkkeNull(rs.Fields("PerioSID").Value)
          ' Unlike the trauma routine, auto-print here follows the stored epicrisis setting. A new
          ' OpusSetting is created for each row.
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
    ' Prints the three epicrisis kinds in a fixed order: endo (22801), general (22803), then
    ' trauma (22805).
    PrintEpicrisisEndo()
    PrintEpicrisisGeneral()
    PrintEpicrisisTrauma()
  End Sub

  Public Sub PrintPUL()
    ' Runs every printout one after another in this order. A failure in an earlier routine stops
    ' the later ones, and the completion message appears only after all routines and the
    ' perio-chart print have returned.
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
