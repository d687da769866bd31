' Windows form that divides the outstanding amount of one Betaling row (lngPaymentID) among the
' providers whose journal lines belong to it, then posts the result. On load, InitForm sets the
' category flags and the grid column indexes. InitGrid then calls InitData, which reads the
' invoice and groups the journal amounts per provider on a separate transactional connection;
' InitGrid fills x from that result, derives each row's share with CalculatePercentage and binds x
' to TDBGrid1. Each edit of the present sum or the contribution percentage runs CalculateForm,
' which spreads contribution and reduction or increase over the rows by share and updates the
' summary labels. cmdPay_Click writes journal lines per non-zero cell, lowers the payment's rest
' amount and registers the settling payment through RegFaktBet.
Option Strict Off
Option Explicit On
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Imports OPUS.UI.General
Imports Rallavik.AutoReader.modDividePayment
Friend Class frmSplitAmount
	Inherits OPUS.UI.General.frmBase
    ''' <summary>
    ''' Separate connection opened in InitData with AdoCon's provider and credentials. The temp
    ''' table, the transaction and the grouped query all run on it, and InitGrid or the error
    ''' handlers close it and set it to Nothing.
    ''' </summary>
    Dim tmpAdoCon As ADODB.Connection
    ''' <summary>
    ''' Read by the error handlers of InitData and InitGrid to decide whether a rollback is needed
    ''' before closing tmpAdoCon.
    ''' </summary>
    Dim bInTransaction As Boolean
    ''' <summary>
    ''' Set once rs is created for the grouped query and cleared when it is closed, so the error
    ''' handlers only close a recordset that exists.
    ''' </summary>
    Dim bRecordCreated As Boolean
    ''' <summary>
    ''' Filled by InitGrid with one row per provider, addressed by the TDBCol indexes. It is bound
    ''' to TDBGrid1 through x.DataTable after each change, and the split routines write their
    ''' results back into it.
    ''' </summary>
    Dim x As Rome.Service.OPUSXarrayDB
	''' <summary>
	''' Category and split type are read during Load by InitForm, Translate and InitData, so the
	''' caller has to set them before the form loads.
	''' </summary>
	Public opEnumSplitType As EnumSplitType
	Public opEnumSplitCategory As EnumSplitCategory
    ''' <summary>
    ''' Used as Betaling.ID and matched against Journal.FaktID in the queries, and written as FaktID
    ''' on every journal row this form inserts.
    ''' </summary>
    Public lngPaymentID As Integer
    ''' <summary>
    ''' Written to the PID column of each Journal row inserted by cmdPay_Click and RegFaktBet.
    ''' </summary>
    Public lngPid As Integer
    ''' <summary>
    ''' Filled by InitForm. The same numbers address the cells of x and the display columns of
    ''' TDBGrid1.
    ''' </summary>
    Private TDBCol As ColType
    ''' <summary>
    ''' Shared by GetMVA, GetInvoiceInfo and InitData. The first two close it and set it to Nothing
    ''' before InitData reuses it for the grouped query, so their calls have to come first.
    ''' </summary>
    Private rs As ADODB.Recordset
    ''' <summary>
    ''' Built in InitData from a resource prefix, No and NoX, and embedded in every journal text
    ''' this form writes.
    ''' </summary>
    Dim strInvoice As String
    ''' <summary>
    ''' False until Load has filled the grid. CalculateForm and ResizeForm do nothing while it is
    ''' False, so TextChanged events raised during loading do not calculate on an empty grid.
    ''' </summary>
    Dim bIsLoaded As Boolean
    ''' <summary>
    ''' The payment's RestBel as read at load; CheckIfValid bounds the present sum by it.
    ''' </summary>
    Dim dblRemain As Double
    ''' <summary>
    ''' Same RestBel value, but set only when InitData reaches its end. SplitAmount subtracts the
    ''' grid total from it to get the other costs.
    ''' </summary>
    Dim dblRestAmount As Double
    ''' <summary>
    ''' Set by InitForm from the category: both True for opOffSygesikring, only bIncreasement for
    ''' opInsuranceCompany, and both False otherwise.
    ''' </summary>
    Dim bContribution, bIncreasement As Boolean
	
    ''' <summary>
    ''' Values the caller assigns to opEnumSplitCategory; they choose the journal queries, the
    ''' visible columns, the window title and the CodeX of reduction lines.
    ''' </summary>
    Enum EnumSplitCategory
        opOffSygesikring = 1
        opMunicipality = 2
        opInsuranceCompany = 3
        ' InngGiro2 compares IsTypeOfContact's result with these two as well; no other code gives them a value: new.
        opBusiness = 4
        opClinic = 5
    End Enum
    ''' <summary>
    ''' SaveData and InitData act on the stored percentage only when opPercentage is set, and
    ''' InitGrid runs CalculatePercentage only in that case.
    ''' </summary>
    Enum EnumSplitType
        opPercentage = 1
    End Enum

    Private Partial Structure ColType
        Public ID As Short
        Public Provider As Short
        Public Amount As Short
        Public Reduction As Short
        Public Increase As Short
        Public Contribution As Short
        Public Percentage As Short
        Public BID As Short
        Public RID As Short
    End Structure

    ''' <summary>
    ''' Registers the first instance as the shared default instance. This happens either while
    ''' DefInstance is creating it or when this form's type declares the assembly entry point;
    ''' failures of that entry-point check are swallowed.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        If m_vb6FormDefInstance Is Nothing Then
            If m_InitializingDefInstance Then
                m_vb6FormDefInstance = Me
            Else
                Try
                    'For the start-up form, the first instance created is the default instance.
                    If System.Reflection.Assembly.GetExecutingAssembly.EntryPoint.DeclaringType Is Me.GetType Then
                        m_vb6FormDefInstance = Me
                    End If
                Catch
                End Try
            End If
        End If
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

#Region "Upgrade Support "
	Private Shared m_vb6FormDefInstance As frmSplitAmount
	Private Shared m_InitializingDefInstance As Boolean
	''' <summary>
	''' Creates a new form whenever none is cached or the cached one was disposed.
	''' m_InitializingDefInstance tells the constructor to store the new instance.
	''' </summary>
	Public Shared Property DefInstance() As frmSplitAmount
		Get
			If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
				m_InitializingDefInstance = True
				m_vb6FormDefInstance = New frmSplitAmount
				m_InitializingDefInstance = False
			End If
			DefInstance = m_vb6FormDefInstance
		End Get
		Set(ByVal Value As frmSplitAmount)
			m_vb6FormDefInstance = Value
		End Set
	End Property
