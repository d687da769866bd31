' Opens the invoicing dialog frmFaktKont for the selected patient, either once or, for the
' "SamlRak" option, once per insurance system that still has unbilled journal entries. In the
' SamlRak path each insurance system is probed with Journal queries used only as an EOF test. A
' non-empty result opens a dialog set to that system. From 2009 onward the dialog also gets a
' Vanlig or EDI invoice type, chosen by whether the joined TKassen row carries a RegningGuid. From
' 2010 onward the module fields SamlRakProviderList and SamlRakCurrentProviderNo are shared with
' the dialog round: after the first dialog the code walks the provider list, removing handled
' entries and asking whether to invoice the next provider. The SamlRak path refreshes the dental
' forms after each dialog not closed with Cancel, while the other path refreshes after its dialog
' whatever the result.
Option Strict Off
Option Explicit On
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Shared
Imports Infragistics.Win
Imports System.Data.SqlClient
Imports Norsk
Imports OPUS.UI.General
Imports OPUS.[Global]

Partial Public Module MainOpus

    ''' <summary>
    ''' Invoicing option passed to StartFakturering; it is stored before the patient check, so it
    ''' keeps the last requested value even when the call then exits early.
    ''' </summary>
    Public FakturaOption As String
    ''' <summary>
    ''' Provider number the SamlRak provider loop treats as current. A numeric value of -1 makes the
    ''' loop look up the active provider via GetProviderNo(pubWID) instead, and "0" marks that no
    ''' provider remains. It is held as a string but read through CDbl, so a non-numeric value
    ''' throws inside the loop and lands in its Catch.
    ''' </summary>
    Public SamlRakCurrentProviderNo As String
    ''' <summary>
    ''' Provider numbers still to invoice for one insurance system in the SamlRak loop. It is reset
    ''' to Nothing before each system. The loop reads Count after the first dialog, so a list still
    ''' Nothing at that point throws and the Catch resets both shared fields.
    ''' </summary>
    Public SamlRakProviderList As System.Collections.ArrayList

#Region "Fakturering"
#End Region

    ''' <summary>
    ''' opt selects the flow: "SamlRak" in any letter case runs the per-insurance-system sequence,
    ''' and any other value opens a single invoicing dialog. The method returns early when the
    ''' Danish numbering check fails or no patient is selected.
    ''' </summary>
    Public Sub StartFakturering(ByVal opt As String)
        Dim fKont As frmFaktKont
        Dim SQL As String = ""
        Dim rsFaktura As ADODB.Recordset

        'has to exit if danish tooth numbering is not OK
        If OpusLang = 2 AndAlso Not DKIsYdernrOK() Then Exit Sub

        FakturaOption = opt

        ' Nothing below runs without a patient, because every query filters on GLBPID together
        ' with pubCID.
        If (Not CheckIfPatientIsSelected()) Then Exit Sub

        ' UCase on both sides makes the match case-insensitive, so "samlrak" and "SAMLRAK" also
        ' take this path.
        If UCase(FakturaOption) = UCase("SamlRak") Then
            ' An entry counts as unbilled when Status is 'U', Fakturert is 0, Kode is positive and
            ' Hon is not NULL. InsuranceSystem 0 is grouped with 200701, so entries with system 0
            ' also lead to the IS2007 dialog.
            SQL = "SELECT * FROM Journal WHERE RID = " & pubCID & " AND PID = " & GLBPID & " AND Status = 'U' AND Fakturert = 0 And Kode > 0 AND not Hon is NULL AND (InsuranceSystem = 0 or InsuranceSystem=" & 200701 & ") ORDER BY Dato"
            rsFaktura = New ADODB.Recordset
            rsFaktura.Open(SQL, AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

            ' The recordset is only an existence test, and the dialog is not handed its rows. An
            ' exception from the dialog is swallowed, so the recordset is still closed and the
            ' next insurance system still runs.
            If Not rsFaktura.EOF Then
                Try
                    fKont = New frmFaktKont
                    fKont.InsuranceSystem = Norsk.OpusNInsuranceSystem.IS2007
                    fKont.bFakturering = True
                    fKont.FormLoad()
                    ' If FormLoad has already disposed the form, ShowDialog is skipped and no
                    ' refresh happens, but Dispose is still called.
                    If Not fKont.IsDisposed Then
                        If fKont.ShowDialog() <> System.Windows.Forms.DialogResult.Cancel Then
                            OpusGlobal.Instance().DoRefreshDentalForms(Nothing, False, False)
                        End If
                    End If
                    fKont.Dispose()
                Catch ex As Exception
                End Try
            End If
            rsFaktura.Close()

            ' Same filter for 200801 alone, opening the dialog with IS2008; a patient with entries
            ' in both systems sees the 2007 dialog first.
            SQL = "SELECT * FROM Journal WHERE RID = " & pubCID & " AND PID = " & GLBPID & " AND Status = 'U' AND Fakturert = 0 And Kode > 0 AND not Hon is NULL And InsuranceSystem=" & 200801 & " ORDER BY Dato"
            rsFaktura = New ADODB.Recordset
            rsFaktura.Open(SQL, AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

            If Not rsFaktura.EOF Then
                Try
                    fKont = New frmFaktKont
                    fKont.InsuranceSystem = Norsk.OpusNInsuranceSystem.IS2008
                    fKont.bFakturering = True
                    fKont.FormLoad()
                    If Not fKont.IsDisposed Then
                        If fKont.ShowDialog() <> System.Windows.Forms.DialogResult.Cancel Then
                            OpusGlobal.Instance().DoRefreshDentalForms(Nothing, False, False)
                        End If
                    End If
                    fKont.Dispose()
                Catch ex As Exception
                End Try
            End If
            rsFaktura.Close()

            ' For 2009, entries are split by whether their TKassen row has a RegningGuid: bHasOnly
            ' marks entries without one, invoiced as Vanlig, and bHasEKA entries with one,
            ' invoiced as EDI. The inner join leaves out journal entries that have no matching
            ' TKassen row.
            Dim bHasOnly As Boolean = False
            Dim bHasEKA As Boolean = False

            rsFaktura = New ADODB.Recordset
            ' Probe for unbilled 2009 entries whose TKassen row has no RegningGuid; only EOF is
            ' read.
            rsFaktura.Open("SELECT Journal.*, TKassen.RegningGuid FROM Journal INNER JOIN TKassen ON Journal.TVRID = TKassen.ID WHERE (Journal.Kode > 0) AND (Journal.PID = " & GLBPID & ") AND (Journal.RID = " & pubCID & ") AND (Journal.Status = 'U') AND (Journal.Fakturert = 0) AND (NOT (Journal.Hon IS NULL)) AND (Journal.InsuranceSystem = " & 200901 & ") AND (TKassen.RegningGuid IS NULL) ORDER BY Journal.Dato", AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
            If Not rsFaktura.EOF Then
                bHasOnly = True
            End If
            rsFaktura.Close()

            rsFaktura = New ADODB.Recordset
            ' Probe for unbilled 2009 entries whose TKassen row has a RegningGuid; only EOF is
            ' read.
            rsFaktura.Open("SELECT Journal.*, TKassen.RegningGuid FROM Journal INNER JOIN TKassen ON Journal.TVRID = TKassen.ID WHERE (Journal.Kode > 0) AND (Journal.PID = " & GLBPID & ") AND (Journal.RID = " & pubCID & ") AND (Journal.Status = 'U') AND (Journal.Fakturert = 0) AND (NOT (Journal.Hon IS NULL)) AND (Journal.InsuranceSystem = " & 200901 & ") AND (NOT (TKassen.RegningGuid IS NULL)) ORDER BY Journal.Dato", AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
            If Not rsFaktura.EOF Then
                bHasEKA = True
            End If
            rsFaktura.Close()

            ' With both kinds present the user is told, and the dialog opens twice, Vanlig first
            ' and EDI second.
            If bHasEKA And bHasOnly Then
                'denne er for saml rak 2009
                UserMessage.ShowInformation("Det finnes både elektroniske og ikke elektroniske enkeltregninger for 2009 trygdesystem, så fakturabildet vil vises én gang for hver av dem.")

                SQL = "SELECT Journal.*, TKassen.RegningGuid FROM Journal INNER JOIN TKassen ON Journal.TVRID = TKassen.ID WHERE (Journal.Kode > 0) AND (Journal.PID = " & GLBPID & ") AND (Journal.RID = " & pubCID & ") AND (Journal.Status = 'U') AND (Journal.Fakturert = 0) AND (NOT (Journal.Hon IS NULL)) AND (Journal.InsuranceSystem = " & 200901 & ") AND (TKassen.RegningGuid IS NULL) ORDER BY Journal.Dato"
                rsFaktura = New ADODB.Recordset
                rsFaktura.Open(SQL, AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

                If Not rsFaktura.EOF Then
                    Try
                        fKont = New frmFaktKont
                        fKont.InsuranceSystem = Norsk.OpusNInsuranceSystem.IS2009
                        fKont.bFakturering = True
                        fKont.FakturaType = modFaktura.EDIFakturaType.Vanlig

                        fKont.FormLoad()
                        If Not fKont.IsDisposed Then
                            If fKont.ShowDialog() <> System.Windows.Forms.DialogResult.Cancel Then
                                OpusGlobal.Instance().DoRefreshDentalForms(Nothing, False, False)
                            End If
                        End If
                        fKont.Dispose()
                    Catch ex As Exception

                    End Try
                End If
                rsFaktura.Close()

                ' This query filters on Hon <> 0 where the bHasEKA probe only required Hon to be
                ' non-null. An entry with Hon = 0 therefore sets bHasEKA but is not found here,
                ' and the EDI dialog is then skipped.
                SQL = "SELECT Journal.*, TKassen.RegningGuid FROM Journal INNER JOIN TKassen ON Journal.TVRID = TKassen.ID WHERE (Journal.Kode > 0) AND (Journal.PID = " & GLBPID & ") AND (Journal.RID = " & pubCID & ") AND (Journal.Status = 'U') AND (Journal.Fakturert = 0) AND (Journal.Hon <> 0) AND (Journal.InsuranceSystem = " & 200901 & ") AND (NOT (TKassen.RegningGuid IS NULL)) ORDER BY Journal.Dato"
                rsFaktura = New ADODB.Recordset
                rsFaktura.Open(SQL, AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
                If Not rsFaktura.EOF Then
                    Try
                        fKont = New frmFaktKont
                        fKont.InsuranceSystem = Norsk.OpusNInsuranceSystem.IS2009
                        fKont.bFakturering = True
                        fKont.FakturaType = modFaktura.EDIFakturaType.EDI

                        fKont.FormLoad()
                        If Not fKont.IsDisposed Then
                            If fKont.ShowDialog() <> System.Windows.Forms.DialogResult.Cancel Then
                                OpusGlobal.Instance().DoRefreshDentalForms(Nothing, False, False)
                            End If
                        End If
                        fKont.Dispose()
                    Catch ex As Exception

                    End Try

                End If
                rsFaktura.Close()
            ElseIf bHasEKA And Not bHasOnly Then

                ' Only EDI entries exist here, with the same Hon <> 0 filter as above. If neither
                ' kind exists, no branch matches and no 2009 dialog opens.
                SQL = "SELECT Journal.*, TKassen.RegningGuid FROM Journal INNER JOIN TKassen ON Journal.TVRID = TKassen.ID WHERE (Journal.Kode > 0) AND (Journal.PID = " & GLBPID & ") AND (Journal.RID = " & pubCID & ") AND (Journal.Status = 'U') AND (Journal.Fakturert = 0) AND (Journal.Hon <> 0) AND (Journal.InsuranceSystem = " & 200901 & ") AND (NOT (TKassen.RegningGuid IS NULL)) ORDER BY Journal.Dato"
                rsFaktura = New ADODB.Recordset
                rsFaktura.Open(SQL, AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
                If Not rsFaktura.EOF Then
                    Try
                        fKont = New frmFaktKont
                        fKont.InsuranceSystem = Norsk.OpusNInsuranceSystem.IS2009
                        fKont.bFakturering = True
                        fKont.FakturaType = modFaktura.EDIFakturaType.EDI

                        fKont.FormLoad()
                        If Not fKont.IsDisposed Then
                            If fKont.ShowDialog() <> System.Windows.Forms.DialogResult.Cancel Then
                                OpusGlobal.Instance().DoRefreshDentalForms(Nothing, False, False)
                            End If
                        End If
                        fKont.Dispose()
                    Catch ex As Exception

                    End Try

                End If
                rsFaktura.Close()
            ElseIf Not bHasEKA And bHasOnly Then
                ' Only non-EDI entries exist here; the query repeats the bHasOnly probe, so it
                ' finds the rows that set the flag.
                SQL = "SELECT Journal.*, TKassen.RegningGuid FROM Journal INNER JOIN TKassen ON Journal.TVRID = TKassen.ID WHERE (Journal.Kode > 0) AND (Journal.PID = " & GLBPID & ") AND (Journal.RID = " & pubCID & ") AND (Journal.Status = 'U') AND (Journal.Fakturert = 0) AND (NOT (Journal.Hon IS NULL)) AND (Journal.InsuranceSystem = " & 200901 & ") AND (TKassen.RegningGuid IS NULL) ORDER BY Journal.Dato"
                rsFaktura = New ADODB.Recordset
                rsFaktura.Open(SQL, AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)


                If Not rsFaktura.EOF Then
                    Try
                        fKont = New frmFaktKont
                        fKont.InsuranceSystem = Norsk.OpusNInsuranceSystem.IS2009
                        fKont.bFakturering = True
                        fKont.FakturaType = modFaktura.EDIFakturaType.Vanlig

                        fKont.FormLoad()
                        If Not fKont.IsDisposed Then
                            If fKont.ShowDialog() <> System.Windows.Forms.DialogResult.Cancel Then
                                OpusGlobal.Instance().DoRefreshDentalForms(Nothing, False, False)
                            End If
                        End If
                        fKont.Dispose()
                    Catch ex As Exception

                    End Try
                End If
                rsFaktura.Close()

            End If
            ' i takes the values 201001, 201101, up to 202601 in steps of 100, which is seventeen
            ' insurance systems, each passed as a plain number to frmFaktKont.InsuranceSystem.
            ' Mid(i, 1, 4) turns 201501 into "2015" for the message below.
            For i As Integer = 201001 To 202601 Step 100
                bHasOnly = False
                bHasEKA = False
                ' Clearing the list for each system lets the first dialog of each invoice type
                ' open again; the two flags are also cleared here and after their blocks.
                SamlRakProviderList = Nothing

                Dim sWarning As String = ""

                rsFaktura = New ADODB.Recordset
                rsFaktura.Open("SELECT Journal.*, TKassen.RegningGuid FROM Journal INNER JOIN TKassen ON Journal.TVRID = TKassen.ID WHERE (Journal.Kode > 0) AND (Journal.PID = " & GLBPID & ") AND (Journal.RID = " & pubCID & ") AND (Journal.Status = 'U') AND (Journal.Fakturert = 0) AND (NOT (Journal.Hon IS NULL)) AND (Journal.InsuranceSystem = " & i & ") AND (TKassen.RegningGuid IS NULL) ORDER BY Journal.Dato", AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
                If Not rsFaktura.EOF Then
                    bHasOnly = True
                End If
                rsFaktura.Close()

                rsFaktura = New ADODB.Recordset
                rsFaktura.Open("SELECT Journal.*, TKassen.RegningGuid FROM Journal INNER JOIN TKassen ON Journal.TVRID = TKassen.ID WHERE (Journal.Kode > 0) AND (Journal.PID = " & GLBPID & ") AND (Journal.RID = " & pubCID & ") AND (Journal.Status = 'U') AND (Journal.Fakturert = 0) AND (NOT (Journal.Hon IS NULL)) AND (Journal.InsuranceSystem = " & i & ") AND (NOT (TKassen.RegningGuid IS NULL)) ORDER BY Journal.Dato", AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
                If Not rsFaktura.EOF Then
                    bHasEKA = True
                End If
                rsFaktura.Close()

                ' Unlike 2009, both blocks below run independently, so this message only announces
                ' the two dialogs that follow.
                If bHasEKA And bHasOnly Then
                    'denne er for saml rak 2010 og senere
                    UserMessage.ShowInformation("Det finnes både elektroniske og ikke elektroniske enkeltregninger for " & Mid(i, 1, 4) & " trygdesystem, så fakturabildet vil vises én gang for hver av dem.")
                End If

                ' Vanlig invoices for this system are handled before EDI ones. The two blocks
                ' differ only in the RegningGuid filter, the Hon filter and FakturaType.
                If bHasOnly Then
                    SQL = "SELECT Journal.*, TKassen.RegningGuid FROM Journal INNER JOIN TKassen ON Journal.TVRID = TKassen.ID WHERE (Journal.Kode > 0) AND (Journal.PID = " & GLBPID & ") AND (Journal.RID = " & pubCID & ") AND (Journal.Status = 'U') AND (Journal.Fakturert = 0) AND (NOT (Journal.Hon IS NULL)) AND (Journal.InsuranceSystem = " & i & ") AND (TKassen.RegningGuid IS NULL) ORDER BY Journal.Dato"
                    rsFaktura = New ADODB.Recordset
                    rsFaktura.Open(SQL, AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)


                    If Not rsFaktura.EOF Then
                        Try

                            ' The first dialog opens only while the list is Nothing. The provider
                            ' loop below reads the list's Count, so the list must be non-Nothing
                            ' by then; otherwise the read throws and the Catch resets the shared
                            ' fields.
                            If IsNothing(SamlRakProviderList) Then
                                fKont = New frmFaktKont
                                fKont.InsuranceSystem = i
                                fKont.bFakturering = True
                                fKont.FakturaType = modFaktura.EDIFakturaType.Vanlig

                                fKont.FormLoad()
                                If Not fKont.IsDisposed Then
                                    If fKont.ShowDialog() <> System.Windows.Forms.DialogResult.Cancel Then
                                        OpusGlobal.Instance().DoRefreshDentalForms(Nothing, False, False)
                                    End If
                                End If
                                fKont.Dispose()
                            End If

                            'removes providers until none are left
                            While SamlRakProviderList.Count > 0
                                ' Each pass first removes the provider just handled. When
                                ' SamlRakCurrentProviderNo is -1, the active provider
                                ' GetProviderNo(pubWID) is removed instead, and the question gets
                                ' a warning that it had nothing to invoice. Example: for the list
                                ' {"12","34"} with active provider "34", k = 0 does not match and
                                ' sets current to "12"; k = 1 matches and is removed, and current
                                ' stays "12".
                                If CDbl(SamlRakCurrentProviderNo) = -1 Then
                                    sWarning = "Aktiv behandler har ikke noe å faktuere. "

                                    For k As Short = 0 To SamlRakProviderList.Count - 1 Step 1
                                        If SamlRakProviderList.Item(k) = GetProviderNo(pubWID) Then
                                            SamlRakProviderList.RemoveAt(k)
                                            If SamlRakProviderList.Count > 0 Then
                                                SamlRakCurrentProviderNo = SamlRakProviderList.Item(0)
                                            Else
                                                SamlRakCurrentProviderNo = 0
                                            End If
                                            Exit For
                                        Else
                                            ' Current moves to the first entry at every index that
                                            ' does not match. If the active provider is absent,
                                            ' nothing is removed and current ends as the first
                                            ' entry.
                                            SamlRakCurrentProviderNo = SamlRakProviderList.Item(0)
                                        End If
                                    Next k

                                Else
                                    sWarning = ""
                                    ' Removes the current provider and moves to the new first
                                    ' entry, or to 0 (stored as "0") once the list is empty.
                                    ' Example: {"12","34","56"} with current "12" becomes
                                    ' {"34","56"} with current "34". If current is not in the
                                    ' list, nothing is removed on this pass.
                                    For k As Short = 0 To SamlRakProviderList.Count - 1 Step 1
                                        If SamlRakProviderList.Item(k) = SamlRakCurrentProviderNo Then
                                            SamlRakProviderList.RemoveAt(k)
                                            If SamlRakProviderList.Count > 0 Then
                                                SamlRakCurrentProviderNo = SamlRakProviderList.Item(0)
                                            Else
                                                SamlRakCurrentProviderNo = 0
                                            End If
                                            Exit For
                                        End If
                                    Next k
                                End If

                                ' The question is asked only while providers remain, so removing
                                ' the last one ends the loop without asking.
                                If SamlRakProviderList.Count > 0 Then
                                    ' Yes opens another Vanlig dialog for this system with the new
                                    ' first entry as current provider. No empties the list, which
                                    ' ends the While and skips the remaining providers.
                                    If UserMessage.ShowQuestion(sWarning & "Ønsker du å fakturere for annen behandler også?") = System.Windows.Forms.DialogResult.Yes Then
                                        fKont = New frmFaktKont
                                        fKont.InsuranceSystem = i
                                        fKont.bFakturering = True
                                        fKont.FakturaType = modFaktura.EDIFakturaType.Vanlig

                                        fKont.FormLoad()
                                        If Not fKont.IsDisposed Then
                                            If fKont.ShowDialog() <> System.Windows.Forms.DialogResult.Cancel Then
                                                OpusGlobal.Instance().DoRefreshDentalForms(Nothing, False, False)
                                            End If
                                        End If
                                        fKont.Dispose()

                                    Else
                                        'cancel all faktura processing at once
                                        While SamlRakProviderList.Count > 0
                                            SamlRakProviderList.RemoveAt(0)
                                        End While
                                    End If

                                End If

                            End While

                            ' An empty list goes back to Nothing and current to "0", so the EDI
                            ' block and the next system start with a fresh first dialog.
                            If SamlRakProviderList.Count = 0 Then
                                SamlRakProviderList = Nothing
                                SamlRakCurrentProviderNo = "0"
                            End If

                        Catch ex As Exception
                            ' Any failure in the dialogs or the provider loop, including a list
                            ' still Nothing after the first dialog, resets both shared fields. The
                            ' recordset is closed after the Try either way.
                            SamlRakProviderList = Nothing
                            SamlRakCurrentProviderNo = "0"
                        End Try


                    End If
                    rsFaktura.Close()
                    bHasOnly = False

                End If


                ' EDI invoices for this system go through the same first-dialog and provider loop
                ' as the Vanlig block, with FakturaType EDI.
                If bHasEKA Then
                    ' As for 2009, this query uses Hon <> 0 while the bHasEKA probe only required
                    ' a non-null Hon. A system whose only EDI entries have Hon = 0 therefore opens
                    ' no dialog.
                    SQL = "SELECT Journal.*, TKassen.RegningGuid FROM Journal INNER JOIN TKassen ON Journal.TVRID = TKassen.ID WHERE (Journal.Kode > 0) AND (Journal.PID = " & GLBPID & ") AND (Journal.RID = " & pubCID & ") AND (Journal.Status = 'U') AND (Journal.Fakturert = 0) AND (Journal.Hon <> 0) AND (Journal.InsuranceSystem = " & i & ") AND (NOT (TKassen.RegningGuid IS NULL)) ORDER BY Journal.Dato"
                    rsFaktura = New ADODB.Recordset
                    rsFaktura.Open(SQL, AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
                    If Not rsFaktura.EOF Then
                        Try

                            If IsNothing(SamlRakProviderList) Then
                                fKont = New frmFaktKont
                                fKont.InsuranceSystem = i
                                fKont.bFakturering = True
                                fKont.FakturaType = modFaktura.EDIFakturaType.EDI

                                fKont.FormLoad()
                                If Not fKont.IsDisposed Then
                                    If fKont.ShowDialog() <> System.Windows.Forms.DialogResult.Cancel Then
                                        OpusGlobal.Instance().DoRefreshDentalForms(Nothing, False, False)
                                    End If
                                End If
                                fKont.Dispose()
                            End If

                            'removes providers until none are left
                            While SamlRakProviderList.Count > 0
                                ' Same removal rules as the Vanlig provider loop; the extra
                                ' dialogs opened from this loop use FakturaType EDI.
                                If CDbl(SamlRakCurrentProviderNo) = -1 Then
                                    sWarning = "Aktiv behandler har ikke noe å faktuere. "

                                    For k As Short = 0 To SamlRakProviderList.Count - 1 Step 1
                                        If SamlRakProviderList.Item(k) = GetProviderNo(pubWID) Then
                                            SamlRakProviderList.RemoveAt(k)
                                            If SamlRakProviderList.Count > 0 Then
                                                SamlRakCurrentProviderNo = SamlRakProviderList.Item(0)
                                            Else
                                                SamlRakCurrentProviderNo = 0
                                            End If
                                            Exit For
                                        Else
                                            SamlRakCurrentProviderNo = SamlRakProviderList.Item(0)
                                        End If
                                    Next k

                                Else
                                    sWarning = ""
                                    For k As Short = 0 To SamlRakProviderList.Count - 1 Step 1
                                        If SamlRakProviderList.Item(k) = SamlRakCurrentProviderNo Then
                                            SamlRakProviderList.RemoveAt(k)
                                            If SamlRakProviderList.Count > 0 Then
                                                SamlRakCurrentProviderNo = SamlRakProviderList.Item(0)
                                            Else
                                                SamlRakCurrentProviderNo = 0
                                            End If
                                            Exit For
                                        End If
                                    Next k
                                End If

                                If SamlRakProviderList.Count > 0 Then
                                    If UserMessage.ShowQuestion(sWarning & "Ønsker du å fakturere for annen behandler også?") = System.Windows.Forms.DialogResult.Yes Then
                                        fKont = New frmFaktKont
                                        fKont.InsuranceSystem = i
                                        fKont.bFakturering = True
                                        fKont.FakturaType = modFaktura.EDIFakturaType.EDI

                                        fKont.FormLoad()
                                        If Not fKont.IsDisposed Then
                                            If fKont.ShowDialog() <> System.Windows.Forms.DialogResult.Cancel Then
                                                OpusGlobal.Instance().DoRefreshDentalForms(Nothing, False, False)
                                            End If
                                        End If
                                        fKont.Dispose()

                                    Else
                                        'cancel all faktura processing at once
                                        While SamlRakProviderList.Count > 0
                                            SamlRakProviderList.RemoveAt(0)
                                        End While
                                    End If

                                End If

                            End While

                            ' Clearing the list here means the next system's Vanlig block opens
                            ' its first dialog again.
                            If SamlRakProviderList.Count = 0 Then
                                SamlRakProviderList = Nothing
                                SamlRakCurrentProviderNo = "0"
                            End If

                        Catch ex As Exception
                            ' Same reset as in the Vanlig block; the recordset is still closed
                            ' after the Try.
                            SamlRakProviderList = Nothing
                            SamlRakCurrentProviderNo = "0"
                        End Try

                    End If
                    rsFaktura.Close()
                    bHasEKA = False

                End If

            Next i
        Else
            ' Options other than SamlRak open one dialog without InsuranceSystem or FakturaType,
            ' and no journal query decides whether it appears.
            fKont = New frmFaktKont
            fKont.bFakturering = True
            fKont.FormLoad()
            If Not fKont.IsDisposed Then
                ' The refresh follows the dialog whatever its result, unlike the SamlRak path,
                ' which skips it on Cancel.
                fKont.ShowDialog()
                OpusGlobal.Instance().DoRefreshDentalForms(Nothing, False, False)
            End If
            fKont.Dispose()
        End If

    End Sub
End Module
