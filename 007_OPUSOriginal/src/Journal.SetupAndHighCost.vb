' Holds setup, data and teardown helpers for the Journal form. A column index map, tooth arrays
' and a start-line ID from a filtered recordset are prepared here, and cost-estimate rows can be
' reset with direct SQL. GetHighCostAmountForSpecificRows walks a DataSet's first table by Kode,
' nets amounts against a 32001 row's RefHon and RefTB, writes corrected Hon values back into the
' rows, and adds to the shared dblSumTVR2008 field. StartStopwatch must run before StopStopwatch
' because both use _timeBefore. Dispose unhooks the global event handlers, then releases images,
' image lists, controls and data before calling the base Dispose.
Imports OPUS.UI.General
Imports log4net
Imports OPUS.UI.Components

Partial Public Class Journal
    Inherits OPUS.UI.General.frmBase

    'Form overrides dispose to clean up the component list.

    Private Sub DisposeImage(ByRef targetBox As PictureBox)
        ' Sets Image to Nothing after disposing it, so the box no longer holds a disposed image
        ' when it paints or is itself disposed.
        If targetBox.Image IsNot Nothing Then
            targetBox.Image.Dispose()
            targetBox.Image = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Disposes each image the enumeration yields, then empties the collection and drops the
    ''' stream, so the list holds no images before the caller disposes the list itself.
    ''' </summary>
    Private Sub DisposeImages(ByRef targetList As ImageList)
        For Each img As Image In targetList.Images
            img.Dispose()
        Next
        targetList.Images.Clear()
        targetList.ImageStream = Nothing
    End Sub

    ''' <summary>
    ''' Stores the start time in _timeBefore. StopStopwatch measures from that field, so this call
    ''' must come first.
    ''' </summary>
    Public Sub StartStopwatch()
        Trace.WriteLine(String.Format("Initialization of 'OPUS.Original.Journal' started..."))
        Me._timeBefore = DateTime.Now
    End Sub

    Public Sub StopStopwatch()
        Dim timeAfter As DateTime = DateTime.Now
        ' If StartStopwatch was never called, _timeBefore keeps its default value and the logged
        ' duration is very large. For a 2.34 second gap the f1 format logs 2.3.
        Dim timeDifference As TimeSpan = timeAfter.Subtract(Me._timeBefore)
        Trace.WriteLine(String.Format("Initialization of 'OPUS.Original.Journal' ended after {0:f1} seconds", timeDifference.TotalSeconds))
    End Sub

    ''' <summary>
    ''' Looks up OrthoRefund for the actor whose ActorID is PID, reading only the first row. Returns
    ''' 0 when no row matches. PID is an Integer, so the concatenated SQL gets digits only. CShort
    ''' throws if the stored value is outside the Short range.
    ''' </summary>
    Private Function RefusjonOfPID(ByRef PID As Integer) As Short
        Dim refusjon As Short
        Dim RS As New ADODB.Recordset
        RS.Open("select OrthoRefund from NoPatientActor Where ActorID = " & PID, AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
        If Not RS.EOF Then
            refusjon = CShort(DataKonv.IkkeNullTall(RS.Fields("OrthoRefund").Value))
        Else
            refusjon = 0
        End If
        ' The recordset is closed before returning, so nothing keeps the query open after the
        ' value is read.
        RS.Close()
        RS = Nothing
        Return refusjon
    End Function


    Friend Sub InitializeNoShow()
        ' Calls the Load handler directly, so the form's load-time setup runs without the form
        ' being shown.
        Journal_Load(Me, New System.EventArgs())
    End Sub

    ''' <summary>
    ''' Sets the numbers for the columns on the highest seq
    ''' </summary>
    Private Sub SetColNumber()
        With SSCol
            .Status = 0 'Always first!!
            .BID = 1 'Always second
            .Klinikk = 2 'Alltid Tredje
            ' increms goes up only after StudentActorID and User and stays at 3 from Dato on. That
            ' gives StudentActorID 3, User 4, Dato 5 and Files 30, so the indexes run from 0 to 30
            ' without gaps or repeats. Adding a column means shifting the later constants or
            ' increms.
            Dim increms As Short = 1 'Endre FØRSTE = x.EndreP trenger ikke likelig inkrementeres med 1
            .StudentActorID = CType(2 + increms, short)
            increms += 1
            .User = CType(2 + increms, short)
            increms += 1
            .Dato = CType(2 + increms, short)
            .Gruppe = CType(3 + increms, short)
            .Tn = CType(4 + increms, short)
            .Flate = CType(5 + increms, short)
            .ProductID = CType(6 + increms, short)
            .Takst = CType(7 + increms, short)
            .t = CType(8 + increms, short)
            .Min = CType(9 + increms, short)
            .Tekst = CType(10 + increms, short)
            .Diagnose = CType(11 + increms, short)
            .PaymentDivision =CType(12 + increms, short)
            .InsuranceRequest = 13 + increms
            .InsuranceClaim = 14 + increms
            .Insurance1 = CType(15 + increms, short)
            .Insurance2 = CType(16 + increms, short)
            .ReferencePrice = CType(17 + increms, short)
            .PatPayAmount = CType(18 + increms, short)
            .Technical = CType(19 + increms, short)
            .Hon = CType(20 + increms, short)
            .s = CType(21 + increms, short)
            .ID = CType(22 + increms, short)
            .Kode = CType(23 + increms, short)
            .TakstID = CType(24 + increms, short)
            .SIG = CType(25 + increms, short)
            .StudentOK = CType(26 + increms, short)
            .Files = CType(27 + increms, short)
        End With
    End Sub

    ''' <summary>
    ''' ReDim (88) gives indexes 0 to 88, and the two-dimensional arrays get 0 to 5 in the second
    ''' dimension. Without Preserve, any earlier contents are discarded, so calling this again
    ''' clears all three sets of arrays.
    ''' </summary>
    Private Sub DimTann()
        ReDim DTann(88)
        ReDim DEndo(88)
        ReDim DTrau(88)
        ReDim DFlate(88, 5)
        ReDim DAgenesi(88)
        ReDim pTann(88)
        ReDim PEndo(88)
        ReDim PTrau(88)
        ReDim PFlate(88, 5)
        ReDim UTann(88)
        ReDim UEndo(88)
        ReDim UTrau(88)
        ReDim UFlate(88, 5)
    End Sub

    ''' <summary>
    ''' Filters the caller's recordset to pubCID's rows with the listed codes excluded and sorts it
    ''' by ID descending, so the walk starts at the newest row. It stops at the first Kode 32000 or
    ''' 1300 row. If that is the first row walked, the result is its ID + 1; otherwise it is the ID
    ''' of the row walked just before it. With no such row, the result ends as the lowest ID walked,
    ''' and with no rows it stays 0.
    ''' </summary>
    Private Sub FinnBehStart(ByVal RS As ADODB.Recordset)
        Dim filter As String
        Dim _counter As Integer
        Dim lastId As Integer
        filter = "RID = " & pubCID & " AND InsuranceSystem <> 200807 And Status='U' And Kode>0 And Skjult=0 and kode <> 2000 and kode <> 2100 and kode <> 2200 and kode <> 2300 and kode <> 2400 and kode <> 2500 and kode <> 3100 and kode <> 3200 and kode <> 22300"
        RS.Filter = filter
        RS.Sort = "ID DESC"
        _counter = 1
        GlbPasBehStartLinjeId = 0
        If Not RS.EOF Then
            RS.MoveFirst()
            
            Do While Not RS.EOF
                Select Case RS.Fields("Kode").Value
                Case 32000
                    If (_counter = 1) Then
                        ' Example: if the newest matching row has ID 50 and Kode 1300, the result
                        ' is 51. If IDs 50 (other Kode) and 47 (Kode 1300) are walked in that
                        ' order, the result is 50 from lastId.
                        GlbPasBehStartLinjeId = RS.Fields("ID").Value + 1
                    Else
                        GlbPasBehStartLinjeId = lastId
                    End If
                    Exit Do
                Case 1300
                    If (_counter = 1) Then
                        GlbPasBehStartLinjeId = RS.Fields("ID").Value + 1
                    Else
                        GlbPasBehStartLinjeId = lastId
                    End If
                    Exit Do
                Case Else
                    GlbPasBehStartLinjeId = RS.Fields("ID").Value
                End Select

                lastId = RS.Fields("ID").Value
                _counter = _counter + 1
                RS.MoveNext()
            Loop
        End If

        ' This closes the recordset that the caller passed in, so the caller must not read it
        ' afterwards. Setting RS to Nothing only clears the local parameter.
        RS.Close()
        RS = Nothing
    End Sub 'FinnBehStart

    Private Sub CheckStartTreatmentTVR2008(ByVal overrideAlreadyChecked As Boolean)
    End Sub


    ''' <summary>
    ''' The returned text is a DataTable.Select filter that limits rows to the TakstID values
    ''' returned by SeClaimHelper. GetHighCostAmountForSpecificRows uses it to pick the rows that
    ''' RefTB is netted against.
    ''' </summary>
    Private Function GetValidSTBTreatmentCodesExpressionString() As String
        'Calls BusinessLogic component to get list of valid TR-codes and builds expression string:
        Dim claimHelper As New OPUS.BusinessLogic.Helpers.SeClaimHelper
        Dim expressionString As String = "TakstID IN (" & claimHelper.GetValidSTBTreatmentCodesString() & ")"

        Return expressionString
    End Function

    Private Sub CheckAndCalculateHighCostAmountTVR2008(ByVal overrideAlreadyChecked As Boolean)
    End Sub

    ''' <summary>
    ''' Runs three statements, and their order matters. Journal rows for PID that point at ID
    ''' through subID are unlinked first. The link rows are deleted next, while the subquery can
    ''' still find the CostEstimate row for ID. Deleting CostEstimate first would make that subquery
    ''' match nothing and leave the link rows in place.
    ''' </summary>
    Private Sub ResettKostOverslag(ByVal ID As Integer, ByVal PID As Integer)
        Dim cSQL As String
        Dim cstRowsSQL As String
        Dim res As Integer

        'Sletter evt tidligere slettet rader
        cSQL = "Update journal set subid = null where PID = " & PID & " AND subID = " & ID
        res = 0
        sqlExecute(cSQL, res, True)

        cstRowsSQL = "Delete lnkCostEstimateDentalRecord where CostEstimate_ID = (Select CostEstimateID from CostEstimate where DentalRecord_ID = " & ID & ")"
        res = 0
        sqlExecute(cstRowsSQL, res, True)

        cstRowsSQL = "Delete CostEstimate where DentalRecord_ID = " & ID
        res = 0
        sqlExecute(cstRowsSQL, res, True)
    End Sub

    ''' <summary>
    ''' Walks table 0 in row order. A 1300 row resets the running amount, so only rows after the
    ''' last 1300 row count. A 1402 row adds RefHon + RefTB. A 32001 row nets its RefTB and RefHon
    ''' against treatment rows. Any other non-zero Kode adds FkHon2 and also raises the field
    ''' dblSumTVR2008.
    ''' </summary>
    Private Function GetHighCostAmountForSpecificRows(ByVal ds As DataSet) As Double

        Dim thisInsertedRowAmount As Double = 0
        Dim totalInsertedRows As Double = 0

        For Each journalRow As DataRow In ds.Tables(0).Rows
            Select Case journalRow.Item("Kode")
                Case 1300S
                    thisInsertedRowAmount = 0
                Case 1402S

                    thisInsertedRowAmount += _
                        DataKonv.IkkeNullTall(journalRow("RefHon")) + _
                        DataKonv.IkkeNullTall(journalRow("RefTB"))

                    Case 32001S
                        'code for registration of total fee
                        Dim dictionaryOfHonCorrectionPerRow As New Dictionary(Of Integer, Decimal)
                        Dim listOfRowsThatShouldHaveHonZeroed As New List(Of Integer)
                        Dim thisAmount As Double = 0

                        Dim totalHonFirstPart As Double = DataKonv.IkkeNullTall(journalRow("RefHon"))
                        Dim totalSTBFirstPart As Double = DataKonv.IkkeNullTall(journalRow("RefTB"))

                        ' For each selected row, while RefTB remains, the amount drops by min(Hon,
                        ' FkHon2) and then rises by the clamped excess over the remainder. The net
                        ' drop is min(Hon, FkHon2, remainder). Example: RefTB 300, then rows Hon
                        ' 200/FkHon2 150 and Hon 100/FkHon2 120. The drops are 150 and 100. The
                        ' first row goes to the zero list, and the second gets a correction of 0.
                        If totalSTBFirstPart > 0 Then
                            Dim filterExpression As String = Me.GetValidSTBTreatmentCodesExpressionString()
                            Dim expressionSort As String = "Hon DESC, FkHon2 ASC" 'Compensation amount is in column FkHon2
                            Dim dataRowArray() As DataRow = ds.Tables(0).Select(filterExpression, expressionSort)

                            For Each treatmentRow As DataRow In dataRowArray

                                If totalSTBFirstPart > 0 Then
                                    If treatmentRow("Hon") <= treatmentRow("FkHon2") Then
                                        thisInsertedRowAmount -= treatmentRow("Hon")
                                        thisAmount = treatmentRow("Hon") - totalSTBFirstPart
                                    Else
                                        thisInsertedRowAmount -= treatmentRow("FkHon2")
                                        thisAmount = treatmentRow("FkHon2") - totalSTBFirstPart
                                    End If
                                    Dim originalTreatmentHonValue As Double = CType(treatmentRow("Hon"), Double)

                                    ' A row whose Hon is fully used by the remainder is listed for
                                    ' exclusion from the RefHon pass. Otherwise its leftover Hon
                                    ' is recorded. Dictionary.Add throws if two selected rows
                                    ' share an ID.
                                    If (totalSTBFirstPart - treatmentRow("Hon")) > 0 Then
                                        listOfRowsThatShouldHaveHonZeroed.Add(CType(treatmentRow("ID"), Integer))
                                    Else
                                        dictionaryOfHonCorrectionPerRow.Add(CType(treatmentRow("ID"), Integer), CType(originalTreatmentHonValue - totalSTBFirstPart, Decimal))
                                    End If
                                    'Rest STBFirstPart:
                                    totalSTBFirstPart = totalSTBFirstPart - originalTreatmentHonValue

                                    If thisAmount < 0 Then
                                        thisAmount = 0
                                    End If

                                    thisInsertedRowAmount += thisAmount
                                End If
                            Next
                        End If

                        ' Nets RefHon against the rows with the same TVRID, other than 32001 rows
                        ' and rows whose Hon was fully used by RefTB. It uses the same min(Hon,
                        ' FkHon2, remainder) reduction as the RefTB pass.
                        If totalHonFirstPart > 0 Then
                            Dim hz As String = String.Join(",", listOfRowsThatShouldHaveHonZeroed.ToArray())
                            Dim filterExpression As String = "Kode <> 32001 AND TVRID = " & journalRow("TVRID")
                            If hz <> "" Then
                                filterExpression &= " AND ID NOT IN (" & hz & ")"
                            End If

                            Dim expressionSort As String = "Hon DESC, FkHon2 ASC" 'Compensation amount is in column FkHon2
                            Dim dataRowArray() As DataRow = ds.Tables(0).Select(filterExpression, expressionSort)

                            For Each treatmentRow As DataRow In dataRowArray

                                If totalHonFirstPart > 0 Then
                                    If dictionaryOfHonCorrectionPerRow.ContainsKey(treatmentRow("ID")) Then
                                        ' This writes the reduced Hon back into the caller's
                                        ' DataSet. Later comparisons, and any later reader of the
                                        ' table, see the corrected value, not the original one.
                                        treatmentRow("Hon") = dictionaryOfHonCorrectionPerRow(treatmentRow("ID"))
                                    End If

                                    If treatmentRow("Hon") <= treatmentRow("FkHon2") Then
                                        thisInsertedRowAmount -= treatmentRow("Hon")
                                        thisAmount = treatmentRow("Hon") - totalHonFirstPart
                                    Else
                                        thisInsertedRowAmount -= treatmentRow("FkHon2")
                                        thisAmount = treatmentRow("FkHon2") - totalHonFirstPart
                                    End If

                                    'Rest honfirstpart:
                                    totalHonFirstPart -= treatmentRow("Hon")

                                    If thisAmount < 0 Then
                                        thisAmount = 0
                                    End If

                                    thisInsertedRowAmount += thisAmount
                                End If
                            Next
                        End If

                        ' Rows with Kode 32010 add nothing to either total.
                        Case 32010
                        Case Else
                            ' Rows with Kode 0 are skipped. Rows already netted by a 32001 row
                            ' still add their FkHon2 here when the outer loop reaches them.
                            If journalRow("Kode") <> 0 Then
                            ' This is a side effect on the form's running sum. Calling the method
                            ' twice on the same data adds to dblSumTVR2008 twice.
                            totalInsertedRows = Svensk.GetCompensationSumTVR2008(Me.dblTotalHighCostTVR2008, DataKonv.IkkeNullTall(journalRow("FkHon2")))
                            Me.dblSumTVR2008 += totalInsertedRows

                            thisInsertedRowAmount += DataKonv.IkkeNullTall(journalRow("FkHon2"))
                        End If
            End Select
        Next

        Return thisInsertedRowAmount
    End Function


    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Dim PrevCursor As Cursor
        ' The wait cursor is shown during teardown, and the previous cursor is restored in Finally
        ' even if a step throws.
        PrevCursor = Cursor.Current
        Cursor.Current = Cursors.WaitCursor
        Try

            ' The handlers are removed from the global singleton even when disposing is False.
            ' Otherwise the singleton would keep this form reachable and keep raising events into
            ' it after disposal.
            With Global.OPUS.Global.OpusGlobal.Instance()
                RemoveHandler .RefreshDentalForms, AddressOf RefreshDentalForms
                RemoveHandler .SignLines, AddressOf SignAllLines
                RemoveHandler .ActiveEmployeeChanged, AddressOf ActiveEmployeeChanged
                RemoveHandler .ActiveUserChanged, AddressOf ActiveUserChanged
                RemoveHandler .ActiveCustomerChanged, AddressOf ActorChanged
                RemoveHandler .ActiveCustomerRefreshed, AddressOf ActorRefreshed
                RemoveHandler .VisiQuickImageReceived, AddressOf VisiQuickImageReceived
            End With

            ' Each picture box is removed from pic2 before its image and the box itself are
            ' disposed, so no parent keeps a disposed child.
            If Disposing Then
                If Not _KjTann_0 Is Nothing Then
                    DisposeImage(_KjTann_0)
                    _KjTann_0.Dispose()
                    _KjTann_0 = Nothing
                End If
                If Not _KjTann_1 Is Nothing Then
                    DisposeImage(_KjTann_1)
                    _KjTann_1.Dispose()
                    _KjTann_1 = Nothing
                End If
                If Not _KjTann_2 Is Nothing Then
                    DisposeImage(_KjTann_2)
                    _KjTann_2.Dispose()
                    _KjTann_2 = Nothing
                End If
                If Not _KjTann_3 Is Nothing Then
                    DisposeImage(_KjTann_3)
                    _KjTann_3.Dispose()
                    _KjTann_3 = Nothing
                End If
                If Not kjBilde Is Nothing Then
                    Me.pic2.Controls.Remove(kjBilde)
                    DisposeImage(kjBilde)
                    kjBilde.Dispose()
                    kjBilde = Nothing
                End If
                If Not kjTann0 Is Nothing Then
                    Me.pic2.Controls.Remove(kjTann0)
                    DisposeImage(kjTann0)
                    kjTann0.Dispose()
                    kjTann0 = Nothing
                End If
                If Not kjTann1 Is Nothing Then
                    Me.pic2.Controls.Remove(kjTann1)
                    DisposeImage(kjTann1)
                    kjTann1.Dispose()
                    kjTann1 = Nothing
                End If
                If Not kjTann2 Is Nothing Then
                    Me.pic2.Controls.Remove(kjTann2)
                    DisposeImage(kjTann2)
                    kjTann2.Dispose()
                    kjTann2 = Nothing
                End If
                If Not kjTann3 Is Nothing Then
                    Me.pic2.Controls.Remove(kjTann3)
                    DisposeImage(kjTann3)
                    kjTann3.Dispose()
                    kjTann3 = Nothing
                End If

                ' Detaches the nested container chain from the form, starting with the innermost
                ' control.
                Me.PanelStatus.Controls.Remove(pic2)
                Me.ToolStripContainer1.ContentPanel.Controls.Remove(PanelStatus)
                Me.Controls.Remove(Me.ToolStripContainer1)

                ' Buttons drop their ImageList before the image lists are disposed below, so no
                ' button refers to a disposed list.
                Me._cmdStart_0.ImageList = Nothing
                Me._cmdStart_1.ImageList = Nothing
                Me._cmdStart_2.ImageList = Nothing
                Me.cmdFinn.ImageList = Nothing
                Me._cmdStart_70.ImageList = Nothing
                Me._cmdStart_71.ImageList = Nothing
                Me._cmdStart_72.ImageList = Nothing
                Me._cmdStart_73.ImageList = Nothing
                Me._cmdStart_74.ImageList = Nothing
                Me._cmdStart_75.ImageList = Nothing

                Me._cmdStart_0.ImageList = Nothing
                Me._cmdStart_1.ImageList = Nothing
                Me._cmdStart_2.ImageList = Nothing
                Me._cmdStart_3.ImageList = Nothing
                Me._cmdStart_6.ImageList = Nothing
                Me._cmdStart_8.ImageList = Nothing
                Me._cmdStart_9.ImageList = Nothing
                Me._cmdStart_10.ImageList = Nothing
                Me._cmdStart_11.ImageList = Nothing

                If Not ImageList1 Is Nothing Then
                    DisposeImages(ImageList1)
                    ImageList1.Dispose()
                    ImageList1 = Nothing
                End If
                If Not ImageList2 Is Nothing Then
                    DisposeImages(ImageList2)
                    ImageList2.Dispose()
                    ImageList2 = Nothing
                End If
                If Not ImageList3 Is Nothing Then
                    DisposeImages(ImageList3)
                    ImageList3.Dispose()
                    ImageList3 = Nothing
                End If
                If Not ImageList4 Is Nothing Then
                    DisposeImages(ImageList4)
                    ImageList4.Dispose()
                    ImageList4 = Nothing
                End If

                If Not (components Is Nothing) Then
                    components.Dispose()
                    components = Nothing
                End If

                If Not m_vb6FormDefInstance Is Nothing Then
                    m_vb6FormDefInstance = Nothing
                End If

                If Not Me.Status1 Is Nothing Then
                    Me.PanelStatus.Controls.Remove(Me.Status1)
                    Me.Status1.Dispose()
                    Me.Status1 = Nothing
                End If

                If Not Me.JournalStatus1 Is Nothing Then
                    Me.ToolStripContainer1.ContentPanel.Controls.Remove(Me.JournalStatus1)
                    Me.JournalStatus1.Dispose()
                    Me.JournalStatus1 = Nothing
                End If

                ' The data set is cleared before it is disposed and the reference is dropped, so
                ' its rows are released along with the form.
                If Not Me.journalDataSet Is Nothing Then
                    Me.journalDataSet.Clear()
                    Me.journalDataSet.Dispose()
                    Me.journalDataSet = Nothing
                End If

                ' The builder is emptied before the reference is dropped.
                If Not Me.stringBuilder Is Nothing Then
                    Me.stringBuilder.Remove(0, Me.stringBuilder.Length)
                    Me.stringBuilder = Nothing
                End If

                ' Detaches the shared recordset on MainOpus.objJr from its connection.
                If Not MainOpus.objJr.rs.ActiveConnection Is Nothing Then
                    MainOpus.objJr.rs.ActiveConnection = Nothing
                End If
            End If
        Catch ex As Exception
            ' Any exception is reported through VisErr and then swallowed, so MyBase.Dispose below
            ' still runs.
            VisErr(Me, ex, "Journal.Dispose")
        Finally
            Cursor.Current = PrevCursor
        End Try
        MyBase.Dispose(Disposing)
    End Sub
End Class
