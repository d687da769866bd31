#Region " Imports "
Option Strict Off
Option Explicit On

Imports log4net
Imports System.IO
Imports OPUS.UI.General
Imports Microsoft.VisualBasic.Compatibility.VB6

#End Region


Partial Public Module Svensk

#Region " Public Methods "




    ''' <summary>
    ''' Testar om DGXL finns installat på maskinen
    ''' </summary>
    ''' <returns>true = existerar</returns>
    ''' <remarks></remarks>
    <DebuggerStepThrough()>
    Public Function TestDGXL() As Boolean
        Dim obj As Object = Nothing
        Dim bReturn As Boolean = False
        Try
            ' Failure to create the object means the DGXL class is not available, and the function
            ' returns False.
            obj = CreateObject("DGXL.DgxlConnector")
        Catch
            obj = Nothing
        End Try
        If IsNothing(obj) = False Then
            bReturn = True
        End If
        ' The object is only a presence probe; it is dropped and a collection is forced so its
        ' wrapper does not linger.
        obj = Nothing
        GC.Collect()
        Return bReturn
    End Function




    ''' <summary>
    ''' Användas för att fördela division om information från folkrätt måste användas tex. 80% nedsatt arbetsförmåga
    ''' </summary>
    ''' <param name="cbo">Combobox objekt, som innehåller divisionskoden</param>
    ''' <param name="bUseEmpty">Lägger man till en tom post i listan?</param>
    ''' <param name="intType">1 = Endast 1,5,6+ division,2 = 3 första</param>
    ''' <remarks></remarks>
    Public Sub FillcboSVDivision(ByRef cbo As System.Windows.Forms.ComboBox, ByVal bUseEmpty As Boolean, Optional ByVal intType As Short = 0)
        ' ItemData carries the category code, not the list position: Normal=1, 50..79%=2,
        ' 15..49%=3, TVRB=4, TFB=5, 65+=6, Sysselsättningsstöd=7. Callers must read ItemData,
        ' since positions differ between types. bUseEmpty only takes effect in the default type.
        Dim intInd As Integer
        With cbo

            .Items.Clear()
            Select Case intType
                Case 1
                    intInd = .Items.Add("Normal")
                    SetItemData(cbo, intInd, 1)
                    intInd = .Items.Add(UpgradeSupport.LoadResString(3149)) 'Folkrätt 50..79%
                    SetItemData(cbo, intInd, 2)
                    intInd = .Items.Add(UpgradeSupport.LoadResString(3148)) 'Folkrätt 15..49%
                    SetItemData(cbo, intInd, 3)
                    intInd = .Items.Add(UpgradeSupport.LoadResString(3144)) 'TFB
                    SetItemData(cbo, intInd, 5)
                    intInd = .Items.Add(UpgradeSupport.LoadResString(3142)) 'Sysselsättningsstöd
                    SetItemData(cbo, intInd, 7)

                    'Tidigare 65+ samman med 65..79.99%
                    If DateDiff(DateInterval.Day, #7/1/2002#, Today) >= 0 Then
                        intInd = .Items.Add("65+")
                        SetItemData(cbo, intInd, 6)
                    End If

                Case 2
                    intInd = .Items.Add("Normal")
                    SetItemData(cbo, intInd, 1)
                    intInd = .Items.Add(UpgradeSupport.LoadResString(3149)) 'Folkrätt 50..79%
                    SetItemData(cbo, intInd, 2)
                    intInd = .Items.Add(UpgradeSupport.LoadResString(3148)) 'Folkrätt 15..49%
                    SetItemData(cbo, intInd, 3)

                Case Else
                    If bUseEmpty = True Then
                        intInd = .Items.Add("")
                        SetItemData(cbo, intInd, 0)
                    End If
                    intInd = .Items.Add("Normal")
                    SetItemData(cbo, intInd, 1)
                    intInd = .Items.Add(UpgradeSupport.LoadResString(3149)) 'Folkrätt 50..79%
                    SetItemData(cbo, intInd, 2)
                    intInd = .Items.Add(UpgradeSupport.LoadResString(3148)) 'Folkrätt 15..49%
                    SetItemData(cbo, intInd, 3)
                    intInd = .Items.Add(UpgradeSupport.LoadResString(3144)) 'TFB
                    SetItemData(cbo, intInd, 5)
                    intInd = .Items.Add(UpgradeSupport.LoadResString(3147)) 'TVRB
                    SetItemData(cbo, intInd, 4)
            End Select

        End With
    End Sub


    ''' <summary>
    ''' Användas för att fördela debitering om information från folkrätt ska användas
    ''' </summary>
    ''' <param name="cbo">Combobox objekt, som innehåller debitering</param>
    ''' <param name="intType">1 = sekundär faktura</param>
    ''' <remarks></remarks>
    Public Sub FillcboSVDebitering(ByRef cbo As System.Windows.Forms.ComboBox, Optional ByVal intType As Short = 0)
        ' Type 1 lists only codes 0 and 1, so each payer keeps the same ItemData code in both
        ' lists.
        Dim intInd As Integer

        With cbo
            .Items.Clear()

            Select Case intType
                Case 1
                    intInd = .Items.Add(UpgradeSupport.LoadResString(3152)) 'Försäkringskassa (OBS )
                    SetItemData(cbo, intInd, 0)
                    intInd = .Items.Add(UpgradeSupport.LoadResString(3153)) 'Patient
                    SetItemData(cbo, intInd, 1)

                Case Else
                    intInd = .Items.Add(UpgradeSupport.LoadResString(3152)) 'Försäkringskassa (OBS )
                    SetItemData(cbo, intInd, 0)
                    intInd = .Items.Add(UpgradeSupport.LoadResString(3153)) 'Patient
                    SetItemData(cbo, intInd, 1)
                    intInd = .Items.Add(UpgradeSupport.LoadResString(3154)) 'Omyndighetsverksamhet
                    SetItemData(cbo, intInd, 2)
                    intInd = .Items.Add(UpgradeSupport.LoadResString(3155)) 'Socialdepartementet
                    SetItemData(cbo, intInd, 3)
                    intInd = .Items.Add(UpgradeSupport.LoadResString(3156)) 'Landstinget
                    SetItemData(cbo, intInd, 4)
                    intInd = .Items.Add(UpgradeSupport.LoadResString(3157)) 'Rikstrafiken
                    SetItemData(cbo, intInd, 5)
                    intInd = .Items.Add(UpgradeSupport.LoadResString(3158)) 'Egenfakturering patient
                    SetItemData(cbo, intInd, 6)
            End Select

        End With

    End Sub


    ''' <summary>
    ''' Returnerar division för TVR räkningen
    ''' </summary>
    ''' <param name="dtmDate">Datum för räkning</param>
    ''' <returns>1=pension, 2=folkrätt 50..79%, 3=folkrätt 15..49%, 4=normal, 5=tfb, 7=sysselsättningsstöd</returns>
    ''' <remarks>Men inte bygga på den här, dåligt.....</remarks>
    Public Function TVRFordelningsKategori(ByVal dtmDate As Date) As Short

        ' Later steps overwrite earlier ones. The default is 1, SikringsType1 takes precedence
        ' over the special-disease and age checks, and only then do the card and AID checks apply.
        TVRFordelningsKategori = 1

        If objPas.SikringsType1 <> 0 Then
            TVRFordelningsKategori = DataKonv.IkkeNullTall(objPas.SikringsType1)
        ElseIf objPas.SpecialDisease Then
            TVRFordelningsKategori = 5
        ElseIf TVRAldersKategori(objPas.PasFDato, dtmDate) = 1 Then
            TVRFordelningsKategori = 4
        End If

        'Kolla efter folkräkningkort
        If objPas.PasFKDato.ToOADate > 0 And ((objPas.PasFreePrescriptionCardNo.Trim() <> "") Or objPas.CertificateNr.Trim() <> "") Then
            TVRFordelningsKategori = 2

            'Kolla ifall pensionen börjar senare
            If dtmDate >= objPas.PasFKDato And objPas.PasFKDatoEnd.Year < 1902 Then
                TVRFordelningsKategori = 2
            End If
        End If

        ' Checked last, so a non-zero AID wins over every earlier rule.
        If objPas.AID <> 0 Then TVRFordelningsKategori = 2

    End Function


    ''' <summary>
    ''' Godkänd fakturerbar huvudtaxa
    ''' </summary>
    ''' <param name="lngRate">Taxekod</param>
    ''' <returns>True=OK False=Fel</returns>
    ''' <remarks>För PMO och HMV samt ST och specialtecken utanför 854-859 och 886-889 måste
    ''' man kolla innan man sparar...</remarks>
    Public Function ValidTVR65Rate(ByVal lngRate As Integer) As Boolean

        ' Only 0, 77 and 881 to 894 inclusive are rejected; every other value, negatives included,
        ' is accepted.
        Select Case lngRate
            Case 0 : Return False                                       'Tom och ingen debitering
            Case 77, 881 To 894 : Return False                          'ST och specialtecken
            Case Else : Return True
        End Select

    End Function



    ''' <summary>
    ''' Men inte bygga på den här, dåligt.....
    ''' </summary>
    ''' <param name="dtmTVRMade"></param>
    ''' <param name="dtmPasDateOfBirth"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function SendToFK65(dtmTVRMade As Date, dtmPasDateOfBirth As Date) As Boolean

        ' True only when the TVR date is on or after the cut-off and strictly after 1 January of
        ' the year the patient turns 65. The day of birth is ignored. For birth year Y, a TVR
        ' dated 1 January of Y+65 gives False and the next day gives True.
        If DateDiff(DateInterval.Day, DataKonv.MakeDate("2002", "07", "01"), dtmTVRMade) >= 0 Then
            If DateDiff(DateInterval.Day, dtmTVRMade _
              , DateAdd(DateInterval.Year, 65, DataKonv.MakeDate(Year(dtmPasDateOfBirth), "01", "01"))) < 0 Then

                SendToFK65 = True
            End If
        End If

    End Function

#Region " Visa "

#End Region

#End Region

    ''' <summary>
    ''' Beräkna ersättningsbelopp
    ''' </summary>
    ''' <param name="FDato">Patienten's födelsedatum</param>
    ''' <param name="vntHon">Arvode</param>
    ''' <param name="vntFKHon">Hel ersättningsbelopp</param>
    ''' <param name="vntFKHon2">FV ersättning vid borgen</param>
    ''' <param name="bForhojdErs">Ej bygelkomplettering false=Hel ersättning</param>
    ''' <param name="vntAtg">Åtgärd (koden)</param>
    ''' <param name="bFake">Fake ej godkändfakturerbar åtgärd true=Hel ersättning</param>
    ''' <param name="dBas">Returnerar huvuddel av ersättningsbelopp.
    ''' Med proteskostnadsgaranti = Hel ersättning
    ''' Med individuell fördelning = Proteskostnadsgarantins ersättning
    ''' </param>
    ''' <param name="dProt">Returnerar tilläggsdel av ersättningsbelopp.
    ''' Med proteskostnadsgaranti = Ej använd
    ''' Med individuell fördelning = Hel ersättning- Proteskostnadsgarantins ersättning
    ''' </param>
    ''' <param name="dProt65">Ersättning proteser för folkräkning 65+</param>
    ''' <param name="Dato">Datum för TVR räkningen</param>
    ''' <param name="strFordelning">F=Indivudierlla Ä=proteskostnadsgaranti P=Ingen fördelning NULL=Om ej kallad</param>
    ''' <param name="lngJrKode">Juridiskt kod</param>
    ''' <param name="lngNoOf">Antal beräkninar</param>
    ''' <param name="lngOrgKode">Organisations kod</param>
    ''' <param name="bProtetik">True ifall åtgärden är procetisk</param>
    ''' <remarks>Ny handledning TVR och ÖVFR från maj 2001</remarks>
    Public Sub TVRBasProtProt65(ByVal FDato As Object, ByVal vntHon As Object, ByVal vntFKHon As Object, ByVal vntFKHon2 As Object, _
                    ByVal bForhojdErs As Boolean, ByVal vntAtg As Object, ByVal bFake As Boolean, ByRef dBas As Double, ByRef dProt As Double, _
                    ByRef dProt65 As Double, ByVal Dato As Date, ByVal strFordelning As String, ByVal lngJrKode As Integer, ByVal lngNoOf As Integer, _
                    ByVal lngOrgKode As Integer, ByRef bProtetik As Boolean)

        Dim dHon As Double
        Dim dFKHon As Double
        Dim dFKHon2 As Double
        Dim lngAtg As Integer
        Dim lngAlderKat As Integer
        Dim lngJr As Integer

        ' A non-zero organisation code takes precedence over the legal code for the RateUsesNoOf
        ' lookup.
        If lngOrgKode = 0 Then
            lngJr = lngJrKode
        Else
            lngJr = lngOrgKode
        End If

        ' All outputs are reset first, so any path that sets nothing returns zero amounts and
        ' bProtetik False.
        bProtetik = False
        dBas = 0
        dProt = 0
        dProt65 = 0
        'Skicka in värden
        dHon = DataKonv.IkkeNullTall(vntHon)
        dFKHon = DataKonv.IkkeNullTall(vntFKHon)
        dFKHon2 = DataKonv.IkkeNullTall(vntFKHon2)
        lngAtg = DataKonv.IkkeNullTall(vntAtg)

        'Rutinen ska ta hand om äldre och yngre då åtgärden registrerades innan 2002
        lngAlderKat = TVRAldersKategori(FDato, Dato)
        Select Case lngAlderKat
            Case 1 'Yngre
                ' Only insurance types 1 (base) and 2 (prosthetic) produce amounts; any other type
                ' leaves all outputs at zero.
                Select Case TVRGetTypeOfInsurance(lngAtg, Dato, strFordelning)
                    Case 1
                        ' Baserior
                        If strFordelning = "F" Then
                            dBas = dFKHon
                        End If
                    Case 2
                        ' Protetik
                        If bFake And bForhojdErs Then
                            dBas = dFKHon2
                        Else
                            Select Case lngAtg
                                ' 681 and 682 are not calculated here: dProt stays 0 and bProtetik
                                ' False.
                                Case 681, 682
                                    dProt = 0 'Inte regna ut
                                    bProtetik = False
                                Case Else
                                    dProt = dFKHon2
                                    bProtetik = True
                            End Select
                        End If
                End Select
            Case Else  '2              2=Äldre 3=Folkräkningskort 4=Annan vara 5=TFB Ingen för yngre 6=SU
                Select Case TVRGetTypeOfInsurance(lngAtg, Dato, strFordelning)
                    Case 1
                        ' Baserior Med proteskostnadsgaranti = Hel ersättning
                        If lngAtg = 99 Then   'Biotisk terapi
                            ' Code 99 gets 60 % of the fee, rounded to a whole number by CInt. A
                            ' fee of 1234 gives 740.4, which becomes 740.
                            dBas = CInt(dHon * 60 / 100)
                        ElseIf bForhojdErs Then     'Andra som ej är godkända fakturerbara åtgärder och använder ingen fördelning
                            dBas = dFKHon2
                        Else
                            Select Case lngAlderKat
                                Case 3 'Äldre och protetik
                                    'Ingen fördelning finns bara Äldre, kontrollera om proteskostnadsgaranti används eller individuell
                                    If strFordelning = "F" Then
                                        dBas = dFKHon
                                    Else
                                        Select Case lngAtg
                                            ' Codes 11 and 12 leave dBas at 0 unless distribution
                                            ' is "F".
                                            Case 11, 12  'Module I eller II
                                            Case Else
                                                dBas = dFKHon
                                        End Select
                                    End If
                                Case 4
                                    '2002==>Allihopa använder nu TVR65+ uträknigsmetod
                                    If strFordelning = "Ä" Then 'Proteskostnadsgaranti
                                        Select Case lngAtg
                                            Case 11, 12, 91 To 98 'Detta betyder att de som är födda 1937 och tidigare använder inte
                                                'TVR 65+ metoden
                                                dBas = dFKHon
                                            Case Else

                                                If JOURNAL1.RateUsesNoOf(lngJr) Then

                                                    If lngNoOf > 1 Then
                                                        Dim dTempAmount As Double
                                                        dTempAmount = dFKHon / lngNoOf
                                                        ' Rounded per unit before multiplying back, so the
                                                        ' total is a whole number of rounded unit amounts.
                                                        ' With dFKHon 300 and 4 units: 300 / 4 = 75, 75 *
                                                        ' 1.5 = 112.5 is rounded, then multiplied by 4. This
                                                        ' can differ from rounding 450 once. A count of 0 or
                                                        ' 1 takes the single branch, so there is no division
                                                        ' by zero.
                                                        dBas = DataKonv.RoundOffAmount((dTempAmount * 1.5), OpusRoundingOffToNearest.Penny1) * lngNoOf
                                                    Else
                                                        dBas = DataKonv.RoundOffAmount((dFKHon * 1.5), OpusRoundingOffToNearest.Penny1)
                                                    End If

                                                Else

                                                    dBas = DataKonv.RoundOffAmount((dFKHon * 1.5), OpusRoundingOffToNearest.Penny1)

                                                End If
                                        End Select
                                    ElseIf strFordelning = "F" Then  'Individuell fördelning
                                        dBas = dFKHon
                                    Else
                                        'Användas från 1997-06-01
                                        Select Case lngAtg
                                            Case 11, 12  'Module I eller II
                                                'Detta betyder att de som är födda 1932 och tidigare
                                                '               använder inte
                                                'TVR 65+ metoden
                                            Case Else
                                                dBas = dFKHon
                                        End Select
                                    End If
                                Case Else  '3 Ingen Folkräkningskort
                                    dBas = dFKHon
                            End Select
                        End If
                    Case 2

                        '3 Folkräkningskort
                        '4 Annan vara 
                        '5 TFB Ingen för yngre
                        '6 SU
                        If bFake And bForhojdErs Then '--> Andra som ej är godkända fakturerbars åtgärder och använder ingen fördelning
                            dBas = dFKHon2
                        ElseIf (lngAlderKat = 4) And (strFordelning = "Ä") Then
                            ' Protetik
                            Select Case lngAtg
                                ' Category 4 under proteskostnadsgaranti puts the amount in
                                ' dProt65 instead of dProt. 681/682 take dFKHon2 and all other
                                ' codes take the full fee dHon.
                                Case 681, 682
                                    dProt65 = dFKHon2
                                    bProtetik = True
                                Case Else
                                    dProt65 = dHon
                                    bProtetik = True
                            End Select

                        Else
                            Select Case lngAtg
                                Case 681, 682
                                    dProt = 0 'Inte regna ut
                                    bProtetik = False
                                Case Else
                                    dProt = dFKHon2
                                    bProtetik = True
                            End Select
                        End If
                End Select
        End Select

    End Sub

    ''' <summary>
    ''' Starta DGXL
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub StartDGXL(ByVal handle As Integer)

        Dim strHwnd As String = ""              'Windows Handle
        Dim strPersNr As String = ""
        Dim strFNamn As String = ""             'Namn
        Dim strENamn As String = ""
        Dim strFodelseDag As String = ""          'Födelsedatum
        Dim strPK As String = ""                'Kön
        Dim strTNFNamn As String = ""           'Förnamn på tandläkare
        Dim strTNENamn As String = ""           'Efternamn på tandläkare
        Dim strVDKart1 As String = ""           'Kallande datum
        Dim strPostNr As String = ""            'Postnummer
        Dim strPostAdr As String = ""           'Postort
        Dim strAdress As String = ""            'Adress
        Dim strTelefonHem As String = ""        'Hem telefon
        Dim strTelefonArb As String = ""        'Arbetstelefon
        Dim strAKDatum As String = ""           'Datum då kort registreras
        Dim objDGXL As Object = Nothing         'DGXL Objekt
        Dim objAPP As Object = Nothing          'DGXL App

        'Är patient vald?
        On Error Resume Next
        If objPas.PasENavn = "" Then
            UserMessage.ShowWarning("Välj patient innan du forsöker starta DentiGroup")
            Exit Sub
        End If

        'Att göra ett objekt i minnet för DentiGroup
        objDGXL = CreateObject("DGXL.DgxlConnector")
        If IsNothing(objDGXL) Then
            UserMessage.ShowWarning("Kunde inte starta DentiGroup")
            Exit Sub
        End If

        On Error GoTo ErrorHandler

        'Start DentiGroup
        objAPP = objDGXL.DgXlApp
        ' The window handle is passed to DGXL as a string.
        strHwnd = handle

        'Patientuppgifter
        If objPas.PasFDato <> #12:00:00 AM# Then
            strPersNr = SkapaPnr(objPas.PasFDato, objPas.PasPersNr, False, True)
        Else
            strPersNr = ""
        End If

        ' Names are cut to at most 40 characters; shorter names pass unchanged.
        strFNamn = Left(objPas.PasFNavn, 40)

        strENamn = Left(objPas.PasENavn, 40)

        If objPas.PasFDato <> #12:00:00 AM# Then
            strFodelseDag = Support.Format(objPas.PasFDato, "YYYYMMDD")
        Else
            strFodelseDag = ""
        End If

        ' Sex codes are sent swapped: 1 becomes "2", 2 becomes "1", and anything else, including
        ' 0, becomes "0".
        If objPas.Sex = 1 Then
            strPK = "2"
        ElseIf objPas.Sex = 2 Then
            strPK = "1"
        Else
            strPK = "0"
        End If

        'Uppgifter om tandläkaren som kallas
        Dim drTmp As OPUS.Data.Main.DSControlFiller.EmployeeRow
        ' WorkerID 0 or an unknown ID leaves the dentist names blank; on several matches the first
        ' row is used.
        If objPas.WorkerID <> 0 Then
            Dim aRows() As DataRow
            aRows = OPUS.Global.OpusGlobal.Instance.DSControlFiller.Employee.Select("ActorID = " & objPas.WorkerID)
            If aRows.Length <> 0 Then
                drTmp = aRows(0)
                strTNFNamn = drTmp.FirstName
                strTNENamn = drTmp.LastName
            End If
        End If
        ' The call date sent is always today.
        strVDKart1 = Support.Format(Now, "YYYYMMDD")

        'Adresser
        If objPas.PasPostNr <> "" Then
            ' Expects five digits with no space: "11122" becomes "111 22".
            strPostNr = Mid(objPas.PasPostNr, 1, 3) & " " & Mid(objPas.PasPostNr, 4, 2)
        Else
            strPostNr = ""
        End If
        strPostAdr = objPas.PasPostSted
        strAdress = objPas.PasAdr1
        strTelefonHem = objPas.PasTlfPrivat
        strTelefonArb = objPas.PasTlfArbeid
        ' Falls back to today when no registration date is stored.
        If objPas.RegDato <> #12:00:00 AM# Then
            strAKDatum = Support.Format(objPas.RegDato, "YYYYMMDD")
        Else
            strAKDatum = Support.Format(Now, "YYYYMMDD")
        End If


        'Lägga till i DentiGroup XL
        Dim bStatus As Boolean
        ' The arguments are positional in a late-bound call; their order must match what DGXL's
        ' Add expects.
        bStatus = objAPP.Add(strHwnd, _
            strPersNr, _
            strFNamn, _
            strENamn, _
            strFodelseDag, _
            strPK, _
            strTNFNamn, _
            strTNENamn, _
            strVDKart1, _
            strPostNr, _
            strPostAdr, _
            strAdress, _
            strTelefonHem, _
            strTelefonArb, _
            strAKDatum)

        ' A False return only warns; runtime errors go to VisErr instead.
        If bStatus = False Then
            UserMessage.ShowWarning("Kunde inte lägga till registrering i DentiGroup")
        End If


        Exit Sub

ErrorHandler:
        VisErr("StartDGXL")
        Exit Sub
    End Sub

    ''' <summary>
    ''' iStartMode 1 starts invoicing ("salj/") and 2 starts transfer ("over/"); any other value
    ''' does nothing. Errors are shown to the user, not raised.
    ''' </summary>
    Public Sub StartaEkonomiModul(ByVal iStartMode As Short, Optional ByVal isStartedFromElderix As Boolean = False)

        Dim s As String
        Dim bAppExeSieXML As Boolean = False

        ' Only the President economy type reads the SieXML flag; for other types it stays False,
        ' so only GlbUseKasseDagbok selects the in-process module.
        If UpgradeSupport.IsEconomyTypePresident Then

            ' Kontrollerar om exesökvägen finns i registret. Det finns ingen annan
            ' plats där programmet lagts in vid presidents installation
            Dim objAccount = New clsAccounts
            objAccount.GetByAccountingID(UpgradeSupport.pubCID)
            bAppExeSieXML = objAccount.SieXML
            objAccount = Nothing

        End If

        ' If the App Paths key is missing, regkey is Nothing and GetValue raises; that error is
        ' skipped and s stays Nothing, which VB compares equal to "", so the settings fallback
        ' below runs.
        On Error Resume Next
        Dim regkey As Microsoft.Win32.RegistryKey
        regkey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\App Paths\EvlevanLT.exe", False)
        s = regkey.GetValue("Path", "")
        regkey.Close()

        On Error GoTo ErrHandler
        If s = "" Then
            s = Microsoft.VisualBasic.GetSetting("Evlevan", "Startup", "AppFolder", "")
        End If

        ' Ensures exactly one backslash before the file name: "C:\Evlevan" and "C:\Evlevan\" both give
        ' "C:\Evlevan\evlevanLT.exe".
        If s <> "" Then
            If Microsoft.VisualBasic.Right(s, 1) = "\" Then
                s = s & "evlevanLT.exe"
            Else
                s = s & "\evlevanLT.exe"
            End If
        Else
            ' Last fallback is the Ekonomi folder under the program's own path.
            s = Microsoft.VisualBasic.Compatibility.VB6.Support.GetPath & "\Ekonomi\evlevanLT.exe"
        End If

        Select Case iStartMode
            Case 1 ' Faktura

                ' The argument is "salj/<CID>/<worker ID>", the same string used for the
                ' in-process call and as the exe command line. If neither condition holds and
                ' ProgRegn5 is False, nothing starts and no message is shown.
                If UpgradeSupport.GlbUseKasseDagbok Or (UpgradeSupport.IsEconomyTypePresident And bAppExeSieXML) Then
                    Opus.Kassa.Evlevan.Main("salj/" & UpgradeSupport.pubCID & "/" & MainOpus.pubIDWorker, UpgradeSupport.AdoCon, True, isStartedFromElderix)
                Else
                    If UpgradeSupport.ProgRegn5 Then
                        ' Shell returns at once and does not wait for the accounting program to
                        ' exit.
                        Shell(s & " salj/" & UpgradeSupport.pubCID & "/" & MainOpus.pubIDWorker, AppWinStyle.NormalFocus)
                    End If
                End If

            Case 2 ' Överföring

                If UpgradeSupport.GlbUseKasseDagbok Or (UpgradeSupport.IsEconomyTypePresident And bAppExeSieXML) Then

                    Opus.Kassa.Evlevan.Main("over/" & UpgradeSupport.pubCID & "/" & MainOpus.pubIDWorker, UpgradeSupport.AdoCon, True, isStartedFromElderix)
                Else
                    If UpgradeSupport.ProgRegn5 Then
                        Shell(s & " over/" & UpgradeSupport.pubCID & "/" & MainOpus.pubIDWorker, AppWinStyle.NormalFocus)
                    End If
                End If
        End Select

        Exit Sub

ErrHandler:
        ' 53 is "file not found" and 76 is "path not found"; both report the full exe path in s.
        If Err.Number = 53 Then
            UserMessage.ShowInformation("Ekonomimodulen kan inte startas" & Chr(13) & Chr(10) & "Programmet " & s & " saknas" & Chr(13) & Chr(10) & Err.Description)
            Err.Clear()

        ElseIf Err.Number = 76 Then
            UserMessage.ShowInformation("Ekonomimodulen kan inte startas" & Chr(13) & Chr(10) & "Programmet " & s & " saknas" & Chr(13) & Chr(10) & Err.Description)
            Err.Clear()

        Else
            UserMessage.ShowInformation(Err.Description)
            Err.Clear()
        End If

    End Sub
    Public Sub StartPreRequest(Optional DontShowSave As Boolean = False, Optional lngID As Integer = 0, Optional strID As String = "")

        Dim FormPreRequest As New frmSERequest With {.lngID = lngID, _
                                        .strID = strID, _
                                        .DontShowSave = DontShowSave}

        ' Modal; the call returns only after the form is closed.
        FormPreRequest.ShowDialog()
        FormPreRequest.Dispose()

    End Sub

End Module