#End Region

    ''' <summary>
    ''' Order matters here. InitForm fills TDBCol and the category flags that InitData and InitGrid
    ''' use, and x must exist before InitGrid fills it. bIsLoaded is set only after the grid holds
    ''' data, so calculations triggered earlier are skipped.
    ''' </summary>
    Private Sub frmSplitAmount_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try
            Cursor.Current = Cursors.WaitCursor
            InitForm()
            Translate()
            x = New Rome.Service.OPUSXarrayDB
            ' Initial bounds only; InitGrid clears x and sets its bounds again from the record
            ' count.
            x.ReDim(0, 0, 0, 9)
            InitGrid()
            Call FormatMSDate(cboDate1)
            ' Future dates cannot be picked; RegFaktBet writes this value to RefDato and into the
            ' payment text.
            cboDate1.MaxDate = CDate(CStr(Today))
            bIsLoaded = True
            ' Called explicitly because the Resize events raised while bIsLoaded was still False
            ' were ignored.
            ResizeForm()
            ' Runs InitForm again after the grid has been bound and resized, applying captions,
            ' locks, visibility and alignment to the columns once more.
            InitForm()
            Cursor.Current = Cursors.Default
        Catch ex As Exception
            Cursor.Current = Cursors.Default
            Call VisErr(Me, ex, "frmSplitAmount_Load")
        End Try
    End Sub

    ''' <summary>
    ''' Puts the cursor in the present-sum box, the value that drives the split recalculation.
    ''' </summary>
    Private Sub frmSplitAmount_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
        Try
            txtPresentSum.Focus()
        Catch ex As Exception
            Call VisErr(Me, ex, "frmSplitAmount_Activated")
        End Try
    End Sub

    Private Sub frmSplitAmount_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize
        Call ResizeForm()
    End Sub

    ''' <summary>
    ''' Releases x and closes rs if it is still set. tmpAdoCon is not touched here, since InitGrid
    ''' or the error handlers already closed it.
    ''' </summary>
    Private Sub frmSplitAmount_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed
        x = Nothing
        Call TerminateRs()
    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        Try
            Me.Close()
        Catch ex As Exception
            VisErr(Me, ex, "frmSplitAmount.cmdCancel_Click")
        End Try
    End Sub

    ''' <summary>
    ''' Errors are ignored so that closing the form does not fail on a recordset that is already
    ''' closed or detached.
    ''' </summary>
    Private Sub TerminateRs()
        On Error Resume Next

        If Not rs Is Nothing Then
            If rs.State <> 0 Then rs.Close()
            rs = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Reads VAT.VATValue for the given VatID through a disconnected client-side recordset. Returns
    ''' 4 when the row is missing, the value is NULL or the query fails, because that default is
    ''' assigned first. InitData uses it to prefill the contribution percentage from VAT row 11,
    ''' which SaveData maintains.
    ''' </summary>
    Private Function GetMVA(ByRef intID As Short) As Short
        Try
            GetMVA = 4

            rs = New ADODB.Recordset
            rs.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            rs.Open("SELECT VATValue FROM VAT WHERE VatID = " & intID, AdoCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
            ' Detaching the client-side recordset keeps the fetched rows readable without holding
            ' AdoCon.
            rs.ActiveConnection = Nothing
            If Not rs.EOF Then
                If Not IsDBNull(rs.Fields("VATValue").Value) Then
                    GetMVA = rs.Fields("VATValue").Value
                End If
            End If
            rs.Close()
            rs = Nothing
        Catch ex As Exception
            VisErr(Me, ex, "frmSplitAmount.GetMVA")
        End Try
    End Function

    ''' <summary>
    ''' Stores the percentage entered at payment time in VAT row 11, updating the row when sqlGet
    ''' finds it and inserting it otherwise. The next load of the form then starts from the same
    ''' value through GetMVA(11). Nothing is stored unless the split type is opPercentage and
    ''' bContribution is on.
    ''' </summary>
    Private Sub SaveData(ByRef intPercentage As Short)
        Try
            Dim intVatID As Short

            Select Case opEnumSplitType
                Case EnumSplitType.opPercentage
                    If bContribution Then
                        intVatID = 11
                        ' A non-empty result from sqlGet means the row exists, so it is updated
                        ' rather than inserted a second time.
                        If CStr(sqlGet("SELECT VATID FROM VAT WHERE VATID = " & intVatID, True, Nothing)) <> "" Then
                            Call sqlExecute("UPDATE VAT SET VATValue = " & intPercentage & " WHERE VATID = " & intVatID, 0, True)
                        Else
                            Call sqlExecute("INSERT INTO VAT (VATID, VATValue) VALUES(" & intVatID & ", " & intPercentage & ")", 0, True)
                        End If
                    End If
            End Select
        Catch ex As Exception
            VisErr(Me, ex, "frmSplitAmount.SaveData")
        End Try
    End Sub

    ''' <summary>
    ''' Removes the table built by CreateTempTable. Errors are ignored so a failed drop does not
    ''' stop InitGrid before it commits.
    ''' </summary>
    Private Sub DropTempTable()
        On Error Resume Next
        Dim strText As String
        Dim e As Integer

        strText = "DROP TABLE #TempDivideAmount"

        Call sqlExecute(strText, e, False)
    End Sub

    ''' <summary>
    ''' Formats Amount and Contribution cells as "#,##0.00" at display time. InitForm sets the
    ''' NumberFormat of those columns to "FormatText Event", which routes them through this handler;
    ''' other columns are left as they are.
    ''' </summary>
    Private Sub TDBGrid1_FormatText(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.FormatTextEventArgs) Handles TDBGrid1.FormatText
        Dim ColIndex As Integer

        ColIndex = e.ColIndex

        Select Case ColIndex
            Case TDBCol.Amount, TDBCol.Contribution
                e.Value = VB6.Format(DataKonv.IkkeNullTall(e.Value), "#,##0.00")
        End Select
    End Sub


    ''' <summary>
    ''' Rounds the magnitude to the nearest half unit and restores the sign. Fractions below 0.25
    ''' are dropped, 0.25 up to below 0.75 become .5, and 0.75 or more round up. Example: 12.30
    ''' gives 12.5, 12.80 gives 13, 12.20 gives 12, and -3.80 is handled as 3.80 and returns -4.
    ''' Used for every row share except the last, which takes the exact rest.
    ''' </summary>
    Private Function RoundOff(ByRef dblSum As Double) As Double
        Dim dblAmount As Double
        Dim dblInteger As Double
        Dim dblDecimals As Double
        Dim bNeg As Boolean

        Try
            If dblSum < 0 Then
                bNeg = True
                dblAmount = dblSum * -1
            Else
                dblAmount = dblSum
            End If

            ' Fix truncates toward zero, and working on the absolute value keeps negative amounts
            ' rounded the same way as positive ones.
            dblInteger = Fix(dblAmount)
            dblDecimals = dblAmount - dblInteger

            If dblDecimals >= 0.75 Then
                RoundOff = dblInteger + 1

            ElseIf dblDecimals >= 0.25 Then
                RoundOff = dblInteger + 0.5
            Else
                RoundOff = dblInteger
            End If
            If bNeg Then
                RoundOff = RoundOff * -1
            End If
        Catch ex As Exception
            VisErr(Me, ex, "frmSplitAmount.RoundOff")
        End Try
    End Function

    ''' <summary>
    ''' A new contribution percentage recomputes the whole split, contribution column included.
    ''' </summary>
    Private Sub txtAdmPercentage_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtAdmPercentage.TextChanged
        Try
            CalculateForm(True)
        Catch ex As Exception
            VisErr(Me, ex, "frmSplitAmount.txtAdmPercentage_TextChanged")
        End Try
    End Sub

    ''' <summary>
    ''' A new present sum recalculates contribution and reduction or increase for every row.
    ''' </summary>
    Private Sub txtPresentSum_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtPresentSum.TextChanged
        Try
            CalculateForm(True)
        Catch ex As Exception
            VisErr(Me, ex, "frmSplitAmount.txtPresentSum_TextChanged")
        End Try
    End Sub

    ''' <summary>
    ''' A manual edit in the grid only re-totals the cells as entered (CalculateForm(False)) instead
    ''' of redistributing the amounts.
    ''' </summary>
    Private Sub TDBGrid1_Change1(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TDBGrid1.Change
        Try
            CalculateForm(False)
        Catch ex As Exception
            VisErr(Me, ex, "frmSplitAmount.TDBGrid1_Change")
        End Try
    End Sub

    ''' <summary>
    ''' Returns False and shows a warning when the present sum goes past the payment's rest amount
    ''' dblRemain. The limit is an upper bound when the rest is zero or positive and a lower bound
    ''' when it is negative. Example: a rest of 500 and a present sum of 600 fails. Categories with
    ''' bIncreasement skip the check, and a non-numeric present sum counts as 0.
    ''' </summary>
    Private Function CheckIfValid() As Boolean
        Dim dblPresentSum As Double

        Try
            CheckIfValid = True
            If IsNumeric(txtPresentSum.Text) Then
                dblPresentSum = CDbl(txtPresentSum.Text)
            End If
            If Not bIncreasement Then
                If dblRemain >= 0 Then
                    If dblPresentSum > dblRemain Then
                        CheckIfValid = False
                        UserMessage.ShowWarning(Me, LoadResString(7501))
                    End If
                Else
                    If dblPresentSum < dblRemain Then
                        CheckIfValid = False
                        UserMessage.ShowWarning(Me, LoadResString(7501))
                    End If
                End If
            End If
            ' Repaints the grid after the split routines have written new values into x.
            TDBGrid1.Refresh()
        Catch ex As Exception
            VisErr(Me, ex, "frmSplitAmount.CheckIfValid")
        End Try

    End Function

    ''' <summary>
    ''' Spreads the difference between the grid total and the present sum over the rows by their
    ''' Percentage share. Other costs are dblRestAmount minus the grid total. The amount to spread
    ''' is grid total minus present sum, plus other costs, minus contribution; zero or more is a
    ''' reduction, and below zero is an increase stored as a positive figure. Example: total 1000,
    ''' rest 1200 and present 900 give other costs 200 and 300 to reduce. Shares 0.3 and 0.7 yield
    ''' 90 and 210.
    ''' </summary>
    Private Sub SplitAmount(ByRef dblCompensationSum As Double, ByRef dblPresentSum As Double, _
                            ByRef dblRemainder As Double, ByRef dblReduction As Double, _
                            ByRef dblIncreasement As Double, ByRef dblContribution As Double, ByRef dblOtherCosts As Double)
        Dim dblSum As Double
        Dim i As Short
        Dim intLastRow As Short
        Dim dblPartSum As Double
        Dim dblTotal As Double
        Dim dblReductionPartSum As Double
        Dim dblIncreasePartSum As Double
        Dim bReduction As Boolean

        Try
            dblOtherCosts = dblRestAmount - dblCompensationSum

            ' Example of an increase: total 1000, other costs 200, present 1300 and no
            ' contribution give -100, so the else branch takes over.
            dblSum = (dblCompensationSum - dblPresentSum) + dblOtherCosts - dblContribution
            If dblSum >= 0 Then
                bReduction = True

                ' Only the column matching the sign becomes editable and white; the other one is
                ' locked and grayed, which overrides the locks set by InitForm.
                TDBGrid1.Splits(0).DisplayColumns(CShort(TDBCol.Reduction)).Locked = False
                TDBGrid1.Splits(0).DisplayColumns(CShort(TDBCol.Reduction)).AllowFocus = True
                TDBGrid1.Splits(0).DisplayColumns(CShort(TDBCol.Reduction)).Style.BackColor = System.Drawing.Color.White

                TDBGrid1.Splits(0).DisplayColumns(CShort(TDBCol.Increase)).Locked = True
                TDBGrid1.Splits(0).DisplayColumns(CShort(TDBCol.Increase)).AllowFocus = False
                TDBGrid1.Splits(0).DisplayColumns(CShort(TDBCol.Increase)).Style.BackColor = System.Drawing.Color.Gray
            Else
                TDBGrid1.Splits(0).DisplayColumns(CShort(TDBCol.Reduction)).Locked = True
                TDBGrid1.Splits(0).DisplayColumns(CShort(TDBCol.Reduction)).AllowFocus = False
                TDBGrid1.Splits(0).DisplayColumns(CShort(TDBCol.Reduction)).Style.BackColor = System.Drawing.Color.Gray

                TDBGrid1.Splits(0).DisplayColumns(CShort(TDBCol.Increase)).Locked = False
                TDBGrid1.Splits(0).DisplayColumns(CShort(TDBCol.Increase)).AllowFocus = True
                TDBGrid1.Splits(0).DisplayColumns(CShort(TDBCol.Increase)).Style.BackColor = System.Drawing.Color.White
            End If

            ' Rows 0 through x.UpperBound - 1 are split, and the row at intLastRow absorbs any
            ' rounding difference.
            intLastRow = x.UpperBound - 1
            For i = 0 To intLastRow
                If bReduction Then
                    ' The last row takes dblSum minus what was already handed out, so the rounded
                    ' parts add up exactly to dblSum.
                    If i = intLastRow Then
                        dblPartSum = dblSum - dblTotal
                    Else
                        dblPartSum = RoundOff(dblSum * CDbl(x(i, TDBCol.Percentage)))
                        ' Keeps a positive rounded share from pushing the running total past
                        ' dblSum, which would leave a negative amount for the last row.
                        If dblPartSum >= 0 And dblPartSum > dblSum - dblTotal Then
                            dblPartSum = dblSum - dblTotal
                        End If
                    End If
                    dblReduction = dblReduction + dblPartSum
                    dblReductionPartSum = dblPartSum
                    dblIncreasePartSum = 0
                Else
                    If i = intLastRow Then
                        dblPartSum = dblSum - dblTotal
                    Else
                        dblPartSum = RoundOff(dblSum * CDbl(x(i, TDBCol.Percentage)))
                        ' Mirror of the reduction cap for negative shares. Example: with dblSum
                        ' -100, a first share of -30 is not capped, and the last row then gets
                        ' -70.
                        If dblPartSum <= 0 And dblPartSum < dblSum - dblTotal Then
                            dblPartSum = dblSum - dblTotal
                        End If
                    End If
                    ' Increase shares are negative here and are flipped to positive for the
                    ' Increase column and the dblIncreasement total.
                    dblIncreasement = dblIncreasement + (dblPartSum * -1)
                    dblReductionPartSum = 0
                    dblIncreasePartSum = dblPartSum * -1
                End If
                dblTotal = dblTotal + dblPartSum

                ' Both columns are rewritten for every row, so switching between reduction and
                ' increase clears the cells of the other mode.
                x(i, TDBCol.Increase) = VB6.Format(dblIncreasePartSum, "#,##0.00")
                x(i, TDBCol.Reduction) = VB6.Format(dblReductionPartSum, "#,##0.00")
            Next i

            With TDBGrid1
                .DataSource = x.DataTable
                .Rebind(True)
            End With

            ' Whatever the loop did not assign. The last row takes the exact rest, so this is 0
            ' whenever that row was reached.
            dblRemainder = dblSum - dblTotal
        Catch ex As Exception
            VisErr(Me, ex, "frmSplitAmount.SplitAmount")
        End Try
    End Sub

    ''' <summary>
    ''' Sets the category flags, assigns fixed column indexes to TDBCol and configures the first
    ''' split of TDBGrid1. Captions come from resources, the configured columns start locked and
    ''' unfocusable, and Percentage, BID and RID are hidden. Increase and Contribution are shown
    ''' only when their flag is on. SplitAmount later unlocks Reduction or Increase by the sign of
    ''' the split. Must run before InitGrid, which indexes x by TDBCol.
    ''' </summary>
    Private Sub InitForm()
        Try
            Select Case opEnumSplitCategory
                Case EnumSplitCategory.opOffSygesikring
                    bContribution = True
                    bIncreasement = True
                Case EnumSplitCategory.opInsuranceCompany
                    bContribution = False
                    bIncreasement = True
                Case Else
                    bContribution = False
                    bIncreasement = False
            End Select

            ' These indexes must match the cells InitGrid writes into x, since the grid columns
            ' and x use the same numbers. x is sized up to index 8, the RID column.
            With TDBCol
                .ID = 0
                .Provider = 1
                .Amount = 2
                .Reduction = 3
                .Increase = 4
                .Contribution = 5
                .Percentage = 6
                .BID = 7
                .RID = 8
            End With

            With TDBGrid1.Splits(0)
                .FetchRowStyles = True
                .ExtendRightColumn = True

                'ID
                With .DisplayColumns(TDBCol.ID)
                    .DataColumn.Caption = LoadResString(1143)
                    .Locked = True
                    .AllowFocus = False
                End With
                'provider
                With .DisplayColumns(TDBCol.Provider)
                    .DataColumn.Caption = LoadResString(1258)
                    .Locked = True
                    .AllowFocus = False
                End With
                'Amount
                With .DisplayColumns(TDBCol.Amount)
                    .DataColumn.Caption = LoadResString(1283)
                    .Locked = True
                    .AllowFocus = False
                    .DataColumn.NumberFormat = "FormatText Event"
                End With

                'Reduction
                With .DisplayColumns(TDBCol.Reduction)
                    .DataColumn.Caption = LoadResString(3324)
                    .Locked = True
                    .AllowFocus = False
                End With
                'Increase
                With .DisplayColumns(TDBCol.Increase)
                    ' The Increase caption uses a different resource string for Danish than for
                    ' other languages.
                    If OpusLang = eLanguage.isDansk Then
                        .DataColumn.Caption = LoadResString(7517)
                    Else
                        .DataColumn.Caption = LoadResString(7519)
                    End If
                    .Locked = True
                    .AllowFocus = False
                End With
                'Contribution
                With .DisplayColumns(TDBCol.Contribution)
                    .DataColumn.Caption = LoadResString(3342)
                    .Locked = True
                    .AllowFocus = False
                    .DataColumn.NumberFormat = "FormatText Event"
                End With
                .DisplayColumns(TDBCol.ID).Visible = True
                .DisplayColumns(TDBCol.Amount).Visible = True
                .DisplayColumns(TDBCol.Reduction).Visible = True
                .DisplayColumns(TDBCol.Provider).Visible = True
                .DisplayColumns(TDBCol.Percentage).Visible = False
                .DisplayColumns(TDBCol.BID).Visible = False
                .DisplayColumns(TDBCol.RID).Visible = False
                .DisplayColumns(TDBCol.Amount).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
                .DisplayColumns(TDBCol.Reduction).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
                .Style.BackColor = System.Drawing.Color.LightGray

                ' Visibility of Increase and Contribution follows the flags. ResizeForm also gives
                ' hidden columns width 0 so the Provider column gets the space.
                If bIncreasement Then
                    .DisplayColumns(TDBCol.Increase).Visible = True
                    .DisplayColumns(TDBCol.Increase).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
                Else
                    .DisplayColumns(TDBCol.Increase).Visible = False
                End If
                If bContribution Then
                    .DisplayColumns(TDBCol.Contribution).Visible = True
                    .DisplayColumns(TDBCol.Contribution).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
                Else
                    .DisplayColumns(TDBCol.Contribution).Visible = False
                End If

            End With
            TDBGrid1.Rebind(True)
        Catch ex As Exception
            VisErr(Me, ex, "frmSplitAmount.InitForm")
        End Try
    End Sub

    ''' <summary>
    ''' Loads the window title, labels, button captions and the four option captions from resource
    ''' strings; opOffSygesikring has a title of its own. Errors are ignored so a failing resource
    ''' lookup does not stop loading.
    ''' </summary>
    Private Sub Translate()
        On Error Resume Next

        Select Case opEnumSplitCategory
            Case EnumSplitCategory.opOffSygesikring
                Me.Text = LoadResString(7507)
            Case Else
                Me.Text = LoadResString(7514)
        End Select

        lblAdmPercentage.Text = LoadResString(3342) & ":(%)"
        lblPresentSum.Text = LoadResString(7508) & ":"
        lblRemainder.Text = LoadResString(7509) & ":"
        lblSum.Text = LoadResString(35) & ":"
        lblTotal.Text = LoadResString(385) & ":"
        lblTotalCompensation.Text = LoadResString(7510) & ":"
        lblRemain.Text = LoadResString(7511) & ":"

        cmdPay.Text = LoadResString(7513)
        cmdCancel.Text = LoadResString(2)
        ' The order of opt(0) to opt(3) matters: RegFaktBet picks the journal code and numbering
        ' from whichever of them is checked.
        opt(0).Text = LoadResString(4247)
        opt(1).Text = LoadResString(4250)
        opt(2).Text = LoadResString(4248)
        opt(3).Text = LoadResString(4251)

        Me.lblDate.Text = LoadResString(7512)
    End Sub

    ''' <summary>
    ''' Lays the form out from the right edge. The grid width follows the form width, the summary
    ''' rows are stacked upward from the buttons at the bottom, and the grid height fills the space
    ''' above the column-sum row. Sizes are converted between pixels and twips through the VB6
    ''' helpers, so fixed offsets such as 25, 50 and 500 are in twips. Does nothing until bIsLoaded
    ''' is True, and errors are ignored.
    ''' </summary>
    Private Sub ResizeForm()
        On Error Resume Next
        If bIsLoaded Then
            Dim pos As Single
            ' Twice the grid's left margin, used as the right margin for the grid, labels and
            ' buttons.
            Dim buffer As Single = (VB6.PixelsToTwipsX(TDBGrid1.Left) * 2)

            TDBGrid1.Width = VB6.TwipsToPixelsX((VB6.PixelsToTwipsX(Width) - buffer * 1.5))

            Dim newWidth As Single = VB6.PixelsToTwipsX(Width) - buffer

            pos = VB6.PixelsToTwipsX(Width) - buffer

            ' Labels under Contribution and Increase are placed only when those columns are
            ' visible. pos ends at the left edge of the leftmost of them, and lblReduction is
            ' aligned to its left.
            If bContribution Then
                pos = newWidth - VB6.PixelsToTwipsX(lblContribution.Width)
                lblContribution.Left = VB6.TwipsToPixelsX(pos)
            End If
            If bIncreasement Then
                pos = pos - VB6.PixelsToTwipsX(lblIncrease.Width)
                lblIncrease.Left = VB6.TwipsToPixelsX(pos)
            End If

            lblReduction.Left = VB6.TwipsToPixelsX(pos - VB6.PixelsToTwipsX(lblReduction.Width))
            lblCompensationAmount.Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(lblReduction.Left) - VB6.PixelsToTwipsX(lblCompensationAmount.Width) - 25)

            lblSum.Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(lblCompensationAmount.Left) - VB6.PixelsToTwipsX(lblSum.Width) - 25)
            lblTotal.Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(lblTotalAmount.Left) - VB6.PixelsToTwipsX(lblTotal.Width))
            lblRemain.Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(lblRemainAmount.Left) - VB6.PixelsToTwipsX(lblRemain.Width))
            lblTotalCompensationAmount.Left = VB6.TwipsToPixelsX(newWidth - VB6.PixelsToTwipsX(lblTotalCompensationAmount.Width))
            lblRemainAmount.Left = lblTotalCompensationAmount.Left
            lblTotalAmount.Left = lblTotalCompensationAmount.Left

            lblTotalCompensation.Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(lblTotalCompensationAmount.Left) - VB6.PixelsToTwipsX(lblTotalCompensation.Width))

            cmdCancel.Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(Width) - buffer - VB6.PixelsToTwipsX(cmdCancel.Width))
            cmdPay.Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(cmdCancel.Left) - VB6.PixelsToTwipsX(cmdPay.Width) - 50)

            cmdCancel.Top = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(Height) - VB6.PixelsToTwipsY(cmdCancel.Height) - 500)
            cmdPay.Top = cmdCancel.Top
            ' Rows are stacked bottom up: buttons, total, remain, total compensation, then the
            ' column-sum row. Each row uses the one below it, so this order has to be kept.
            lblTotalAmount.Top = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(cmdCancel.Top) - VB6.PixelsToTwipsY(lblTotalAmount.Height) - 50)
            lblTotal.Top = lblTotalAmount.Top
            lblRemainAmount.Top = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(lblTotal.Top) - VB6.PixelsToTwipsY(lblRemainAmount.Height) - 50)
            lblRemain.Top = lblRemainAmount.Top

            lblTotalCompensationAmount.Top = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(lblRemainAmount.Top) - VB6.PixelsToTwipsY(lblRemainAmount.Height) - 50)
            lblTotalCompensation.Top = lblTotalCompensationAmount.Top

            lblContribution.Top = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(lblTotalCompensationAmount.Top) - VB6.PixelsToTwipsY(lblContribution.Height) - 50)
            lblIncrease.Top = lblContribution.Top
            lblReduction.Top = lblContribution.Top
            lblCompensationAmount.Top = lblContribution.Top
            lblSum.Top = lblContribution.Top

            ' The grid ends 50 twips above the column-sum row placed just before it.
            TDBGrid1.Height = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(lblSum.Top) - 50 - VB6.PixelsToTwipsY(TDBGrid1.Top))
            txtPresentSum.Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(Width) - buffer - VB6.PixelsToTwipsX(txtPresentSum.Width))
            txtAdmPercentage.Left = txtPresentSum.Left
            lblRemainderAmount.Left = txtPresentSum.Left
            lblPresentSum.Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(txtPresentSum.Left) - VB6.PixelsToTwipsX(lblPresentSum.Width))
            lblAdmPercentage.Left = lblPresentSum.Left
            lblRemainder.Left = lblPresentSum.Left

            If Not bContribution Then
                lblAdmPercentage.Visible = False
                txtAdmPercentage.Visible = False
                lblContribution.Visible = False
            End If
            If Not bIncreasement Then
                lblIncrease.Visible = False
            End If

            With TDBGrid1.Splits(0)
                ' Default
                .DisplayColumns(TDBCol.ID).Width = VB6.TwipsToPixelsX(350)
                .DisplayColumns(TDBCol.Amount).Width = VB6.TwipsToPixelsX(1250)
                .DisplayColumns(TDBCol.Reduction).Width = VB6.TwipsToPixelsX(1250)

                If bIncreasement Then
                    .DisplayColumns(TDBCol.Increase).Width = VB6.TwipsToPixelsX(1350)
                Else
                    .DisplayColumns(TDBCol.Increase).Width = 0
                End If

                If bContribution Then
                    .DisplayColumns(TDBCol.Contribution).Width = VB6.TwipsToPixelsX(1000)
                Else
                    .DisplayColumns(TDBCol.Contribution).Width = 0
                End If
                ' Provider takes whatever width the ID, Amount, Reduction, Increase and
                ' Contribution columns leave. Hidden Increase and Contribution were set to width
                ' 0, so they do not reduce it.
                .DisplayColumns(TDBCol.Provider).Width = TDBGrid1.Width - .DisplayColumns(TDBCol.ID).Width - .DisplayColumns(TDBCol.Amount).Width - .DisplayColumns(TDBCol.Reduction).Width - .DisplayColumns(TDBCol.Increase).Width - .DisplayColumns(TDBCol.Contribution).Width
            End With
        End If
    End Sub

    ''' <summary>
    ''' Reads No, NoX, PL and RestBel of the Betaling row lngPaymentID into the ByRef arguments;
    ''' when no row is found they keep the values passed in. Uses and then releases the shared rs.
    ''' </summary>
    Private Sub GetInvoiceInfo(ByRef strNo As String, ByRef strNoX As String, ByRef bPL As Boolean, ByRef dblSum As Double)
        Try
            rs = New ADODB.Recordset
            rs.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            rs.Open("SELECT [No], [NoX], PL, RestBel FROM Betaling WHERE ID = " & lngPaymentID, AdoCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
            rs.ActiveConnection = Nothing

            If Not rs.EOF Then
                strNo = DataKonv.IkkeNull(rs.Fields("No").Value)
                strNoX = DataKonv.IkkeNull(rs.Fields("NoX").Value)
                bPL = DataKonv.IkkeNullBool(rs.Fields("PL").Value)
                dblSum = DataKonv.IkkeNullTall(rs.Fields("RestBel").Value)
            End If
            rs.Close()
            rs = Nothing
        Catch ex As Exception
            VisErr(Me, ex, "frmSplitAmount.GetInvoiceInfo")
        End Try
    End Sub

    ''' <summary>
    ''' Builds #TempDivideAmount on tmpAdoCon with BID, RID and an amount column for each journal
    ''' line tied to lngPaymentID, choosing the query by category. It has to run on the connection
    ''' InitData opened, because a # temporary table is visible only to the session that created it
    ''' and the grouped query reads it there. Errors are reported through VisErr here and are not
    ''' passed on to InitData.
    ''' </summary>
    Private Sub CreateTempTable()
        Try
            Dim strText As String
            Dim strInnerJoin1 As String
            Dim strInnerJoin2 As String

            Select Case opEnumSplitCategory
                Case EnumSplitCategory.opOffSygesikring
                    ' The IN list is closed by the last parenthesis of strInnerJoin2, so the two
                    ' subqueries have to be edited together.
                    strText = "SELECT BID, RID, FkHon INTO #TempDivideAmount FROM Journal WHERE ID IN( "

                    ' Lines sharing the FaktID of the row that a Kode 32000 line with FaktID
                    ' lngPaymentID references through TVRID. Only lines with a TakstID and a
                    ' Fordeling of NULL, 0, 1 or 2 are kept.
                    strInnerJoin1 = " (SELECT J2.ID FROM Journal AS J2 INNER JOIN (Journal AS J3 " & _
                                    " INNER JOIN Journal AS J4 On J3.ID = J4.TVRID) ON J2.FaktID = J3.FaktID " & _
                                    " WHERE J4.FaktID = " & lngPaymentID & _
                                    " AND J4.Kode = 32000 " & _
                                    " AND NOT J2.TakstID IS NULL " & _
                                    " AND (J2.Fordeling IS NULL OR J2.Fordeling IN (0, 1, 2)) AND NOT J2.FaktID IS NULL) "
                    ' Same filter for lines without a FaktID, tied to that row through BetID
                    ' instead.
                    strInnerJoin2 = " (SELECT J2.ID FROM Journal AS J2 INNER JOIN (Journal AS J3 " & _
                                    " INNER JOIN Journal AS J4 On J3.ID = J4.TVRID) ON J2.BetID = J3.ID " & _
                                    " WHERE J4.FaktID = " & lngPaymentID & _
                                    " AND J4.Kode = 32000 " & _
                                    " AND NOT J2.TakstID IS NULL " & _
                                    " AND (J2.Fordeling IS NULL OR J2.Fordeling IN (0, 1, 2)) AND J2.FaktID IS NULL))"

                    ' Selecterer nu uanset om vi ser høje eller almindelige takster eller
                    ' alm. pt. med senskade.
                    ' Linerne uden takst udelades. (Tillæg.)
                    strText = strText & strInnerJoin1 & " UNION " & strInnerJoin2
                Case EnumSplitCategory.opInsuranceCompany
                    ' Insurance uses the same shape, with J3 and J4 sharing a TVRID, J4 with Kode
                    ' 32001 and J3 with one of the listed codes. Lines must have a TakstIDText,
                    ' and FkHon is the amount column here as well.
                    strText = "SELECT BID, RID, FkHon INTO #TempDivideAmount FROM Journal WHERE ID IN( "
                    strInnerJoin1 = " (SELECT J2.ID FROM Journal AS J2 INNER JOIN (Journal AS J3 " & _
                                    " INNER JOIN Journal AS J4 On J3.TVRID = J4.TVRID) ON J2.FaktID = J3.FaktID " & _
                                    " WHERE J4.FaktID = " & lngPaymentID & _
                                    " AND J4.Kode = 32001 " & _
                                    " AND J3.Kode IN (2000,2100,2200,2300,22000) " & _
                                    " AND NOT J2.TakstIDText IS NULL AND NOT J2.FaktID IS NULL)"
                    strInnerJoin2 = " (SELECT J2.ID FROM Journal AS J2 INNER JOIN (Journal AS J3 " & _
                                    " INNER JOIN Journal AS J4 On J3.TVRID = J4.TVRID) ON J2.BetID = J3.ID " & _
                                    " WHERE J4.FaktID = " & lngPaymentID & _
                                    " AND J4.Kode = 32001 " & _
                                    " AND J3.Kode IN (2000,2100,2200,2300,22000) " & _
                                    " AND NOT J2.TakstIDText IS NULL AND J2.FaktID IS NULL))"
                    strText = strText & strInnerJoin1 & " UNION " & strInnerJoin2
                Case Else
                    ' Other categories take TransHon instead of FkHon. They select lines by the
                    ' FaktID or BetID of rows that share an AnBetID with a line whose FaktID is
                    ' lngPaymentID. strInnerJoin1 already closes the IN, and strInnerJoin2 adds an
                    ' OR condition.
                    strText = "SELECT BID, RID, TransHon INTO #TempDivideAmount FROM Journal WHERE FaktID IN( "
                    strInnerJoin1 = " SELECT J2.FaktID FROM Journal AS J2 INNER JOIN Journal AS J3  ON J2.AnBetID = J3.AnBetID WHERE J3.FaktID = " & lngPaymentID & " AND J2.FaktID IS NOT NULL)"
                    strInnerJoin2 = " OR BetID IN  (SELECT J2.BetID FROM Journal AS J2 INNER JOIN Journal AS J3  ON J2.AnBetID = J3.AnBetID WHERE J3.FaktID = " & lngPaymentID & " AND J2.FaktID IS NULL)"

                    strText = strText & strInnerJoin1 & strInnerJoin2
            End Select

            tmpAdoCon.Execute(strText, , ADODB.CommandTypeEnum.adCmdText)
        Catch ex As Exception
            VisErr(Me, ex, "frmSplitAmount.CreateTempTable")
        End Try
    End Sub

    ''' <summary>
    ''' Prefills the contribution percentage, loads the invoice data, opens tmpAdoCon inside a
    ''' transaction and runs the per-provider grouped query into rs as a disconnected recordset. On
    ''' any error the handler rolls back, closes whatever was created and shows the error number and
    ''' text.
    ''' </summary>
    Private Sub InitData()
        On Error GoTo InitData_Err
        Dim strText As String
        Dim intPercentage As Short
        Dim strNo As String
        Dim dblAmount As Double
        Dim strNoX As String
        Dim bPL As Boolean

        Select Case opEnumSplitCategory
            Case EnumSplitCategory.opOffSygesikring
                Select Case opEnumSplitType
                    Case EnumSplitType.opPercentage
                        ' Only the percentage split of opOffSygesikring reads a stored percentage;
                        ' every other case leaves intPercentage at 0.
                        intPercentage = GetMVA(11)
                End Select
        End Select

        strNo = ""
        strNoX = ""
        GetInvoiceInfo(strNo, strNoX, bPL, dblAmount)
        dblRemain = dblAmount

        If bContribution Then
            ' Setting this text raises TextChanged, which CalculateForm ignores while bIsLoaded is
            ' still False.
            txtAdmPercentage.Text = CStr(intPercentage)
        End If
        ' With a NoX, the invoice text gets one of two resource prefixes chosen by PL, followed by
        ' No and NoX joined by hyphens; without a NoX it is just No.
        If strNoX <> "" Then
            If bPL Then
                strInvoice = LoadResString(7505) & "-" & strNo & "-" & strNoX
            Else
                strInvoice = LoadResString(7506) & "-" & strNo & "-" & strNoX
            End If
        Else
            strInvoice = strNo
        End If

        lblInvoice.Text = LoadResString(33) & " " & strInvoice & ", " & LoadResString(19) & " " & VB6.Format(dblRemain, "#,##0.00") & " " & GetCurrencyString(TypeOfCoin.OpusCurrencyPound)

        ' The second connection copies provider, data source, user, password and catalog from
        ' AdoCon, so the temp table and the transaction stay on a session of their own.
        tmpAdoCon = New ADODB.Connection
        With tmpAdoCon
            .Provider = AdoCon.Provider
            .Properties("Data Source").Value = AdoCon.Properties("Data Source").Value
            .Properties("User ID").Value = AdoCon.Properties("User ID").Value
            .Properties("Password").Value = AdoCon.Properties("Password").Value
            .Properties("Initial Catalog").Value = AdoCon.Properties("Initial Catalog").Value
        End With

        tmpAdoCon.CommandTimeout = 200
        tmpAdoCon.Open()
        ' The transaction spans the temp table's creation and its drop; InitGrid commits it and
        ' the error handlers roll it back.
        tmpAdoCon.BeginTrans()
        bInTransaction = True

        Select Case opEnumSplitCategory
            Case EnumSplitCategory.opOffSygesikring

                CreateTempTable()
                ' Sums the amount per BID, RID and name, joining Worker on BID and Pasient on
                ' Worker.IDArkiv for Title, Fornavn and Navn. The other two categories build the
                ' same shape.
                strText = "SELECT T.BID, T.RID, SUM(T.FkHon) AS Amount, P.Title, P.Fornavn, P.Navn FROM #TempDivideAmount AS T " & _
                          " INNER JOIN (Worker AS W INNER JOIN Pasient AS P ON W.IDArkiv = P.ID) ON T.BID = W.ID " & _
                          "GROUP BY T.BID, T.RID, P.Title, P.Fornavn, P.Navn"

            ' Runs the same journal selection as the insurance case of CreateTempTable, inlined as
            ' derived table T. No temp table is created, which is why InitGrid skips DropTempTable
            ' for this category.
            Case EnumSplitCategory.opInsuranceCompany

                strText = "SELECT BID, RID, FkHon FROM Journal WHERE ID IN( "

                Dim strInnerJoin1 As String = " (SELECT J2.ID FROM Journal AS J2 INNER JOIN (Journal AS J3 " & _
                                " INNER JOIN Journal AS J4 On J3.TVRID = J4.TVRID) ON J2.FaktID = J3.FaktID " & _
                                " WHERE J4.FaktID = " & lngPaymentID & _
                                " AND J4.Kode = 32001 " & _
                                " AND J3.Kode IN (2000,2100,2200,2300,22000) " & _
                                " AND NOT J2.TakstIDText IS NULL AND NOT J2.FaktID IS NULL)"


                Dim strInnerJoin2 As String = " (SELECT J2.ID FROM Journal AS J2 INNER JOIN (Journal AS J3 " & _
                                " INNER JOIN Journal AS J4 On J3.TVRID = J4.TVRID) ON J2.BetID = J3.ID " & _
                                " WHERE J4.FaktID = " & lngPaymentID & _
                                " AND J4.Kode = 32001 " & _
                                " AND J3.Kode IN (2000,2100,2200,2300,22000) " & _
                                " AND NOT J2.TakstIDText IS NULL AND J2.FaktID IS NULL))"

                strText = strText & strInnerJoin1 & " UNION " & strInnerJoin2

                strText = "SELECT T.BID, T.RID, SUM(T.FkHon) AS Amount, P.Title, P.Fornavn, P.Navn FROM (" & strText & ") T " & _
                          " INNER JOIN (Worker AS W INNER JOIN Pasient AS P ON W.IDArkiv = P.ID) ON T.BID = W.ID " & _
                          "GROUP BY T.BID, T.RID, P.Title, P.Fornavn, P.Navn"
            Case Else

                CreateTempTable()
                strText = "SELECT T.BID, T.RID, SUM(T.TransHon) AS Amount, P.Title, P.Fornavn, P.Navn FROM #TempDivideAmount AS T " & _
                          " INNER JOIN (Worker AS W INNER JOIN Pasient AS P ON W.IDArkiv = P.ID) ON T.BID = W.ID " & _
                          "GROUP BY T.BID, T.RID, P.Title, P.Fornavn, P.Navn"
        End Select

        rs = New ADODB.Recordset
        bRecordCreated = True
        rs.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        ' A client-side cursor that is opened and then detached, so the rows stay readable after
        ' InitGrid closes tmpAdoCon.
        rs.Open(strText, tmpAdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
        rs.ActiveConnection = Nothing
        ' Set only when everything above succeeded; after an error it keeps its earlier value, and
        ' SplitAmount works with that.
        dblRestAmount = dblAmount

        Exit Sub

' Cleanup depends on how far InitData got: with an open transaction it rolls back and closes, and
' without one it closes only what was created.
InitData_Err:
        If bInTransaction Then
            tmpAdoCon.RollbackTrans()
            bInTransaction = False

            If bRecordCreated Then
                If rs.State <> 0 Then rs.Close()
                rs = Nothing
                bRecordCreated = False
            End If
            tmpAdoCon.Close()
            tmpAdoCon = Nothing
        Else
            If bRecordCreated Then
                rs.Close()
                rs = Nothing
                bRecordCreated = False
            End If
            If tmpAdoCon.State <> 0 Then tmpAdoCon.Close()
            tmpAdoCon = Nothing
        End If
        UserMessage.ShowError(Me, Err.Number & " " & Err.Description & " frmSplitAmount: InitData")
    End Sub

    ''' <summary>
    ''' Fills x from the grouped recordset, one row per BID and RID with provider number, name,
    ''' amount, BID and RID. Sorts the rows by provider number, computes the shares and binds x to
    ''' TDBGrid1. Then shows the grand total in lblCompensationAmount, drops the temp table,
    ''' commits, and closes rs and tmpAdoCon. An empty result leaves x without rows and the total at
    ''' zero.
    ''' </summary>
    Private Sub InitGrid()
        On Error GoTo InitGrid_Err

        Dim i As Short
        Dim ii As Integer
        Dim bigSum As Double

        Call InitData()
        x.Clear()

        If Not rs.EOF Then
            ii = rs.RecordCount
            rs.MoveFirst()
            x.ReDim(0, ii - 1, 0, 8)   ' Changed to max index of TDBCol
            i = 0
            With TDBCol
                Do While Not rs.EOF
                    x.AppendRows()
                    ' The visible ID column shows GetProviderNo of BID. BID itself is kept in the
                    ' hidden BID column for the journal inserts in cmdPay_Click.
                    x(i, .ID) = GetProviderNo(rs.Fields("BID").Value)
                    ' Title, Fornavn and Navn are each trimmed and joined by single spaces; the
                    ' outer Trim removes the leading or trailing space left when a part is empty.
                    x(i, .Provider) = Trim(Trim(DataKonv.IkkeNull(rs.Fields("Title").Value)) & " " & Trim(DataKonv.IkkeNull(rs.Fields("Fornavn").Value)) & " " & Trim(DataKonv.IkkeNull(rs.Fields("Navn").Value)))
                    x(i, .Amount) = DataKonv.IkkeNullTall(rs.Fields("Amount").Value)
                    x(i, .BID) = DataKonv.IkkeNullTall(rs.Fields("BID").Value)
                    x(i, .RID) = DataKonv.IkkeNullTall(rs.Fields("RID").Value)
                    bigSum = bigSum + DataKonv.IkkeNullTall(rs.Fields("Amount").Value)
                    i = i + 1
                    rs.MoveNext()
                Loop
                ' Sorts on the ID column compared as numbers, so provider 2 comes before provider
                ' 10.
                x.QuickSort(x.LowerBound, x.UpperBound, TDBCol.ID, Rome.Service.OPUSXarrayDB.XORDER.XORDER_ASCEND, Rome.Service.OPUSXarrayDB.XTYPE.XTYPE_DOUBLE)

                Select Case opEnumSplitType
                    Case EnumSplitType.opPercentage
                        ' The shares need bigSum, so they are computed only after every row has
                        ' been read.
                        Call CalculatePercentage(bigSum)
                End Select
            End With
        End If
        With TDBGrid1
            .DataSource = x.DataTable
            .Rebind(True)
        End With

        lblCompensationAmount.Text = VB6.Format(bigSum, "#,##0.00")

        ' No temp table exists for opInsuranceCompany.
        If opEnumSplitCategory <> EnumSplitCategory.opInsuranceCompany Then
            Call DropTempTable()
        End If
        ' Commits the transaction that covered the temp table. rs was detached in InitData, so
        ' closing it after the commit does not depend on tmpAdoCon.
        tmpAdoCon.CommitTrans()
        bInTransaction = False
        rs.Close()

        rs = Nothing
        bRecordCreated = False
        tmpAdoCon.Close()
        tmpAdoCon = Nothing
        Exit Sub

InitGrid_Err:
        If bInTransaction Then
            tmpAdoCon.RollbackTrans()
            bInTransaction = False

            If bRecordCreated Then
                rs.Close()
                rs = Nothing
                bRecordCreated = False
            End If
            tmpAdoCon.Close()
            tmpAdoCon = Nothing
        Else
            If bRecordCreated Then
                rs.Close()
                rs = Nothing
                bRecordCreated = False
            End If
            If tmpAdoCon.State <> 0 Then tmpAdoCon.Close()
            tmpAdoCon = Nothing
        End If
        UserMessage.ShowError(Me, Err.Number & " " & Err.Description & " frmSplitAmount: InitGrid")
    End Sub

    ''' <summary>
    ''' Stores each row's amount divided by dblSum in the Percentage column; SplitAmount and
    ''' SplitContribution use these as shares. Example: amounts 300 and 700 with a dblSum of 1000
    ''' give 0.3 and 0.7. A dblSum of 0 yields Infinity or NaN shares rather than an error, because
    ''' Double division does not throw.
    ''' </summary>
    Private Sub CalculatePercentage(ByRef dblSum As Double)
        Dim i As Short
        Dim dblPartSum As Double
        Dim dblTotal As Double

        Try
            For i = 0 To x.UpperBound - 1
                dblPartSum = CDbl(x(i, TDBCol.Amount)) / dblSum
                dblTotal = dblTotal + dblPartSum
                x(i, TDBCol.Percentage) = dblPartSum
            Next i
        Catch ex As Exception
            VisErr(Me, ex, "frmSplitAmount.CalculatePercentage")
        End Try
    End Sub

    ''' <summary>
    ''' Computes the contribution that grosses the present sum up by the percentage in
    ''' txtAdmPercentage. The last row takes the rounding rest, and the sum of the written cells
    ''' comes back in dblContribution. Example: a present sum of 900 at 10 percent gives 900 / 0.9 -
    ''' 900 = 100, split 30 and 70 for shares 0.3 and 0.7. Without bContribution it only resets
    ''' dblContribution and rebinds the grid. A percentage of 0 or a non-numeric one writes 0 in
    ''' every row.
    ''' </summary>
    Private Sub SplitContribution(ByRef dblPresentSum As Double, ByRef dblContribution As Double)
        Dim dblSum As Double
        Dim i As Short
        Dim intLastRow As Short
        Dim dblPartSum As Double
        Dim dblPercentage As Double

        Try
            dblContribution = 0

            If bContribution Then
                If IsNumeric(txtAdmPercentage.Text) Then
                    dblPercentage = CDbl(txtAdmPercentage.Text)
                End If

                If dblPercentage <> 0 Then
                    ' Formatting with "###0.00" rounds the total to two decimals before it is
                    ' spread; the string is converted back to Double on assignment because Option
                    ' Strict is Off.
                    dblSum = VB6.Format(dblPresentSum / (1 - (dblPercentage / 100)) - dblPresentSum, "###0.00")
                End If
                intLastRow = x.UpperBound - 1

                For i = 0 To intLastRow
                    If dblPercentage <> 0 Then
                        If i = intLastRow Then
                            dblPartSum = dblSum - dblContribution
                        Else
                            dblPartSum = RoundOff(dblSum * CDbl(x(i, TDBCol.Percentage)))
                        End If
                    Else
                        dblPartSum = 0
                    End If
                    x(i, TDBCol.Contribution) = VB6.Format(dblPartSum, "#,##0.00")
                    ' Summed from the value as written to the cell, so the total matches what the
                    ' column shows.
                    dblContribution = dblContribution + CDbl(x(i, TDBCol.Contribution))
                Next i
                With TDBGrid1
                    .DataSource = x.DataTable
                    .Rebind(True)
                End With
            End If
            With TDBGrid1
                .DataSource = x.DataTable
                .Rebind(True)
            End With
        Catch ex As Exception
            VisErr(Me, ex, "frmSplitAmount.SplitContribution")
        End Try
    End Sub

    ''' <summary>
    ''' Recomputes the summary labels. With bSplitGrid it redistributes contribution and then
    ''' reduction or increase from the present sum; without it, it adds up the Reduction and
    ''' Increase cells as they stand. Total compensation is the grid total minus (reduction minus
    ''' increase) minus contribution, the total adds the remain amount, and the remainder is present
    ''' minus total. Example: total 1000, reduction 200 and contribution 100 give 700; remain 200
    ''' makes 900; a present sum of 900 leaves 0.
    ''' </summary>
    Private Sub CalculateForm(ByRef bSplitGrid As Boolean)
        Dim dblValue As Double
        Dim intRestValue As Short
        Dim varValue As Object
        Dim dblReduction As Double
        Dim dblCompensation As Double
        Dim dblPresentSum As Double
        Dim dblRemainder As Double
        Dim dblContribution As Double
        Dim dblIncrease As Double
        Dim dblTotal As Double

        Try
            If bIsLoaded Then
                If IsNumeric(txtPresentSum.Text) Then
                    dblPresentSum = CDbl(txtPresentSum.Text)
                End If
                If bSplitGrid Then
                    Call SplitContribution(dblPresentSum, dblContribution)
                    If IsNumeric(lblCompensationAmount.Text) Then
                        dblTotal = CDbl(lblCompensationAmount.Text)
                    End If
                    ' The argument order differs from the parameter names. SplitAmount's own
                    ' remainder lands in dblValue, which is not used further. Its other-costs
                    ' result lands in dblRemainder, which the remain label shows.
                    Call SplitAmount(dblTotal, dblPresentSum, dblValue, dblReduction, dblIncrease, _
                                     dblContribution, dblRemainder)
                Else
                    If bContribution Then
                        If IsNumeric(lblContribution.Text) Then
                            dblContribution = CDbl(lblContribution.Text)
                        End If
                    End If
                    ' Without a split, the remain figure is read back from its label, as
                    ' SplitAmount last computed it.
                    dblRemainder = CDbl(lblRemainAmount.Text)
                    With TDBGrid1
                        ' Loops rows 0 through x.UpperBound. A cell that is neither empty nor
                        ' numeric ends the recalculation without touching the labels.
                        For intRestValue = 0 To x.UpperBound
                            varValue = .Columns(TDBCol.Reduction).CellValue(intRestValue)
                            If varValue = "" Then varValue = 0
                            If IsNumeric(varValue) Then
                                dblReduction = dblReduction + varValue
                            Else
                                Exit Sub
                            End If

                            varValue = .Columns(TDBCol.Increase).CellValue(intRestValue)
                            If varValue = "" Then varValue = 0
                            If IsNumeric(varValue) Then
                                ' Subtracting the negated value adds the Increase cell as entered.
                                dblIncrease = dblIncrease - (varValue * -1)
                            Else
                                Exit Sub
                            End If
                        Next intRestValue
                    End With
                End If
                lblIncrease.Text = VB6.Format(dblIncrease, "#,##0.00")


                lblReduction.Text = VB6.Format(dblReduction, "#,##0.00")
                dblCompensation = dblReduction - dblIncrease

                lblContribution.Text = VB6.Format(dblContribution, "#,##0.00")

                If IsNumeric(lblCompensationAmount.Text) Then
                    dblTotal = CDbl(lblCompensationAmount.Text)
                End If
                ' Each figure is read back from its formatted label before the next step, so the
                ' chain works on the two-decimal values shown to the user.
                lblTotalCompensationAmount.Text = VB6.Format((dblTotal - dblCompensation - dblContribution), "#,##0.00")
                lblRemainAmount.Text = VB6.Format(dblRemainder, "#,##0.00")

                If IsNumeric(lblTotalCompensationAmount.Text) Then
                    dblTotal = CDbl(lblTotalCompensationAmount.Text)
                End If
                lblTotalAmount.Text = VB6.Format(dblTotal + dblRemainder, "#,##0.00")

                If IsNumeric(lblTotalAmount.Text) Then
                    dblTotal = CDbl(lblTotalAmount.Text)
                End If

                ' Negating (total - present) gives present minus total, so a present sum above the
                ' total shows as a positive remainder.
                lblRemainderAmount.Text = VB6.Format(((dblTotal - dblPresentSum) * -1), "#,##0.00")
                ' Here CheckIfValid only shows its warning; cmdPay_Click checks the result again
                ' before posting.
                CheckIfValid()
            End If
        Catch ex As Exception
            VisErr(Me, ex, "frmSplitAmount.CalculateForm")
        End Try
    End Sub


    ''' <summary>
    ''' Enables pay only when the remainder text is exactly "0,00"; any other text disables it, so
    ''' each change of the remainder label re-evaluates the button.
    ''' </summary>
    Private Sub lblRemainderAmount_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblRemainderAmount.TextChanged
        Try
            If lblRemainderAmount.Text = "0,00" Then
                cmdPay.Enabled = True
            Else
                cmdPay.Enabled = False
            End If
        Catch ex As Exception
            VisErr(Me, ex, "frmSplitAmount.lblRemainderAmount_TextChanged")
        End Try
    End Sub
    ''' <summary>
    ''' Adds the journal line that registers a payment of dblAmount for this invoice, with Hon
    ''' negated, RefDato from cboDate1, and a code and text chosen by the checked option. Unless
    ''' RegCAT rejected an opt(3) payment, it runs DivideOpusPayment and sets RestBel to 0 and
    ''' Betalt to -1. On error it shows the error, cancels the pending AddNew if Update was not
    ''' reached, and raises the error again.
    ''' </summary>
    Private Sub RegFaktBet(ByRef dblAmount As Double)
        On Error GoTo RegFaktBet_Error

        Dim rsReg As ADODB.Recordset
        Dim strStatus As String
        Dim NewBetID As Integer
        Dim bFirstPay As Boolean
        Dim lngCatID As Integer

        rsReg = New ADODB.Recordset
        ' Opens an updatable recordset on Journal filtered to id -1; AddNew then inserts the new
        ' line into it.
        Call rsReg.Open("SELECT * FROM Journal WHERE id = -1", AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
        rsReg.AddNew()

        bFirstPay = True
        rsReg.Fields("Fakturert").Value = True
        rsReg.Fields("BID").Value = pubWID
        rsReg.Fields("RID").Value = pubCID
        rsReg.Fields("Dato").Value = Now
        rsReg.Fields("RefDato").Value = cboDate1.Value
        rsReg.Fields("Hon").Value = dblAmount * -1
        rsReg.Fields("Status").Value = "U"
        rsReg.Fields("PID").Value = lngPid
        rsReg.Fields("FaktID").Value = lngPaymentID

        ' Select Case True takes the first checked option. opt(2) and opt(3) draw a new number
        ' from HentOgSettNr and use it as both KvittNr and BetID. With no option checked, neither
        ' Kode nor Tekst is set.
        Select Case True
            Case opt(0).Checked
                rsReg.Fields("Tekst").Value = LoadResString(4265) & " " & strInvoice & ",  " & VB6.Format(cboDate1.Value, "Short Date")
                rsReg.Fields("Kode").Value = 2200
            Case opt(1).Checked
                rsReg.Fields("Tekst").Value = LoadResString(4267) & " " & strInvoice & ",  " & VB6.Format(cboDate1.Value, "Short Date")
                rsReg.Fields("Kode").Value = 2300
            Case opt(2).Checked
                NewBetID = HentOgSettNr(1, Nothing, Nothing, Nothing, 0)
                rsReg.Fields("Kode").Value = CShort(2000)
                rsReg.Fields("Tekst").Value = LoadResString(367) & NewBetID & LoadResString(372) & strInvoice
                rsReg.Fields("KvittNr").Value = NewBetID
                rsReg.Fields("BetID").Value = NewBetID
                rsReg.Fields("CodeY").Value = 1
            Case opt(3).Checked
                NewBetID = HentOgSettNr(1, Nothing, Nothing, Nothing, 0)
                rsReg.Fields("Kode").Value = CShort(2100)
                rsReg.Fields("Tekst").Value = LoadResString(374) & NewBetID & LoadResString(372) & strInvoice
                rsReg.Fields("KvittNr").Value = NewBetID
                rsReg.Fields("BetID").Value = NewBetID
                rsReg.Fields("CodeY").Value = 1
                ' opt(3) also registers through RegCAT. A negative result marks the line as
                ' failed, with status "Afvist" for -3 and "Afbrudt" otherwise, negates the Kode
                ' and clears Hon; a positive result is stored in RefTBID.
                lngCatID = RegCAT(rsReg.Fields("ID").Value, lngPid, rsReg.Fields("Hon").Value, 0, 0, 0, False)
                If lngCatID < 0 Then
                    strStatus = IIf(lngCatID = -3, "Afvist", "Afbrudt")
                    rsReg.Fields("Tekst").Value = LoadResString(4069) & " (" & strStatus & "): " & rsReg.Fields("Tekst").Value & " ; " & GetCurrencyString(TypeOfCoin.OpusCurrencyPound) & " " & CStr(rsReg.Fields("Hon").Value)
                    rsReg.Fields("Kode").Value = -1 * rsReg.Fields("Kode").Value
                    rsReg.Fields("Fakturert").Value = True
                    rsReg.Fields("Hon").Value = DBNull.Value
                Else
                    If lngCatID <> 0 Then
                        If lngCatID > 0 Then
                            'Привязка сделана успешно
                            rsReg.Fields("RefTBID").Value = lngCatID
                        End If
                    End If
                End If
        End Select

        ' From here on the new row is saved, so the error handler must no longer call
        ' CancelUpdate.
        bFirstPay = False
        rsReg.Update()
        ' For opt(3), a positive CAT id gets this journal ID written back, and the payment is
        ' divided and closed only when RegCAT did not fail. The other options always divide and
        ' close it.
        If opt(3).Checked Then
            If lngCatID > 0 Then
                Call sqlExecute("UPDATE CAT SET RefID=" & rsReg.Fields("ID").Value & " WHERE ID=" & lngCatID, 0, True)
            End If

            If lngCatID >= 0 Then
                Call DivideOpusPayment(GetAutoReadSettings(), rsReg.Fields("ID").Value, DataKonv.IkkeNullTall(rsReg.Fields("Hon").Value), rsReg.Fields("Kode").Value, rsReg.Fields("ID").Value, DataKonv.IkkeNullTall(rsReg.Fields("FaktID").Value), 0, 0, False)
                Call sqlExecute("UPDATE Betaling SET RestBel = 0, Betalt = " & -1 & " WHERE ID = " & lngPaymentID, 0, True)
            End If
        Else
            Call DivideOpusPayment(GetAutoReadSettings(), rsReg.Fields("ID").Value, DataKonv.IkkeNullTall(rsReg.Fields("Hon").Value), rsReg.Fields("Kode").Value, rsReg.Fields("ID").Value, DataKonv.IkkeNullTall(rsReg.Fields("FaktID").Value), 0, 0, False)
            Call sqlExecute("UPDATE Betaling SET RestBel = 0, Betalt = " & -1 & " WHERE ID = " & lngPaymentID, 0, True)
        End If
        rsReg.Close()
        Exit Sub

RegFaktBet_Error:
        Dim lngErrNo As Integer = Err.Number
        Dim strErrDesc As String = Err.Description
        UserMessage.ShowError(Me, lngErrNo & " " & strErrDesc & " frmSplitAmount: RegFaktBet")
        If bFirstPay Then rsReg.CancelUpdate()
        ' Raising again sends the error to cmdPay_Click, whose Catch resets the cursor and reports
        ' it; bPayOK stays False, so the form is not closed.
        Err.Raise(lngErrNo, , strErrDesc)

    End Sub

    ''' <summary>
    ''' Posts the split. It stores the contribution percentage, writes journal lines for each row's
    ''' non-zero Reduction, Increase and Contribution cells, and lowers RestBel by each reduction
    ''' and contribution. It then registers the payment of the total label through RegFaktBet. The
    ''' form closes only when all of this ran without an exception.
    ''' </summary>
    Private Sub cmdPay_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPay.Click
        Try
            Dim strText As String
            Dim dblAmount As Double
            Dim lngCompBID As Integer
            Dim lngCompRID As Integer
            Dim intPercentage As Short
            Dim intRestValue As Short
            Dim varAmount As Object
            Dim bPayOK As Boolean

            strText = ""
            ' Disabled while posting so a second click cannot repeat the inserts. It is re-enabled
            ' at the end of any run that did not leave early.
            cmdPay.Enabled = False
            If CheckIfValid() Then
                Cursor.Current = Cursors.WaitCursor
                If bContribution Then
                    If IsNumeric(txtAdmPercentage.Text) Then
                        intPercentage = CShort(Trim(txtAdmPercentage.Text))
                        Call SaveData(intPercentage)
                    Else
                        txtAdmPercentage.Focus()
                        Cursor.Current = Cursors.Default
                        Exit Sub
                    End If
                End If

                'First save the data to the compensation file
                With TDBGrid1
                    ' BID, RID and the amounts come from the grid cells of rows 0 through
                    ' x.UpperBound - 1.
                    For intRestValue = 0 To x.UpperBound - 1
                        lngCompBID = .Columns(TDBCol.BID).CellValue(intRestValue)
                        lngCompRID = .Columns(TDBCol.RID).CellValue(intRestValue)
                        varAmount = .Columns(TDBCol.Reduction).CellValue(intRestValue)
                        ' Reductions are stored with Kode 2400 and a negated Hon; CodeX is 2 for
                        ' opOffSygesikring and opInsuranceCompany and 3 for other categories.
                        ' RestBel is lowered only when sqlExecute reports that the insert
                        ' succeeded.
                        If IsNumeric(varAmount) AndAlso varAmount <> 0 Then
                            dblAmount = CDbl(varAmount)

                            Select Case opEnumSplitCategory
                                Case EnumSplitCategory.opOffSygesikring, EnumSplitCategory.opInsuranceCompany
                                    Select Case OpusLang
                                        Case eLanguage.isDansk
                                            strText = LoadResString(7503) & ", " & LoadResString(5998) & " " & strInvoice & ", " & GetCurrencyString(TypeOfCoin.OpusCurrencyPound) & " " & dblAmount
                                        Case eLanguage.isEnglish
                                            strText = LoadResString(7518) & ", " & LoadResString(5998) & " " & strInvoice & ", " & GetCurrencyString(TypeOfCoin.OpusCurrencyPound) & " " & dblAmount
                                    End Select

                                    ' SQLFix is applied to the text before it is quoted into the
                                    ' INSERT; numeric values have commas replaced by dots.
                                    strText = SQLFix(strText)

                                    If sqlExecute("INSERT INTO Journal (Tekst, BID, RID,User_ID, Dato, " & _
                                                    "Kode, CodeX, Hon, Status, PID, FaktID, Fakturert) " & _
                                                    "VALUES ('" & strText & "', " & lngCompBID & ", " & lngCompRID & ", " & _
                                                    OPUS.[Global].OpusGlobal.Instance().ActiveUser.UserID.ToString() & ", " & _
                                                    DataKonv.sqlDato(Today, False, VB6.Format(Now, "HH:MM:SS")) & ", 2400, 2, " & _
                                                    Replace(dblAmount * -1, ",", ".") & ", 'U', " & lngPid & ", " & lngPaymentID & ", " & -1 & ")", 0, True) Then

                                        'Update RestAmount
                                        Call sqlExecute("UPDATE Betaling SET RestBel = RestBel - " & Replace(dblAmount, ",", ".") & _
                                                        " WHERE ID = " & lngPaymentID, 0, True)
                                    End If
                                Case Else
                                    strText = LoadResString(7515) & ", " & LoadResString(5998) & " " & strInvoice & ", " & GetCurrencyString(TypeOfCoin.OpusCurrencyPound) & " " & dblAmount

                                    strText = SQLFix(strText)

                                    If sqlExecute("INSERT INTO Journal (Tekst, BID, RID,User_ID, Dato, " & _
                                                    "Kode, CodeX, Hon, Status, PID, FaktID, Fakturert) " & _
                                                    "VALUES ('" & strText & "', " & lngCompBID & ", " & lngCompRID & ", " & _
                                                    OPUS.[Global].OpusGlobal.Instance().ActiveUser.UserID.ToString() & ", " & _
                                                    DataKonv.sqlDato(Today, False, VB6.Format(Now, "HH:MM:SS")) & ", 2400, 3, " & _
                                                    Replace(dblAmount * -1, ",", ".") & ", 'U', " & lngPid & ", " & lngPaymentID & ", " & -1 & ")", 0, True) Then

                                        'Update RestAmount
                                        Call sqlExecute("UPDATE Betaling SET RestBel = RestBel - " & Replace(dblAmount, ",", ".") & _
                                                        " WHERE ID = " & lngPaymentID, 0, True)
                                    End If
                            End Select
                        End If
                        ' Increases are booked with Kode 2450 and a positive Hon, only for the two
                        ' categories that show the column, and they do not change RestBel.
                        If bIncreasement Then
                            varAmount = .Columns(TDBCol.Increase).CellValue(intRestValue)

                            If IsNumeric(varAmount) AndAlso varAmount <> 0 Then
                                dblAmount = CDbl(varAmount)

                                Select Case opEnumSplitCategory
                                    Case EnumSplitCategory.opOffSygesikring, EnumSplitCategory.opInsuranceCompany
                                        Select Case OpusLang
                                            Case eLanguage.isDansk
                                                strText = LoadResString(7516) & ", " & LoadResString(5998) & " " & strInvoice & ", " & GetCurrencyString(TypeOfCoin.OpusCurrencyPound) & " " & dblAmount
                                            Case eLanguage.isEnglish
                                                strText = LoadResString(7520) & ", " & LoadResString(5998) & " " & strInvoice & ", " & GetCurrencyString(TypeOfCoin.OpusCurrencyPound) & " " & dblAmount
                                        End Select

                                        strText = SQLFix(strText)

                                        Call sqlExecute("INSERT INTO Journal (Tekst, BID, RID,User_ID, Dato, " & _
                                                        "Kode, Hon, Status, PID, FaktID, Fakturert) " & _
                                                        "VALUES ('" & strText & "', " & lngCompBID & ", " & lngCompRID & ", " & _
                                                        OPUS.[Global].OpusGlobal.Instance().ActiveUser.UserID.ToString() & ", " & _
                                                        DataKonv.sqlDato(Today, False, VB6.Format(Now, "HH:MM:SS")) & ", " & 2450 & " , " & _
                                                        Replace(dblAmount, ",", ".") & ", 'U', " & lngPid & ", " & lngPaymentID & ", " & -1 & ")", 0, True)
                                End Select

                            End If
                        End If
                        ' Contributions are booked with Kode 3300 and a negated Hon, and they
                        ' lower RestBel in the same way as reductions.
                        If bContribution Then
                            varAmount = .Columns(TDBCol.Contribution).CellValue(intRestValue)

                            If IsNumeric(varAmount) AndAlso varAmount <> 0 Then
                                dblAmount = CDbl(varAmount)

                                strText = LoadResString(7504) & ", " & LoadResString(5998) & " " & strInvoice & ", " & GetCurrencyString(TypeOfCoin.OpusCurrencyPound) & " " & dblAmount

                                strText = SQLFix(strText)

                                If sqlExecute("INSERT INTO Journal (Tekst, BID, RID,User_ID, Dato, " & _
                                                "Kode, Hon, Status, PID, FaktID, Fakturert) " & _
                                                "VALUES ('" & strText & "', " & lngCompBID & ", " & lngCompRID & ", " & _
                                                OPUS.[Global].OpusGlobal.Instance().ActiveUser.UserID.ToString() & ", " & _
                                                DataKonv.sqlDato(Today, False, VB6.Format(Now, "HH:MM:SS")) & ", 3300, " & _
                                                Replace(dblAmount * -1, ",", ".") & ", 'U', " & lngPid & ", " & lngPaymentID & ", " & -1 & ")", 0, True) Then

                                    'Update RestAmount
                                    Call sqlExecute("UPDATE Betaling SET RestBel = RestBel - " & Replace(dblAmount, ",", ".") & _
                                                    " WHERE ID = " & lngPaymentID, 0, True)
                                End If
                            End If
                        End If
                    Next intRestValue
                End With

                ' The registered amount is the total label, which equals the present sum once the
                ' remainder shows zero.
                Call RegFaktBet(CDbl(lblTotalAmount.Text))
                Cursor.Current = Cursors.Default
                Application.DoEvents()
                bPayOK = True
            End If
            cmdPay.Enabled = True
            If bPayOK Then Me.Close()
        Catch ex As Exception
            Cursor.Current = Cursors.Default
            VisErr(Me, ex, "frmSplitAmount.cmdPay_Click")
        End Try
    End Sub

End Class
