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

End Module
