' Saves the OK press on this assessment form by writing a new Journal row for every value the user
' changed, then closing the form. Each combo box and check box is compared with a matching Org*
' value held by the form, and only differences produce rows, so unchanged fields write nothing
' here. Every row goes through the shared recordset MainOpus.objJr.rs and carries the same user,
' BID, RID, timestamp, status "U", PID and billed flag; rows differ only in kode, CodeY and text.
' After the comparisons, SaveCPIindex, SetRiskOffentlig and, when its group is visible,
' SetLastSubscriptionRisk run. Any runtime error goes to a single handler that reports it and
' leaves the form open.
Partial Friend Class frmTannlanradex
    Inherits OPUS.UI.General.frmBase

    ''' <summary>
    ''' Rows are written one at a time with their own Update call. If an error stops the handler
    ''' partway, rows already written stay in the table.
    ''' </summary>
    Private Sub OKPB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OKPB.Click
        ' In Norway, BI and SI must be chosen together or both left empty. For example, BI at
        ' index 2 with SI at -1 shows the warning and leaves before anything is written.
        If _isNorway Then
            If (CInt(cboBI.SelectedIndex) >= 0 And CInt(cboSI.SelectedIndex) = -1) Or (CInt(cboBI.SelectedIndex) = -1 And CInt(cboSI.SelectedIndex) >= 0) Then
                OPUS.UI.General.UserMessage.ShowWarning(ProjectResources.THDPAS_MissingBiOrSi)
                Exit Sub
            End If
        End If

        ' bOK starts as True and no step below sets it to False, so the form closes whenever
        ' control reaches the end without an error.
        Dim bOK As Boolean = True

        ' From here on, any runtime error jumps to ERRORD. That skips the remaining rows, the
        ' three save routines, the flag reset and the Close call.
        On Error GoTo ERRORD

        ' State 1 is the ADO open state. If the recordset is closed, it is opened with a query for
        ' ID -1 so it holds the Journal columns for AddNew, using a dynamic cursor (2) and
        ' optimistic locking (3).
        If MainOpus.objJr.rs.State <> 1 Then MainOpus.objJr.rs.Open("SELECT * FROM Journal WHERE ID = -1", AdoCon, 2, 3)

        ' The OI code is 4100 plus the zero-based index, so index 2 gives kode 4102 and text
        ' "<resource 955> 2". A cleared selection (-1) that differs from the original would give
        ' 4099.
        If OICbo.SelectedIndex <> OrgOI Then
            MainOpus.objJr.rs.AddNew()
            MainOpus.objJr.rs.Fields("User_ID").Value = OPUS.Global.OpusGlobal.Instance().ActiveUser.UserID
            MainOpus.objJr.rs.Fields("BID").Value = pubWID
            MainOpus.objJr.rs.Fields("RID").Value = pubCID
            MainOpus.objJr.rs.Fields("Dato").Value = Now
            MainOpus.objJr.rs.Fields("kode").Value = 4100 + CShort(OICbo.SelectedIndex)
            MainOpus.objJr.rs.Fields("Tekst").Value = LoadResString(955) & " " & CStr(CShort(OICbo.SelectedIndex))
            MainOpus.objJr.rs.Fields("Status").Value = "U"
            MainOpus.objJr.rs.Fields("PID").Value = GLBPID
            MainOpus.objJr.rs.Fields("Fakturert").Value = True
            MainOpus.objJr.rs.Update()
        End If

        ' The oral status uses the same pattern with base 4400 and resource 956, so index 1 gives
        ' kode 4401.
        If OralCbo.SelectedIndex <> OrgOral Then
            MainOpus.objJr.rs.AddNew()
            MainOpus.objJr.rs.Fields("User_ID").Value = OPUS.Global.OpusGlobal.Instance().ActiveUser.UserID
            MainOpus.objJr.rs.Fields("BID").Value = pubWID
            MainOpus.objJr.rs.Fields("RID").Value = pubCID
            MainOpus.objJr.rs.Fields("Dato").Value = Now
            MainOpus.objJr.rs.Fields("kode").Value = 4400 + CShort(OralCbo.SelectedIndex)
            MainOpus.objJr.rs.Fields("Tekst").Value = LoadResString(956) & " " & CStr(CShort(OralCbo.SelectedIndex))
            MainOpus.objJr.rs.Fields("Status").Value = "U"
            MainOpus.objJr.rs.Fields("PID").Value = GLBPID
            MainOpus.objJr.rs.Fields("Fakturert").Value = True
            MainOpus.objJr.rs.Update()
        End If

        ' BI uses a fixed kode of 4150 and stores the index itself in CodeY. The named resource
        ' text is joined to the index with no space between them.
        If cboBI.SelectedIndex <> OrgBI Then
            MainOpus.objJr.rs.AddNew()
            MainOpus.objJr.rs.Fields("User_ID").Value = OPUS.Global.OpusGlobal.Instance().ActiveUser.UserID
            MainOpus.objJr.rs.Fields("BID").Value = pubWID
            MainOpus.objJr.rs.Fields("RID").Value = pubCID
            MainOpus.objJr.rs.Fields("Dato").Value = Now
            MainOpus.objJr.rs.Fields("kode").Value = 4150
            MainOpus.objJr.rs.Fields("CodeY").Value = CShort(cboBI.SelectedIndex)
            MainOpus.objJr.rs.Fields("Tekst").Value = LoadResString("ChangedBI") & CStr(CShort(cboBI.SelectedIndex))
            MainOpus.objJr.rs.Fields("Status").Value = "U"
            MainOpus.objJr.rs.Fields("PID").Value = GLBPID
            MainOpus.objJr.rs.Fields("Fakturert").Value = True
            MainOpus.objJr.rs.Update()
        End If

        ' SI mirrors BI with kode 4151, so SI index 3 gives kode 4151 and CodeY 3.
        If cboSI.SelectedIndex <> OrgSI Then
            MainOpus.objJr.rs.AddNew()
            MainOpus.objJr.rs.Fields("User_ID").Value = OPUS.Global.OpusGlobal.Instance().ActiveUser.UserID
            MainOpus.objJr.rs.Fields("BID").Value = pubWID
            MainOpus.objJr.rs.Fields("RID").Value = pubCID
            MainOpus.objJr.rs.Fields("Dato").Value = Now
            MainOpus.objJr.rs.Fields("kode").Value = 4151
            MainOpus.objJr.rs.Fields("CodeY").Value = CShort(cboSI.SelectedIndex)
            MainOpus.objJr.rs.Fields("Tekst").Value = LoadResString("ChangedSI") & CStr(CShort(cboSI.SelectedIndex))
            MainOpus.objJr.rs.Fields("Status").Value = "U"
            MainOpus.objJr.rs.Fields("PID").Value = GLBPID
            MainOpus.objJr.rs.Fields("Fakturert").Value = True
            MainOpus.objJr.rs.Update()
        End If

        If cboChewingAbility.SelectedIndex <> OrgChewingAbility Then
            ' The chewing ability value is one-based: index 0 is stored as CodeY 1, with fixed
            ' kode 4360. The same value fills the formatted text.
            Dim value As Short = CShort(cboChewingAbility.SelectedIndex + 1)

            MainOpus.objJr.rs.AddNew()
            MainOpus.objJr.rs.Fields("User_ID").Value = OPUS.Global.OpusGlobal.Instance().ActiveUser.UserID
            MainOpus.objJr.rs.Fields("BID").Value = pubWID
            MainOpus.objJr.rs.Fields("RID").Value = pubCID
            MainOpus.objJr.rs.Fields("Dato").Value = Now
            MainOpus.objJr.rs.Fields("kode").Value = 4360
            MainOpus.objJr.rs.Fields("CodeY").Value = value
            MainOpus.objJr.rs.Fields("Tekst").Value = String.Format(ProjectResources.frmTannlanradex_JournalChewingAbility, value.ToString())
            MainOpus.objJr.rs.Fields("Status").Value = "U"
            MainOpus.objJr.rs.Fields("PID").Value = GLBPID
            MainOpus.objJr.rs.Fields("Fakturert").Value = True
            MainOpus.objJr.rs.Update()
        End If

        If cboTMDS.SelectedIndex <> OrgTMDS Then
            ' TMDS stays zero-based. Index 3 gives kode 4853, and the text shows 3.
            Dim index As Integer = cboTMDS.SelectedIndex
            Dim kode As Integer = 4850 + index

            MainOpus.objJr.rs.AddNew()
            MainOpus.objJr.rs.Fields("User_ID").Value = OPUS.Global.OpusGlobal.Instance().ActiveUser.UserID
            MainOpus.objJr.rs.Fields("BID").Value = pubWID
            MainOpus.objJr.rs.Fields("RID").Value = pubCID
            MainOpus.objJr.rs.Fields("Dato").Value = Now
            MainOpus.objJr.rs.Fields("Kode").Value = kode
            MainOpus.objJr.rs.Fields("Tekst").Value = String.Format(ProjectResources.frmTannlanradex_JournalTMDS, index.ToString())
            MainOpus.objJr.rs.Fields("Status").Value = "U"
            MainOpus.objJr.rs.Fields("PID").Value = GLBPID
            MainOpus.objJr.rs.Fields("Fakturert").Value = True
            MainOpus.objJr.rs.Update()
        End If

        If cboSelfPerceivedOralHealth.SelectedIndex <> OrgSelfPerceivedOralHealth Then
            ' Self-perceived oral health is shifted to one-based before the code is built. Index 0
            ' gives 1, kode 4651, and text showing 1.
            Dim index As Integer = cboSelfPerceivedOralHealth.SelectedIndex + 1
            Dim kode As Integer = 4650 + index

            MainOpus.objJr.rs.AddNew()
            MainOpus.objJr.rs.Fields("User_ID").Value = OPUS.Global.OpusGlobal.Instance().ActiveUser.UserID
            MainOpus.objJr.rs.Fields("BID").Value = pubWID
            MainOpus.objJr.rs.Fields("RID").Value = pubCID
            MainOpus.objJr.rs.Fields("Dato").Value = Now
            MainOpus.objJr.rs.Fields("Kode").Value = kode
            MainOpus.objJr.rs.Fields("Tekst").Value = String.Format(ProjectResources.frmTannlanradex_JournalSelfPerceivedOralHealth, index.ToString())
            MainOpus.objJr.rs.Fields("Status").Value = "U"
            MainOpus.objJr.rs.Fields("PID").Value = GLBPID
            MainOpus.objJr.rs.Fields("Fakturert").Value = True
            MainOpus.objJr.rs.Update()
        End If

        If CPITNCbo.SelectedIndex <> OrgCPITN Then
            MainOpus.objJr.rs.AddNew()
            MainOpus.objJr.rs.Fields("User_ID").Value = OPUS.Global.OpusGlobal.Instance().ActiveUser.UserID
            MainOpus.objJr.rs.Fields("BID").Value = pubWID
            MainOpus.objJr.rs.Fields("RID").Value = pubCID
            MainOpus.objJr.rs.Fields("Dato").Value = Now
            ' The CPITN code base and text resource depend on OpusLang. With OpusLang 1, index 3
            ' gives kode 4253 and resource 970. Any other value gives 4203 and resource 957.
            Select Case OpusLang
                Case 1
                    MainOpus.objJr.rs.Fields("kode").Value = 4250 + CShort(CPITNCbo.SelectedIndex)
                    MainOpus.objJr.rs.Fields("Tekst").Value = LoadResString(970) & " " & CStr(CShort(CPITNCbo.SelectedIndex))
                Case Else
                    MainOpus.objJr.rs.Fields("kode").Value = 4200 + CShort(CPITNCbo.SelectedIndex)
                    MainOpus.objJr.rs.Fields("Tekst").Value = LoadResString(957) & " " & CStr(CShort(CPITNCbo.SelectedIndex))
            End Select
            MainOpus.objJr.rs.Fields("Status").Value = "U"
            MainOpus.objJr.rs.Fields("PID").Value = GLBPID
            MainOpus.objJr.rs.Fields("Fakturert").Value = True
            MainOpus.objJr.rs.Update()
        End If

        ' Risk uses base 4300 and resource 958, so index 2 gives kode 4302.
        If RisikoCbo.SelectedIndex <> OrgRisiko Then
            MainOpus.objJr.rs.AddNew()
            MainOpus.objJr.rs.Fields("User_ID").Value = OPUS.Global.OpusGlobal.Instance().ActiveUser.UserID
            MainOpus.objJr.rs.Fields("BID").Value = pubWID
            MainOpus.objJr.rs.Fields("RID").Value = pubCID
            MainOpus.objJr.rs.Fields("Dato").Value = Now
            MainOpus.objJr.rs.Fields("kode").Value = 4300 + CShort(RisikoCbo.SelectedIndex)
            MainOpus.objJr.rs.Fields("Tekst").Value = LoadResString(958) & " " & CStr(CShort(RisikoCbo.SelectedIndex))
            MainOpus.objJr.rs.Fields("Status").Value = "U"
            MainOpus.objJr.rs.Fields("PID").Value = GLBPID
            MainOpus.objJr.rs.Fields("Fakturert").Value = True
            MainOpus.objJr.rs.Update()
        End If

        ' Fluoride uses base 4500 and resource 959.
        If FluorCbo.SelectedIndex <> OrgFluor Then
            MainOpus.objJr.rs.AddNew()
            MainOpus.objJr.rs.Fields("User_ID").Value = OPUS.Global.OpusGlobal.Instance().ActiveUser.UserID
            MainOpus.objJr.rs.Fields("BID").Value = pubWID
            MainOpus.objJr.rs.Fields("RID").Value = pubCID
            MainOpus.objJr.rs.Fields("Dato").Value = Now
            MainOpus.objJr.rs.Fields("kode").Value = 4500 + CShort(FluorCbo.SelectedIndex)
            MainOpus.objJr.rs.Fields("Tekst").Value = LoadResString(959) & " " & CStr(CShort(FluorCbo.SelectedIndex))
            MainOpus.objJr.rs.Fields("Status").Value = "U"
            MainOpus.objJr.rs.Fields("PID").Value = GLBPID
            MainOpus.objJr.rs.Fields("Fakturert").Value = True
            MainOpus.objJr.rs.Update()
        End If

        ' Diet uses base 4600 and resource 960. It is compared against OrgKosthold.
        If KostCbo.SelectedIndex <> OrgKosthold Then
            MainOpus.objJr.rs.AddNew()
            MainOpus.objJr.rs.Fields("User_ID").Value = OPUS.Global.OpusGlobal.Instance().ActiveUser.UserID
            MainOpus.objJr.rs.Fields("BID").Value = pubWID
            MainOpus.objJr.rs.Fields("RID").Value = pubCID
            MainOpus.objJr.rs.Fields("Dato").Value = Now
            MainOpus.objJr.rs.Fields("kode").Value = 4600 + CShort(KostCbo.SelectedIndex)
            MainOpus.objJr.rs.Fields("Tekst").Value = LoadResString(960) & " " & CStr(CShort(KostCbo.SelectedIndex))
            MainOpus.objJr.rs.Fields("Status").Value = "U"
            MainOpus.objJr.rs.Fields("PID").Value = GLBPID
            MainOpus.objJr.rs.Fields("Fakturert").Value = True
            MainOpus.objJr.rs.Update()
        End If

        ' HygI uses base 4800 and resource 961.
        If HygICbo.SelectedIndex <> OrgHygI Then
            MainOpus.objJr.rs.AddNew()
            MainOpus.objJr.rs.Fields("User_ID").Value = OPUS.Global.OpusGlobal.Instance().ActiveUser.UserID
            MainOpus.objJr.rs.Fields("BID").Value = pubWID
            MainOpus.objJr.rs.Fields("RID").Value = pubCID
            MainOpus.objJr.rs.Fields("Dato").Value = Now
            MainOpus.objJr.rs.Fields("kode").Value = 4800 + CShort(HygICbo.SelectedIndex)
            MainOpus.objJr.rs.Fields("Tekst").Value = LoadResString(961) & " " & CStr(CShort(HygICbo.SelectedIndex))
            MainOpus.objJr.rs.Fields("Status").Value = "U"
            MainOpus.objJr.rs.Fields("PID").Value = GLBPID
            MainOpus.objJr.rs.Fields("Fakturert").Value = True
            MainOpus.objJr.rs.Update()
        End If

        If HygBCbo.SelectedIndex <> OrgHygB Then
            MainOpus.objJr.rs.AddNew()
            MainOpus.objJr.rs.Fields("User_ID").Value = OPUS.Global.OpusGlobal.Instance().ActiveUser.UserID
            MainOpus.objJr.rs.Fields("BID").Value = pubWID
            MainOpus.objJr.rs.Fields("RID").Value = pubCID
            MainOpus.objJr.rs.Fields("Dato").Value = Now
            ' HygB switches base by OpusLang like CPITN does. With OpusLang 1, index 1 gives 4751
            ' and resource 972. Otherwise it gives 4701 and resource 962.
            Select Case OpusLang
                Case 1
                    MainOpus.objJr.rs.Fields("kode").Value = 4750 + CShort(HygBCbo.SelectedIndex)
                    MainOpus.objJr.rs.Fields("Tekst").Value = LoadResString(972) & " " & CStr(CShort(HygBCbo.SelectedIndex))
                Case Else
                    MainOpus.objJr.rs.Fields("kode").Value = 4700 + CShort(HygBCbo.SelectedIndex)
                    MainOpus.objJr.rs.Fields("Tekst").Value = LoadResString(962) & " " & CStr(CShort(HygBCbo.SelectedIndex))
            End Select
            MainOpus.objJr.rs.Fields("Status").Value = "U"
            MainOpus.objJr.rs.Fields("PID").Value = GLBPID
            MainOpus.objJr.rs.Fields("Fakturert").Value = True
            MainOpus.objJr.rs.Update()
        End If

        ' These calls run only after every combo box comparison has written its row. An error
        ' inside them still lands in ERRORD.
        SaveCPIindex()

        SetRiskOffentlig()

        ' The last subscription risk is saved only while its group box is shown.
        If grpAbonnemangsRisk.Visible Then SetLastSubscriptionRisk()

        ' The check box can change in either direction. Checked with OrgNeiTakk 0 writes kode 5001
        ' with resource 953. Unchecked with a nonzero OrgNeiTakk, which the second clause treats
        ' as True, writes kode 5000 with resource 954.
        If (NeitakkChk.CheckState = CheckState.Checked And ((OrgNeiTakk) = 0)) Or (NeitakkChk.CheckState = CheckState.Unchecked And OrgNeiTakk) Then
            MainOpus.objJr.rs.AddNew()
            MainOpus.objJr.rs.Fields("User_ID").Value = OPUS.Global.OpusGlobal.Instance().ActiveUser.UserID
            MainOpus.objJr.rs.Fields("BID").Value = pubWID
            MainOpus.objJr.rs.Fields("RID").Value = pubCID
            MainOpus.objJr.rs.Fields("Dato").Value = Now
            If NeitakkChk.CheckState = CheckState.Checked Then
                MainOpus.objJr.rs.Fields("kode").Value = 5001
                MainOpus.objJr.rs.Fields("Tekst").Value = LoadResString(953)
            Else
                MainOpus.objJr.rs.Fields("kode").Value = 5000
                MainOpus.objJr.rs.Fields("Tekst").Value = LoadResString(954)
            End If
            MainOpus.objJr.rs.Fields("Status").Value = "U"
            MainOpus.objJr.rs.Fields("PID").Value = GLBPID
            MainOpus.objJr.rs.Fields("Fakturert").Value = True
            MainOpus.objJr.rs.Update()
        End If

        ' Only a newly checked box is recorded, as kode 4900. Unchecking a box that was originally
        ' checked writes no row.
        If IkkeMøttChk.CheckState = CheckState.Checked And OrgIkkeMøtt = 0 Then
            MainOpus.objJr.rs.AddNew()
            MainOpus.objJr.rs.Fields("User_ID").Value = OPUS.Global.OpusGlobal.Instance().ActiveUser.UserID
            MainOpus.objJr.rs.Fields("Tekst").Value = LoadResString(952)
            MainOpus.objJr.rs.Fields("BID").Value = pubWID
            MainOpus.objJr.rs.Fields("RID").Value = pubCID
            MainOpus.objJr.rs.Fields("Dato").Value = Now
            MainOpus.objJr.rs.Fields("kode").Value = 4900
            MainOpus.objJr.rs.Fields("Status").Value = "U"
            MainOpus.objJr.rs.Fields("PID").Value = GLBPID
            MainOpus.objJr.rs.Fields("Fakturert").Value = True
            MainOpus.objJr.rs.Update()
        End If

        ' This follows the same one-way rule: the box being newly checked while OrgRegFerdig is
        ' False writes kode 4000 with resource 950, and unchecking writes nothing.
        If FerdigChk.CheckState = CheckState.Checked And OrgRegFerdig = False Then
            MainOpus.objJr.rs.AddNew()
            MainOpus.objJr.rs.Fields("User_ID").Value = OPUS.Global.OpusGlobal.Instance().ActiveUser.UserID
            MainOpus.objJr.rs.Fields("Tekst").Value = LoadResString(950)
            MainOpus.objJr.rs.Fields("BID").Value = pubWID
            MainOpus.objJr.rs.Fields("RID").Value = pubCID
            MainOpus.objJr.rs.Fields("Dato").Value = Now
            MainOpus.objJr.rs.Fields("kode").Value = 4000
            MainOpus.objJr.rs.Fields("Status").Value = "U"
            MainOpus.objJr.rs.Fields("PID").Value = GLBPID
            MainOpus.objJr.rs.Fields("Fakturert").Value = True
            MainOpus.objJr.rs.Update()
        End If

        ' GLBJrOppdatert is set to 0 only when every write above succeeded, because an error jumps
        ' past this line.
        GLBJrOppdatert = 0

        ' No Org* value is refreshed in this handler, so the form closes rather than staying open
        ' with stale originals.
        If bOK Then Me.Close()

        ' This keeps the success path from falling through into the error handler below.
        Exit Sub

ERRORD:
        ' VisErr receives the form and handler name as its location. The error is then cleared and
        ' the form stays open. Pressing OK again compares against the same Org* values, so changes
        ' whose rows were already written before the error are written again.
        VisErr("frmTannlanradex, OKPB_Click")
        Err.Clear()
    End Sub

End Class
