' Gathers the currently loaded patient (objPas) into strings and registers it with an external
' application through a late-bound COM connector. It also fills Swedish-specific combo boxes whose
' item data carries fixed codes, and derives insurance categories and base/prosthetic amounts for
' TVR rows. StartDGXL reads objPas and the shared employee table. TVRFordelningsKategori and
' TVRBasProtProt65 also rely on objPas and on TVRAldersKategori, whose category codes steer each
' branch. The combo fillers pair each Items.Add with SetItemData on the returned index, so callers
' read the code rather than the text, and StartPreRequest only opens a modal request form.
Imports Microsoft.VisualBasic.Compatibility.VB6
Imports OPUS.[Global]

Partial Public Module Svensk

    ''' <summary>
    ''' Registers the current patient in the external application, passing the handle through as
    ''' text. It requires a patient with a last name; otherwise it warns and returns before any COM
    ''' object is created.
    ''' </summary>
    Public Sub StartDGXL(ByVal handle As Integer)

        Dim objDGXL As Object
        Dim objDGXLApp As Object
        Dim strHandle As String = ""
        Dim strP_nr As String = ""
        Dim strF_namn As String = ""
        Dim strE_namn As String = ""
        Dim strFodd_datum As String = ""
        Dim strKon As String = ""
        Dim strFornamn_Lak As String = ""
        Dim strEnamn_Lak As String = ""
        Dim strSkapad_datum As String = ""
        Dim strPostnummer As String = "" '### 070306 "" ...regel deaktiverad efter beslut SOS.
        Dim strPostadress As String = ""
        Dim strGatuadress As String = ""
        Dim strTelefon As String = ""
        Dim strTel_jobb As String = ""
        Dim strUpprät_datum As String = ""
        Dim blnReturnValue As Boolean   '### 070124

        ' Errors are ignored only around CreateObject, so a missing or unregistered connector
        ' leaves objDGXL as Nothing and is reported by the check below instead of by the generic
        ' handler.
        On Error Resume Next

        ' RUTINEN SKALL STARTA DGXL-IMPLEMENTERAD APPLIKATION
        If objPas.PasENavn = "" Then
            Call OPUS.UI.General.UserMessage.ShowWarning("Välj patient innan du forsöker starta DentiGroup")
            Exit Sub
        End If
        objDGXL = CreateObject("DGXL.DgxlConnector")

        If objDGXL Is Nothing Then
            Call OPUS.UI.General.UserMessage.ShowWarning("Kunde inte starta DentiGroup")
            Exit Sub
        End If

        ' From here any failure, including a late-bound member missing on the connector, jumps to
        ' ErrorHandler, which reports it through VisErr.
        On Error GoTo ErrorHandler

        objDGXLApp = objDGXL.DgXlApp

        ' skicka parametrar (handle del)
        strHandle = handle

        ' formatera personnummer
        If objPas.PasFDato <> Nothing Then
            ' A Date compared with Nothing tests for the default (unset) date, so a patient
            ' without a birth date sends an empty personal number and an empty birth date.
            strP_nr = SkapaPnr(objPas.PasFDato, objPas.PasPersNr, False, True)
        Else
            strP_nr = ""
        End If

        ' namn
        strF_namn = Left(objPas.PasFNavn, 40)
        ' Names are cut to at most 40 characters; shorter names pass unchanged.
        strE_namn = Left(objPas.PasENavn, 40)

        ' födelsedatum
        If objPas.PasFDato <> Nothing Then
            strFodd_datum = Compatibility.VB6.Format(objPas.PasFDato, "YYYYMMDD")
        Else
            strFodd_datum = ""
        End If

        ' kön
        If objPas.Sex = 1 Then
            ' The patient's Sex codes are swapped for the receiver: 1 is sent as "2", 2 as "1",
            ' and anything else as "0".
            strKon = "2"
        ElseIf objPas.Sex = 2 Then
            strKon = "1"
        Else
            strKon = "0"
        End If

        ' behandlande tandläkare
        Dim objrow As Data.Main.DSControlFiller.EmployeeRow
        Dim allRows As DataRow()
        If objPas.WorkerID <> 0 Then 'Vi kollar ev anställd i kontrollbord
            ' Looks up the treating employee by ActorID in the shared control table and uses only
            ' the first match. With no WorkerID or no match, the dentist names stay empty.
            allRows = OpusGlobal.Instance().DSControlFiller.Employee.Select("ActorID = " + CStr(objPas.WorkerID))
            If allRows.Length <> 0 Then
                objrow = allRows(0)
                strFornamn_Lak = objrow.FirstName
                strEnamn_Lak = objrow.LastName
            End If
        End If

        ' skapad datum
        strSkapad_datum = Compatibility.VB6.Format(Now, "YYYYMMDD")

        'Postnummer formateras som "NNN NN"
        If objPas.PasPostNr <> "" Then
            ' Splits the postal code after three characters, so "11122" becomes "111 22".
            ' Characters after the fifth are dropped, and a code shorter than four characters
            ' still gets the trailing space.
            strPostnummer = Mid$(objPas.PasPostNr, 1, 3) & " " & Mid$(objPas.PasPostNr, 4, 2) '### 070305 (SOS)(bedömning)
        Else
            strPostnummer = ""
        End If
        strPostadress = objPas.PasPostSted
        strGatuadress = objPas.PasAdr1
        strTelefon = objPas.PasTlfPrivat '### 070314 (SOS)(010-222 22 22)
        strTel_jobb = objPas.PasTlfArbeid

        ' upprät registerdatum
        If objPas.RegDato <> Nothing Then
            strUpprät_datum = Compatibility.VB6.Format(objPas.RegDato, "YYYYMMDD")
        Else
            ' Without a registration date, today's date stands in, so this field is never empty.
            strUpprät_datum = Compatibility.VB6.Format(Now, "YYYYMMDD")
        End If

        ' Overloaded: Add( handle, pnr, fornamn, efternamn, födelsedatum, kön, fornamn_lak, efternamn_lak,
        '   skapad_datum, postnr, postadress, gatuadress, tfn, tfn_jobb, upprätt_datum)
        blnReturnValue = objDGXLApp.Add(strHandle, strP_nr, strF_namn, strE_namn, strFodd_datum, strKon, strFornamn_Lak, strEnamn_Lak, strSkapad_datum, strPostnummer, strPostadress, strGatuadress, strTelefon, strTel_jobb, strUpprät_datum) '### 070124
        ' Add reports success as a Boolean; False gives a warning but no error, and the routine
        ' still leaves through the normal exit.
        If blnReturnValue = False Then
            Call OPUS.UI.General.UserMessage.ShowWarning("Kunde inte lägga till registrering i DentiGroup")  '### 070124
        End If

        Exit Sub

ErrorHandler:
        ' Reached only through the error handler set up above, since the normal path leaves by
        ' Exit Sub just before it.
        Call VisErr("StartDGXL")

    End Sub

#Region "SVENSK Object patch"
    'Fylla Combobox för typ och Avdelning
    Public Sub FillcboSVDivision(ByRef cbo As System.Windows.Forms.ComboBox, ByVal bUseEmpty As Boolean, Optional ByVal intType As Short = 0)

        Dim count As Integer

        With cbo
            ' The list is cleared first so repeated calls do not duplicate entries. Type 1 yields
            ' codes 1, 2, 3, 5, 7 plus a dated 6, and type 2 yields 1, 2, 3. Any other type yields
            ' 1, 2, 3, 5, 4, preceded by an empty entry with code 0 when bUseEmpty is set;
            ' bUseEmpty is ignored for types 1 and 2.
            .Items.Clear()
            Select Case intType
                Case 1
                    'få ej ändra denna tabell
                    count = .Items.Add("Normal")
                    SetItemData(cbo, count, 1)
                    count = .Items.Add(LoadResString(3149))
                    SetItemData(cbo, count, 2)
                    count = .Items.Add(LoadResString(3148))
                    SetItemData(cbo, count, 3)
                    count = .Items.Add(LoadResString(3144))
                    SetItemData(cbo, count, 5)
                    count = .Items.Add(LoadResString(3142))
                    SetItemData(cbo, count, 7)

                    ' DateDiff is zero or positive when today is on or after 2002-07-01, so the
                    ' 65+ choice appears only from that date.
                    If DateDiff(DateInterval.Day, #7/1/2002#, Today) >= 0 Then
                        '65+ får bara förekomma från 2002-07-01 och framåt
                        count = .Items.Add("65+")
                        SetItemData(cbo, count, 6)
                    End If
                Case 2 'Combo för att ändra journal bara
                    'få ej ändra denna tabell
                    count = .Items.Add("Normal")
                    SetItemData(cbo, count, 1)
                    count = .Items.Add(LoadResString(3149))
                    SetItemData(cbo, count, 2)
                    count = .Items.Add(LoadResString(3148))
                    SetItemData(cbo, count, 3)
                Case Else
                    If bUseEmpty = True Then
                        count = .Items.Add("")
                        SetItemData(cbo, count, 0)
                    End If
                    'These are choices for full combo
                    count = .Items.Add("Normal")
                    SetItemData(cbo, count, 1)
                    count = .Items.Add(LoadResString(3149))
                    SetItemData(cbo, count, 2)
                    count = .Items.Add(LoadResString(3148))
                    SetItemData(cbo, count, 3)
                    count = .Items.Add(LoadResString(3144))
                    SetItemData(cbo, count, 5)
                    count = .Items.Add(LoadResString(3147))
                    SetItemData(cbo, count, 4)
            End Select
        End With

    End Sub

    ''' <summary>
    ''' Fills a charge-type combo whose item data equals its position: type 1 gets codes 0 and 1
    ''' only, and any other type gets codes 0 through 6.
    ''' </summary>
    Public Sub FillcboSVDebitering(ByRef cbo As System.Windows.Forms.ComboBox, Optional ByVal intType As Short = 0)

        Dim count As Integer

        With cbo
            .Items.Clear()
            'få ej ändra denna tabell
            If intType = 1 Then '  Charity
                count = .Items.Add(LoadResString(3152))
                SetItemData(cbo, count, 0)
                count = .Items.Add(LoadResString(3153))
                SetItemData(cbo, count, 1)
            Else
                count = .Items.Add(LoadResString(3152))
                SetItemData(cbo, count, 0)
                count = .Items.Add(LoadResString(3153))
                SetItemData(cbo, count, 1)

                count = .Items.Add(LoadResString(3154))
                SetItemData(cbo, count, 2)
                count = .Items.Add(LoadResString(3155))
                SetItemData(cbo, count, 3)
                count = .Items.Add(LoadResString(3156))
                SetItemData(cbo, count, 4)
                count = .Items.Add(LoadResString(3157))
                SetItemData(cbo, count, 5)
                count = .Items.Add(LoadResString(3158))
                SetItemData(cbo, count, 6)
            End If
        End With

    End Sub

    ''' <summary>
    ''' Starts at category 1 and lets later rules override earlier ones, so the last matching rule
    ''' wins. A nonzero SikringsType1 is taken as the category; otherwise special disease gives 5,
    ''' and age category 1 at dtmDate gives 4. A free-card start date after the OLE zero date,
    ''' together with a non-blank card or certificate number, then forces 2, and a nonzero AID
    ''' forces 2 regardless. Example: with no insurance type, no special disease and age category 1
    ''' the result is 4, but the same patient with a valid free card returns 2.
    ''' </summary>
    Public Function TVRFordelningsKategori(ByVal dtmDate As Date) As Short

        'Ändra inte types

        Dim intFK As Short

        intFK = 1
        If objPas.SikringsType1 <> 0 Then '### 060503
            intFK = CShort(IkkeNullTall(objPas.SikringsType1)) '### 060503
        Else
            If objPas.SpecialDisease = True Then
                intFK = 5
            Else
                If TVRAldersKategori(objPas.PasFDato, dtmDate) = 1 Then
                    intFK = 4
                End If
            End If
        End If

        If objPas.PasFKDato.ToOADate > 0 And (objPas.PasFreePrescriptionCardNo.Trim <> "" Or objPas.CertificateNr.Trim <> "") Then
            intFK = 2
            If dtmDate >= objPas.PasFKDato And objPas.PasFKDatoEnd.Year < 1902 Then
                intFK = 2
            End If
        End If

        If objPas.AID <> 0 Then ' Arbetsskada
            intFK = 2
        End If

        Return intFK

    End Function

    ''' <summary>
    ''' Rejects rates 0, 77 and 881 through 894 for the 65 rules; for example 885 returns False,
    ''' while 880 and 895 return True.
    ''' </summary>
    Public Function ValidTVR65Rate(ByVal lngRate As Integer) As Boolean

        Select Case lngRate
            Case 0
                ValidTVR65Rate = False
                Exit Function
            Case 77
                ValidTVR65Rate = False
                Exit Function
            Case 881 To 894   'ProtesFraktion (for 65%)
                ValidTVR65Rate = False
                Exit Function
            Case Else
                ValidTVR65Rate = True
        End Select

    End Function

    'Bas och Protetik för TFS
    'beräkna bas och protetik
    'Modified 2002-12-5; dtmDate = rad.DATUM or rekdatum
    Public Sub TVRBasProtProt65(ByVal FDato As Object, ByVal vntHon As Object, ByVal vntFKHon As Object, ByVal vntFKHon2 As Object, ByVal bForhojdErs As Boolean, ByVal vntAtg As Object, ByVal bFake As Boolean, ByRef dBas As Double, ByRef dProt As Double, ByRef dProt65 As Double, ByVal Dato As Date, ByVal strFordelning As String, ByVal lngJrKode As Integer, ByVal lngNoOf As Integer, ByVal lngOrgKode As Integer, ByRef bProtetik As Boolean)

        ' Splits one row's fee into a base (dBas), prosthetic (dProt) or 65 prosthetic (dProt65)
        ' amount. The source fee is chosen by age category, insurance type from
        ' TVRGetTypeOfInsurance, distribution code and action code. At most one output is set per
        ' call, and bProtetik tells whether the amount counts as prosthetics.
        Dim dHon As Double
        Dim dFKHon As Double
        Dim dFKHon2 As Double
        Dim lngAtg As Integer
        Dim lngAlderKat As Integer
        Dim lngTypeX As Integer
        Dim dDivByNoOf As Double
        Dim lngREFCode As Integer

        ' The original code, when present, is preferred over the journal code; it is used only to
        ' ask whether the rate depends on the number of units.
        If lngOrgKode = 0 Then
            lngREFCode = lngJrKode
        Else
            lngREFCode = lngOrgKode
        End If

        ' All outputs are reset first because most branches leave with Exit Sub after setting a
        ' single value. Any combination not matched below, such as an insurance type other than 1
        ' or 2, returns all zeros.
        bProtetik = False
        dBas = 0
        dProt = 0
        dProt65 = 0

        dHon = IkkeNullTall(vntHon)
        dFKHon = IkkeNullTall(vntFKHon)
        dFKHon2 = IkkeNullTall(vntFKHon2)
        lngAtg = IkkeNullTall(vntAtg)
        lngAlderKat = TVRAldersKategori(FDato, Dato)

        ' In age category 1, a base amount is given only for distribution "F"; other base rows
        ' return zero.
        If lngAlderKat = 1 Then
            lngTypeX = TVRGetTypeOfInsurance(lngAtg, Dato, strFordelning)
            If lngTypeX = 1 Then
                If strFordelning = "F" Then
                    dBas = dFKHon
                    Exit Sub
                End If
            ElseIf lngTypeX = 2 Then
                ' A fake row with raised compensation is booked as base from the second FK fee
                ' rather than as prosthetics.
                If bFake = True And bForhojdErs = True Then
                    dBas = dFKHon2
                    Exit Sub
                ElseIf lngAtg <> 681 And lngAtg <> 682 Then
                    dProt = dFKHon2
                    bProtetik = True
                    Exit Sub
                Else
                    dProt = 0
                    bProtetik = False
                    Exit Sub
                End If
            End If
        Else
            lngTypeX = TVRGetTypeOfInsurance(lngAtg, Dato, strFordelning)
            If lngTypeX = 1 Then   'Bas
                If lngAtg = 99 Then
                    ' Code 99 gets 60 percent of the full fee rounded by CInt, which rounds halves
                    ' to even: 1234 gives 740.4 and so 740, and 1235 gives 741.
                    dBas = CInt(dHon * 60 / 100)
                ElseIf bForhojdErs = True Then
                    dBas = dFKHon2
                    Exit Sub
                ElseIf lngAlderKat = 3 Then
                    If strFordelning = "F" Then
                        dBas = dFKHon
                        Exit Sub
                    ElseIf lngAtg <> 11 And lngAtg <> 12 Then
                        dBas = dFKHon
                        Exit Sub
                    End If
                ElseIf lngAlderKat = 4 Then
                    'Vid fördelning Ä räknas ersättningen x 1.5
                    If strFordelning = "Ä" Then
                        If (lngAtg >= 11 And lngAtg <= 12) Or (lngAtg >= 91 And lngAtg <= 98) Then
                            dBas = dFKHon
                            Exit Sub
                        End If
                        If (JOURNAL1.RateUsesNoOf(lngREFCode)) Then
                            ' When the rate is charged per unit, the 1.5 factor is applied and
                            ' rounded per unit before multiplying back. The total is therefore a
                            ' whole multiple of the rounded unit amount rather than one rounding
                            ' of the whole fee. For example, an FK fee of 100 over 3 units gives
                            ' 33.33... per unit, times 1.5 is 50, and 3 units give 150.
                            If lngNoOf > 1 Then
                                dDivByNoOf = CDbl(dFKHon / lngNoOf)
                                dBas = RoundOffAmount(dDivByNoOf * 1.5, OpusRoundingOffToNearest.Penny1, 0) * lngNoOf
                            Else
                                dBas = RoundOffAmount(dFKHon * 1.5, OpusRoundingOffToNearest.Penny1, 0)
                            End If
                        Else
                            dBas = RoundOffAmount(dFKHon * 1.5, OpusRoundingOffToNearest.Penny1, 0)
                        End If
                    ElseIf strFordelning = "F" Then
                        dBas = dFKHon
                        Exit Sub
                    ElseIf lngAtg = 11 Or lngAtg = 12 Then
                        Exit Sub
                    Else
                        dBas = dFKHon
                        Exit Sub
                    End If
                Else
                    dBas = dFKHon
                    Exit Sub
                End If
            ElseIf lngTypeX = 2 Then 'Protetik
                If bFake = True And bForhojdErs = True Then
                    dBas = dFKHon2
                    Exit Sub
                ElseIf lngAlderKat = 4 And strFordelning = "Ä" Then
                    If lngAtg = 681 Or lngAtg = 682 Then
                        dProt65 = dFKHon2
                        bProtetik = True
                    Else
                        dProt65 = dHon
                        bProtetik = True
                    End If
                Else
                    If lngAtg = 681 Or lngAtg = 682 Then
                        dProt = 0
                        bProtetik = False
                        Exit Sub
                    Else
                        dProt = dFKHon2
                        bProtetik = True
                        Exit Sub
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' True when the TVR was made on or after 2002-07-01 and strictly after 1 January of the year
    ''' the patient turns 65. Only the birth year matters, so someone born 1940-12-31 qualifies from
    ''' 2005-01-02. Otherwise the function returns its default False.
    ''' </summary>
    Public Function SendToFK65(ByVal dtmTVRMade As Date, ByVal dtmPasDateOfBirth As Date) As Boolean

        If DateDiff(DateInterval.Day, MakeDate("2002", "07", "01"), dtmTVRMade) >= 0 AndAlso DateDiff(DateInterval.Day, dtmTVRMade, DateAdd(DateInterval.Year, 65, MakeDate(CStr(Year(dtmPasDateOfBirth)), "01", "01"))) < 0 Then
            SendToFK65 = True
        End If

    End Function

    ''' <summary>
    ''' Opens the request form modally with the given identifiers and save-button option, then
    ''' disposes it once the dialog closes, because ShowDialog does not dispose the form itself.
    ''' </summary>
    Public Sub StartPreRequest(Optional ByVal DontShowSave As Boolean = False, Optional ByVal lngID As Integer = 0, Optional ByVal strID As String = "")

        Dim frmPreRequest As New frmSERequest

        frmPreRequest.lngID = lngID
        frmPreRequest.strID = strID
        frmPreRequest.DontShowSave = DontShowSave
        frmPreRequest.ShowDialog()
        frmPreRequest.Dispose()

    End Sub

#End Region

End Module
