' Saves the dental-index form when OK is pressed. In Norway it first refuses to continue unless BI
' and SI are both chosen or both left empty. For each combo box or checkbox, it compares the
' current value with the matching Org* field and adds one Journal row for each change, all through
' the shared objJr.rs recordset. Each row carries the same pubWID, pubCID, GLBPID, current user
' and time. It then settles the subscription risk on objPas, resets GLBJrOppdatert and closes the
' form. Any runtime error jumps to ErrorHandler, which reports it and leaves the form open.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports OPUS.UI.General

Partial Friend Class frmTannlanradex
	Inherits OPUS.UI.General.frmBase

	Private Sub OKPB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        If _isNorway Then
            ' In Norway, BI and SI must be given as a pair: exactly one selected (for example BI
            ' index 2 with SI at -1) shows a warning and leaves before any Journal row is written
            ' or the error handler is armed.
            If (cboBI.SelectedIndex >= 0 AndAlso cboSI.SelectedIndex = -1) OrElse (cboBI.SelectedIndex = -1 AndAlso cboSI.SelectedIndex >= 0) Then
                UserMessage.ShowWarning(ProjectResources.THDPAS_MissingBiOrSi)
                Exit Sub
            End If
        End If

        Dim closeForm As Boolean : closeForm = True

        ' From here on, any error skips the rest of the method, including Me.Close. Rows already
        ' saved by earlier Update calls stay in Journal.
        On Error GoTo ErrorHandler

        With objJr

        ' State 1 is ADO's open state. When closed, the recordset is opened with a filter on ID -1
        ' and an optimistic dynamic cursor, so that it serves as an updatable cursor for the
        ' AddNew calls below.
        If .rs.State <> 1 Then
            .rs.Open("SELECT * FROM Journal WHERE ID = -1", AdoCon, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        End If

        ' Oppdatere Journal
        ' ===================================
        ' Oral Index
        If OICbo.SelectedIndex <> OrgOI Then
            ' Every block below follows this pattern: AddNew, fill the fields, then Update, always
            ' with Status "U" and Fakturert True. Here the index is encoded into kode, so index 3
            ' gives 4100 + 3 = 4103 and the text is resource 955 followed by " 3".
            .rs.AddNew()
            .rs.Fields("User_ID").Value = OPUS.Global.OpusGlobal.Instance().ActiveUser.UserID
            .rs.Fields("BID").Value = pubWID
            .rs.Fields("RID").Value = pubCID
            .rs.Fields("Dato").Value = VB.Now
            .rs.Fields("kode").Value = 4100 + OICbo.SelectedIndex
            .rs.Fields("Tekst").Value = LoadResString(955) & " " & CStr(OICbo.SelectedIndex)
            .rs.Fields("Status").Value = "U"
            .rs.Fields("PID").Value = GLBPID
            .rs.Fields("Fakturert").Value = True
            .rs.Update()
        End If
        ' Stelt Oral Hjemme
        If OralCbo.SelectedIndex <> OrgOral Then
            ' Same encoding with base 4400: index 2 gives kode 4402, with resource 956 as the text
            ' prefix.
            .rs.AddNew()
            .rs.Fields("User_ID").Value = OPUS.Global.OpusGlobal.Instance().ActiveUser.UserID
            .rs.Fields("BID").Value = pubWID
            .rs.Fields("RID").Value = pubCID
            .rs.Fields("Dato").Value = VB.Now
            .rs.Fields("kode").Value = 4400 + OralCbo.SelectedIndex
            .rs.Fields("Tekst").Value = LoadResString(956) & " " & CStr(OralCbo.SelectedIndex)
            .rs.Fields("Status").Value = "U"
            .rs.Fields("PID").Value = GLBPID
            .rs.Fields("Fakturert").Value = True
            .rs.Update()
        End If
        ' Borstefrequens
        If cboBI.SelectedIndex <> OrgBI Then
            .rs.AddNew()
            .rs.Fields("User_ID").Value = OPUS.Global.OpusGlobal.Instance().ActiveUser.UserID
            .rs.Fields("BID").Value = pubWID
            .rs.Fields("RID").Value = pubCID
            .rs.Fields("Dato").Value = VB.Now
            ' Unlike the earlier blocks, BI uses a fixed kode 4150 and stores the selected index
            ' in CodeY. The text comes from the named resource "ChangedBI" with the index appended
            ' directly, with no space.
            .rs.Fields("kode").Value = 4150
            .rs.Fields("CodeY").Value = cboBI.SelectedIndex
            .rs.Fields("Tekst").Value = LoadResString("ChangedBI") & CStr(cboBI.SelectedIndex)
            .rs.Fields("Status").Value = "U"
            .rs.Fields("PID").Value = GLBPID
            .rs.Fields("Fakturert").Value = True
            .rs.Update()
        End If
        ' Skylletilfeller
        If cboSI.SelectedIndex <> OrgSI Then
            .rs.AddNew()
            .rs.Fields("User_ID").Value = OPUS.Global.OpusGlobal.Instance().ActiveUser.UserID
            .rs.Fields("BID").Value = pubWID
            .rs.Fields("RID").Value = pubCID
            .rs.Fields("Dato").Value = VB.Now
            ' SI mirrors BI, with fixed kode 4151, the index in CodeY and resource "ChangedSI".
            .rs.Fields("kode").Value = 4151
            .rs.Fields("CodeY").Value = cboSI.SelectedIndex
            .rs.Fields("Tekst").Value = LoadResString("ChangedSI") & CStr(cboSI.SelectedIndex)
            .rs.Fields("Status").Value = "U"
            .rs.Fields("PID").Value = GLBPID
            .rs.Fields("Fakturert").Value = True
            .rs.Update()
        End If

        If cboChewingAbility.SelectedIndex <> OrgChewingAbility Then
            ' Chewing ability is stored one-based: combo index 0 becomes 1 in CodeY and in the
            ' text, under fixed kode 4360.
            Dim chewingAbilityValue As Short : chewingAbilityValue = cboChewingAbility.SelectedIndex + 1

            .rs.AddNew()
            .rs.Fields("User_ID").Value = OPUS.Global.OpusGlobal.Instance().ActiveUser.UserID
            .rs.Fields("BID").Value = pubWID
            .rs.Fields("RID").Value = pubCID
            .rs.Fields("Dato").Value = VB.Now
            .rs.Fields("kode").Value = 4360
            .rs.Fields("CodeY").Value = chewingAbilityValue
            .rs.Fields("Tekst").Value = String.Format(ProjectResources.frmTannlanradex_JournalChewingAbility, chewingAbilityValue.ToString())
            .rs.Fields("Status").Value = "U"
            .rs.Fields("PID").Value = GLBPID
            .rs.Fields("Fakturert").Value = True
            .rs.Update()
        End If

        If cboTMDS.SelectedIndex <> OrgTMDS Then

            Dim tmdsValue As Integer : tmdsValue = cboTMDS.SelectedIndex
            ' TMDS stays zero-based and goes into kode: index 2 gives 4852. The same number is
            ' formatted into the resource text, and CodeY is not set.
            Dim kode As Integer : kode = 4850 + tmdsValue

            .rs.AddNew()
            .rs.Fields("User_ID").Value = OPUS.Global.OpusGlobal.Instance().ActiveUser.UserID
            .rs.Fields("BID").Value = pubWID
            .rs.Fields("RID").Value = pubCID
            .rs.Fields("Dato").Value = VB.Now
            .rs.Fields("Kode").Value = kode
            .rs.Fields("Tekst").Value = String.Format(ProjectResources.frmTannlanradex_JournalTMDS, tmdsValue.ToString())
            .rs.Fields("Status").Value = "U"
            .rs.Fields("PID").Value = GLBPID
            .rs.Fields("Fakturert").Value = True
            .rs.Update()
        End If

        ' Self perceived oral health
        If cboSelfPerceivedOralHealth.SelectedIndex <> OrgSelfPerceivedOralHealth Then
            Dim selfPerceivedOralHealthValue As Integer : selfPerceivedOralHealthValue = cboSelfPerceivedOralHealth.SelectedIndex + 1
            ' Self-perceived oral health is made one-based before encoding, so index 0 gives value
            ' 1 and kode 4651.
            Dim kode As Integer : kode = 4650 + selfPerceivedOralHealthValue

            .rs.AddNew()
            .rs.Fields("User_ID").Value = OPUS.Global.OpusGlobal.Instance().ActiveUser.UserID
            .rs.Fields("BID").Value = pubWID
            .rs.Fields("RID").Value = pubCID
            .rs.Fields("Dato").Value = VB.Now
            .rs.Fields("Kode").Value = kode
            .rs.Fields("Tekst").Value = String.Format(ProjectResources.frmTannlanradex_JournalSelfPerceivedOralHealth, selfPerceivedOralHealthValue.ToString())
            .rs.Fields("Status").Value = "U"
            .rs.Fields("PID").Value = GLBPID
            .rs.Fields("Fakturert").Value = True
            .rs.Update()
        End If

        ' Tannlanradex CPI TN
        If CPITNCbo.SelectedIndex <> OrgCPITN Then
            .rs.AddNew()
            .rs.Fields("User_ID").Value = OPUS.Global.OpusGlobal.Instance().ActiveUser.UserID
            .rs.Fields("BID").Value = pubWID
            .rs.Fields("RID").Value = pubCID
            .rs.Fields("Dato").Value = VB.Now
            ' The kode base and text resource depend on OpusLang. With the Norwegian code, index 1
            ' gives 4251 with resource 970. Any other language gives 4201 with resource 957.
            Select Case OpusLang
                Case CountryCodes.CountryNO
                    .rs.Fields("kode").Value = 4250 + CPITNCbo.SelectedIndex
                    .rs.Fields("Tekst").Value = LoadResString(970) & " " & CStr(CPITNCbo.SelectedIndex)
                Case Else
                    .rs.Fields("kode").Value = 4200 + CPITNCbo.SelectedIndex
                    .rs.Fields("Tekst").Value = LoadResString(957) & " " & CStr(CPITNCbo.SelectedIndex)
            End Select
            .rs.Fields("Status").Value = "U"
            .rs.Fields("PID").Value = GLBPID
            .rs.Fields("Fakturert").Value = True
            .rs.Update()
        End If
        ' Caries - risikovurdering
        If RisikoCbo.SelectedIndex <> OrgRisiko Then
            .rs.AddNew()
            .rs.Fields("User_ID").Value = OPUS.Global.OpusGlobal.Instance().ActiveUser.UserID
            .rs.Fields("BID").Value = pubWID
            .rs.Fields("RID").Value = pubCID
            .rs.Fields("Dato").Value = VB.Now
            ' Caries risk uses base 4300: index 2 gives kode 4302, with text from resource 958.
            .rs.Fields("kode").Value = 4300 + RisikoCbo.SelectedIndex
            .rs.Fields("Tekst").Value = LoadResString(958) & " " & CStr(RisikoCbo.SelectedIndex)
            .rs.Fields("Status").Value = "U"
            .rs.Fields("PID").Value = GLBPID
            .rs.Fields("Fakturert").Value = True
            .rs.Update()
        End If
        ' Fluor_Forbruk
        If FluorCbo.SelectedIndex <> OrgFluor Then
            .rs.AddNew()
            .rs.Fields("User_ID").Value = OPUS.Global.OpusGlobal.Instance().ActiveUser.UserID
            .rs.Fields("BID").Value = pubWID
            .rs.Fields("RID").Value = pubCID
            .rs.Fields("Dato").Value = VB.Now
            ' Fluoride use uses base 4500 with resource 959. Diet (4600, resource 960) and hygiene
            ' instruction (4800, resource 961) below follow the same index-plus-base rule.
            .rs.Fields("kode").Value = 4500 + FluorCbo.SelectedIndex
            .rs.Fields("Tekst").Value = LoadResString(959) & " " & CStr(FluorCbo.SelectedIndex)
            .rs.Fields("Status").Value = "U"
            .rs.Fields("PID").Value = GLBPID
            .rs.Fields("Fakturert").Value = True
            .rs.Update()
        End If
        ' Kost og Trening
        If KostCbo.SelectedIndex <> OrgKosthold Then
            .rs.AddNew()
            .rs.Fields("User_ID").Value = OPUS.Global.OpusGlobal.Instance().ActiveUser.UserID
            .rs.Fields("BID").Value = pubWID
            .rs.Fields("RID").Value = pubCID
            .rs.Fields("Dato").Value = VB.Now
            .rs.Fields("kode").Value = 4600 + KostCbo.SelectedIndex
            .rs.Fields("Tekst").Value = LoadResString(960) & " " & CStr(KostCbo.SelectedIndex)
            .rs.Fields("Status").Value = "U"
            .rs.Fields("PID").Value = GLBPID
            .rs.Fields("Fakturert").Value = True
            .rs.Update()
        End If
        ' Hygieneinstruksjon
        If HygICbo.SelectedIndex <> OrgHygI Then
            .rs.AddNew()
            .rs.Fields("User_ID").Value = OPUS.Global.OpusGlobal.Instance().ActiveUser.UserID
            .rs.Fields("BID").Value = pubWID
            .rs.Fields("RID").Value = pubCID
            .rs.Fields("Dato").Value = VB.Now
            .rs.Fields("kode").Value = 4800 + HygICbo.SelectedIndex
            .rs.Fields("Tekst").Value = LoadResString(961) & " " & CStr(HygICbo.SelectedIndex)
            .rs.Fields("Status").Value = "U"
            .rs.Fields("PID").Value = GLBPID
            .rs.Fields("Fakturert").Value = True
            .rs.Update()

        End If
        ' Hygienebehandling
        If HygBCbo.SelectedIndex <> OrgHygB Then
            .rs.AddNew()
            .rs.Fields("User_ID").Value = OPUS.Global.OpusGlobal.Instance().ActiveUser.UserID
            .rs.Fields("BID").Value = pubWID
            .rs.Fields("RID").Value = pubCID
            .rs.Fields("Dato").Value = VB.Now
            ' As with CPI TN, the base depends on the language: Norwegian gives 4750 with resource
            ' 972, otherwise 4700 with resource 962. Index 1 therefore gives 4751 or 4701.
            Select Case OpusLang
                Case CountryCodes.CountryNO
                    .rs.Fields("kode").Value = 4750 + HygBCbo.SelectedIndex
                    .rs.Fields("Tekst").Value = LoadResString(972) & " " & CStr(HygBCbo.SelectedIndex)
                Case Else
                    .rs.Fields("kode").Value = 4700 + HygBCbo.SelectedIndex
                    .rs.Fields("Tekst").Value = LoadResString(962) & " " & CStr(HygBCbo.SelectedIndex)
            End Select
            .rs.Fields("Status").Value = "U"
            .rs.Fields("PID").Value = GLBPID
            .rs.Fields("Fakturert").Value = True
            .rs.Update()
        End If
        ' Risikovurdering - Risikoområde Offentlig Sektor 
        SetRiskOffentlig()
        ' Helårsrisk - Risikoområde Folketannhelsen 14 – 18 år('Has risk orders for the current year)
        If grpAbonnemangsRisk.Visible Then

            ' This runs only while the subscription-risk group is visible. The same visibility
            ' check gates the subscription-risk update near the end of this method.
            SetLastSubscriptionRisk()

        End If

        ' NeiTakk
        If (NeitakkChk.CheckState = CheckState.Checked And OrgNeiTakk = 0) Or (NeitakkChk.CheckState = CheckState.Unchecked And OrgNeiTakk <> 0) Then
            ' A row is written only when the checkbox state differs from OrgNeiTakk. Checking it
            ' when OrgNeiTakk is 0 writes kode 5001 with resource 953. Unchecking it when
            ' OrgNeiTakk is nonzero writes kode 5000 with resource 954.
            .rs.AddNew()
            .rs.Fields("User_ID").Value = OPUS.Global.OpusGlobal.Instance().ActiveUser.UserID
            .rs.Fields("BID").Value = pubWID
            .rs.Fields("RID").Value = pubCID
            .rs.Fields("Dato").Value = VB.Now
            If NeitakkChk.CheckState = CheckState.Checked Then
                .rs.Fields("kode").Value = 5001
                .rs.Fields("Tekst").Value = LoadResString(953)
            Else
                .rs.Fields("kode").Value = 5000
                .rs.Fields("Tekst").Value = LoadResString(954)
            End If
            .rs.Fields("Status").Value = "U"
            .rs.Fields("PID").Value = GLBPID
            .rs.Fields("Fakturert").Value = True
            .rs.Update()
        End If

        ' Ikke møtt
        If IkkeMøttChk.CheckState = CheckState.Checked And OrgIkkeMøtt = 0 Then
            ' Only a newly checked box writes a row (kode 4900, resource 952). Unchecking a box
            ' that was already set writes nothing.
            .rs.AddNew()
            .rs.Fields("User_ID").Value = OPUS.Global.OpusGlobal.Instance().ActiveUser.UserID
            .rs.Fields("Tekst").Value = LoadResString(952)
            .rs.Fields("BID").Value = pubWID
            .rs.Fields("RID").Value = pubCID
            .rs.Fields("Dato").Value = VB.Now
            .rs.Fields("kode").Value = 4900
            .rs.Fields("Status").Value = "U"
            .rs.Fields("PID").Value = GLBPID
            .rs.Fields("Fakturert").Value = True
            .rs.Update()
        End If

        ' Ferdig - registreringen avsluttet
        If FerdigChk.CheckState = CheckState.Checked And OrgRegFerdig = False Then
            ' Marks the registration finished with kode 4000, and only when OrgRegFerdig was
            ' False. Clearing the box writes no reversing row.
            .rs.AddNew()
            .rs.Fields("User_ID").Value = OPUS.Global.OpusGlobal.Instance().ActiveUser.UserID
            .rs.Fields("Tekst").Value = LoadResString(950)
            .rs.Fields("BID").Value = pubWID
            .rs.Fields("RID").Value = pubCID
            .rs.Fields("Dato").Value = VB.Now
            .rs.Fields("kode").Value = 4000
            .rs.Fields("Status").Value = "U"
            .rs.Fields("PID").Value = GLBPID
            .rs.Fields("Fakturert").Value = True
            .rs.Update()
        End If

        If grpAbonnemangsRisk.Visible Then

            ' AbRisk starts as the chosen combo value. It is stored on the patient below unless
            ' the question is asked and answered No, which keeps the last stored risk.
            Dim AbRisk As Integer : AbRisk = CType(cboAbRisk.SelectedItem, Short)

            ' With Option Strict Off, SelectedItem is compared late-bound against the calculated
            ' sum shown in the label and against the patient's stored LastSubscriptionRisk. The
            ' question is asked only when the choice differs from both. For example, with a
            ' calculated 2, stored 1 and chosen 3, the user is asked. With a chosen 2, nothing is
            ' asked and 2 is kept.
            If (Not (cboAbRisk.SelectedItem = CType(lblCalulatedAbRiskSum.Text, Short))) AndAlso (Not (objPas.LastSubscriptionRisk = cboAbRisk.SelectedItem)) Then

                If UserMessage.ShowQuestion("Vill du uppdatera abonnemangsrisken?") = Windows.Forms.DialogResult.Yes Then
                    ' On Yes, a kode 4350 row records the change, with the chosen value in CodeY
                    ' and a text naming both the old and new risk.
                    .rs.AddNew()
                    .rs.Fields("User_ID").Value = OPUS.Global.OpusGlobal.Instance().ActiveUser.UserID
                    .rs.Fields("BID").Value = pubWID
                    .rs.Fields("RID").Value = pubCID
                    .rs.Fields("Dato").Value = VB.Now
                    .rs.Fields("kode").Value = CType(4350, Short)
                    .rs.Fields("CodeY").Value = cboAbRisk.SelectedItem
                    .rs.Fields("Tekst").Value = "Abo. risk. uppdaterad från " & objPas.LastSubscriptionRisk.ToString() & " till " & cboAbRisk.SelectedItem.ToString()
                    .rs.Fields("Status").Value = "U"
                    .rs.Fields("PID").Value = GLBPID
                    .rs.Fields("Fakturert").Value = True
                    .rs.Update()

                    AbRisk = CType(cboAbRisk.SelectedItem, Integer)

                Else
                    ' On No, AbRisk falls back to the stored risk, so the writes below leave the
                    ' patient's value as it was.
                    AbRisk = objPas.LastSubscriptionRisk
                End If

            End If

            ' This runs whenever the group is visible, with or without the question. The chosen
            ' value is therefore applied without confirmation whenever it equals the calculated
            ' sum or the stored risk.
            objPas.LastSubscriptionRisk = AbRisk
            objPas.UpdateLastSubscriptionRisk(AbRisk)

        End If

        End With

        ' GLBJrOppdatert is reset only after all Journal rows and the subscription risk have been
        ' handled without error.
        GLBJrOppdatert = 0

        If closeForm = False Then
            Exit Sub
        End If

        ' The form closes only on the success path. The error path exits through ErrorHandler and
        ' leaves the form open.
        Me.Close()

        Exit Sub

ErrorHandler:
        ' The error is reported under this form and method name, then cleared. The method ends
        ' here, and Journal rows saved before the failing statement are not undone.
        ErrMod.VisErr("frmTannlanradex, OKPB_Click")
        Err.Clear()

    End Sub

End Class
