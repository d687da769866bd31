Partial Friend Class InngGiro2
    Inherits OPUS.UI.General.frmBase

    Public WithEvents rdioBtnAllInvoicesOpt As OPUS.UI.General.OpusRadioButton
    Public WithEvents rdioBtnPatientInvoicesOpt As OPUS.UI.General.OpusRadioButton

    Private Enum Cols
        ''' <summary>
        ''' F0: Id as Integer
        ''' </summary>
        ID = 0
        ''' <summary>
        ''' F1: VID as Integer
        ''' </summary>
        BID = 1
        ''' <summary>
        ''' F2: Invoice Number as String: "00001234"
        ''' </summary>
        Invoice = 2 'InvoiceNumber
        ''' <summary>
        ''' F3: Patient Journalnummer as Integer
        ''' </summary>
        PatNo = 3
        ''' <summary>
        ''' F4: OCR as String "12345678901231234567890123"
        ''' </summary>
        OCR = 4
        ''' <summary>
        ''' F5: Pasientnavnet som last name first person name: "LASTNAME, FIRSTNAME"
        ''' </summary>
        PatName = 5   'LastName, FirstName
        ''' <summary>
        ''' F6: Dead person
        ''' </summary>
        Dead = 6
        ''' <summary>
        ''' F7: FakturaDato format as Date "YYMMDD"
        ''' </summary>
        InvoiceDate = 7   'Format is "YYMMDD"
        ''' <summary>
        ''' F8: DueAmount as Double 1 234.00  - formatted with normal formatting:  F, F2 and N2 except true thousand separator is used.
        ''' </summary>
        DueAmount = 8
        ''' <summary>
        ''' F9: TextStatus display value as String: "Status"
        ''' </summary>
        Status = 9
        ''' <summary>
        ''' F10: Exportstatus as Integer
        ''' </summary>
        Exp = 10
        ''' <summary>
        ''' F11: Betaling sid as Integer
        ''' </summary>
        BetID = 11
        ''' <summary>
        ''' F12: ForfallsDato as Date "YYMMDD"
        ''' </summary>
        DueDate = 12
        ''' <summary>
        ''' F13: FakturaFallt as String: "XX Dager": "test"
        ''' </summary>
        PastDueDate = 13
        ''' <summary>
        ''' F14: Reminder "X. Purring"
        ''' </summary>
        Reminder = 14
        ''' <summary>
        ''' F15: UnitId as Integer
        ''' </summary>
        RID = 15
        ''' <summary>
        ''' F16:PatientId as Integer 
        ''' </summary>
        PID = 16
        ''' <summary>
        ''' F17: FirstName as String
        ''' </summary>
        PatFirstName = 17
        ''' <summary>
        ''' F18: LastName as String
        ''' </summary>
        PatLastName = 18
        ''' <summary>
        ''' F19: Adress as String
        ''' </summary>
        PatAdr1 = 19
        ''' <summary>
        ''' F20: Adress2 as String
        ''' </summary>
        PatAdr2 = 20
        ''' <summary>
        ''' F21: PostOff as String
        ''' </summary>
        PatPostalOfficeNo = 21
        ''' <summary>
        ''' F22: InvoiceAmount as Double 1 234.00  - formatted with normal formatting:  F, F2 and N2 except true thousand separator is used.
        ''' </summary>
        InvoiceAmount = 22
        ''' <summary>
        ''' F23: purring planlagt false, or true
        ''' </summary>
        Planned = 23
        ''' <summary>
        ''' F24: Serial number  - same as GridrowNumber: "1, 2 ..." Can be used as a sorting column instead of InvoiceNumber
        ''' </summary>
        No = 24
        ''' <summary>
        ''' F25: Delivered serial number: OPUS: "1/1, ...3/22 ", SVEA ..."
        ''' </summary>
        NoX = 25
        ''' <summary>
        ''' F26: Leveres etter injisert tekst fra: Opus, Boost...
        ''' </summary>
        ExportedTo = 26
    End Enum

    Public ElderixIds As List(Of Integer)
    Public ElderixFunction As String
    Public ElderixParameter As String
    Public IsStartedFromElderix As Boolean

 


    ''' <summary>
    ''' Runs one request from the other module: sets provider and patient scope, marks the given
    ''' rows, then opens at most one function and closes the form.
    ''' </summary>
    Private Sub Elderix()
        Dim parameterText As String = Me.ElderixParameter
        Dim functionText As String = Me.ElderixFunction
        Dim keyIds As List(Of Integer) = Me.ElderixIds
        'Remove all previous information
        Me.ElderixParameter = String.Empty
        Me.ElderixFunction = String.Empty
        Me.ElderixIds = Nothing

        ' Both texts are needed. If either is empty, the request is only cleared and the form
        ' stays as it is.
        If Not String.IsNullOrEmpty(parameterText) AndAlso _
        Not String.IsNullOrEmpty(functionText) Then
            Dim bridge As New OPUS.UI.Main.ElderixBridge
            'parameterText
            Dim IsThisProvider As Boolean = bridge.IsParameterSet(parameterText, "ThisProvider")
            Dim IsAllProviders As Boolean = bridge.IsParameterSet(parameterText, "AllProviders")
            Dim IsActiveOrganization As Boolean = bridge.IsParameterSet(parameterText, "ActiveOrganization")
            Dim IsThisPatient As Boolean = bridge.IsParameterSet(parameterText, "ThisPatient")
            Dim IsAllPatients As Boolean = bridge.IsParameterSet(parameterText, "AllPatients")
            Dim IsPatientInvoice As Boolean = bridge.IsParameterSet(parameterText, "PatientInvoice")
            Dim IsAllInvoices As Boolean = bridge.IsParameterSet(parameterText, "AllInvoices")
            ' If no known scope parameter is present, nothing further happens, IsStartedFromElderix
            ' stays unchanged and the form is not closed.
            If IsThisProvider OrElse IsAllProviders OrElse IsActiveOrganization _
            OrElse IsThisPatient OrElse IsAllPatients OrElse IsPatientInvoice OrElse IsAllInvoices Then
                IsStartedFromElderix = True
                'Organization
                If IsThisProvider Then
                    'This provider
                    DenneBehOpt.Checked = True
                ElseIf IsAllProviders Then
                    'All providers
                    AlleBehOpt.Checked = True
                ElseIf IsActiveOrganization Then
                    'Active organization
                    rdioBtnActiveOrganisation.Checked = True
                End If
                'Patient
                If IsThisPatient Then
                    HentetPasOpt.Checked = True
                ElseIf IsAllPatients Then
                    AllePasOpt.Checked = True
                ElseIf IsPatientInvoice Then
                    rdioBtnPatientInvoicesOpt.Checked = True
                ElseIf IsAllInvoices Then
                    rdioBtnAllInvoicesOpt.Checked = True
                End If
                'Gridrows
                If Not keyIds Is Nothing AndAlso keyIds.Count > 0 Then
                    ElderixSelectGridRows(keyIds)
                End If

                ' Export history is opened without checking a button. The other three run only if
                ' their button is enabled when this line is reached. Only the first match runs.
                If bridge.IsFunctionFound(functionText, "ExportedInvoiceHistory") Then
                    OpenExportedInvoiceHistory()
                ElseIf bridge.IsFunctionFound(functionText, "PaymentPlan") AndAlso BetAvtPB.Enabled Then
                    OpenPaymentPlan()
                ElseIf bridge.IsFunctionFound(functionText, "PaymentReminder") AndAlso PurringPB.Enabled Then
                    OpenReminder()
                ElseIf bridge.IsFunctionFound(functionText, "PaymentExport") AndAlso cmdExport.Enabled Then
                    OpenMenuExport()
                End If
                ' Closes even when no function matched or its button was disabled.
                Me.Close()
            End If
        End If
    End Sub
End Class
