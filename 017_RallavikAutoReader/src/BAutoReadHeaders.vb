' Holds one payment file that has been read: its file-level data (system, file number, creation
' and read dates), its sections as BAutoReadHeader objects, and a separate list of BPayment
' objects loaded for output. SaveData stores the whole tree through DBAutoRead in one transaction.
' It writes the file row first, then one header per section and one row per record, then commits
' and calls RegisterPayments. GetRecordForOutputToFile refills the payment list from a DBAutoRead
' query. The constructor creates both collections, and each holds its items by 1-based position.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic

Imports OPUS.BusinessLogic

Imports ADODB
<System.Runtime.InteropServices.ProgId("BAutoReadHeaders_NET.BAutoReadHeaders")> Public Class BAutoReadHeaders
    Implements System.Collections.IEnumerable

    ''' <summary>
    ''' Replaced with a new empty collection on each GetRecordForOutputToFile call, so entries from
    ''' an earlier call never carry over.
    ''' </summary>
    Private mColPayments As Collection
    Private mCol As Collection
    Private mintSystem As Short
    Private mstrFileNo As String
    Private mdtmFileCreatedDate As Date
    Private mdtmFileReadDate As Date
    Public ReadStatus As String
    Public StatusType As OPUS.BusinessLogic.Enums.AutoReadStatusType = Enums.AutoReadStatusType._0_Unknown
    Public FileName As String
    ''' <summary>
    ''' SaveData sets this to the identity that AddNewFile returns through lngFileIdentity. It is
    ''' set to 0 when the fallback save in the error path also fails.
    ''' </summary>
    Public InvoicePaymentFileID As Integer

    Public Property System_Renamed() As Short
        Get
            System_Renamed = mintSystem
        End Get
        Set(ByVal Value As Short)
            mintSystem = Value
        End Set
    End Property

    Public Property FileNo() As String
        Get
            FileNo = mstrFileNo
        End Get
        Set(ByVal Value As String)
            mstrFileNo = Value
        End Set
    End Property

    Public Property FileCreatedDate() As Date
        Get
            FileCreatedDate = mdtmFileCreatedDate
        End Get
        Set(ByVal Value As Date)
            mdtmFileCreatedDate = Value
        End Set
    End Property

    Public Property FileReadDate() As Date
        Get
            FileReadDate = mdtmFileReadDate
        End Get
        Set(ByVal Value As Date)
            mdtmFileReadDate = Value
        End Set
    End Property

    Default Public ReadOnly Property Item(ByVal vntIndexKey As Object) As BAutoReadHeader
        Get
            Item = mCol.Item(vntIndexKey)
        End Get
    End Property

    Public ReadOnly Property Count() As Integer
        Get
            Count = mCol.Count()
        End Get
    End Property

    Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
        GetEnumerator = mCol.GetEnumerator
    End Function


    Public ReadOnly Property ItemPaymentsToFile(ByVal vntIndexKey As Object) As BPayment
        Get
            ItemPaymentsToFile = mColPayments.Item(vntIndexKey)
        End Get
    End Property

    Public ReadOnly Property CountPaymentsToFile() As Integer
        Get
            CountPaymentsToFile = mColPayments.Count()
        End Get
    End Property

    ''' <summary>
    ''' Appends without a key, so SaveData stores sections in the order they were added here.
    ''' </summary>
    Public Function Add(ByRef objHeader As BAutoReadHeader) As BAutoReadHeader

        mCol.Add(objHeader)

    End Function

    Public Sub Remove(ByRef vntIndexKey As Object)
        mCol.Remove(vntIndexKey)
    End Sub

    Private Sub Class_Initialize_Renamed()
        mCol = New Collection
        mColPayments = New Collection
    End Sub
    Public Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
    End Sub

    Private Sub Class_Terminate_Renamed()
        mCol = Nothing
        mColPayments = Nothing
    End Sub

    Public Function AddPaymentsToFile(ByRef objPayment As BPayment) As BPayment

        mColPayments.Add(objPayment)

    End Function
    Public Sub RemovePaymentsToFile(ByRef vntIndexKey As Object)

        mColPayments.Remove(vntIndexKey)

    End Sub

    ''' <summary>
    ''' Rebuilds the payment list from DBAutoRead.GetRecordForOutputToFile, passing lngCreditorNr
    ''' and intTop through unchanged. Each row becomes a BPayment, with OCR from the OCR column and
    ''' Amount from RestBel, and null values replaced by the modGeneral defaults. Returns True only
    ''' when the query yields at least one row. On an empty result it returns False. On an error it
    ''' also returns False, and the error is reported through DisplayErrorMessage with status
    ''' _5_Error.
    ''' </summary>
    Public Function GetRecordForOutputToFile(ByRef lngCreditorNr As Integer, ByRef intTop As Short) As Boolean

        Dim rsTmp As Recordset
        Dim objTmp As BPayment
        Dim DB As DBAutoRead

        On Error GoTo ErrorDispatch

        ' Cleared before the query, so an empty result leaves the list empty rather than holding
        ' the previous call's payments.
        mColPayments = Nothing
        mColPayments = New Collection

        DB = New DBAutoRead
        rsTmp = DB.GetRecordForOutputToFile(lngCreditorNr, intTop)
        If rsTmp.EOF = False Then
            While Not rsTmp.EOF

                objTmp = New BPayment
                objTmp.OCR = modGeneral.IfNullString(rsTmp.Fields("OCR").Value)
                objTmp.Amount = modGeneral.IfNullDouble(rsTmp.Fields("RestBel").Value)
                Call AddPaymentsToFile(objTmp)
                objTmp = Nothing

                rsTmp.MoveNext()
            End While

            GetRecordForOutputToFile = True
        End If

        rsTmp = Nothing
        DB = Nothing

        Exit Function

ErrorDispatch:
        DisplayErrorMessage(Err.Number & " " & Err.Description & ", BAutoReadHeaders.GetRecordForOutputToFile", False, Enums.AutoReadStatusType._5_Error)

    End Function

    ''' <summary>
    ''' Returns True only when the section and record rows were committed. A True result from
    ''' AddNewFile is treated as a problem: only the file row is committed, message 10017 is shown
    ''' as a warning, and the method returns False. With onlySaveFile, the file row is committed and
    ''' AddNewFile's result is returned unchanged.
    ''' </summary>
    Public Function SaveData(ByRef objHeaders As BAutoReadHeaders, ByRef lngFileIdentity As Integer, ByRef autoRead As Object, ByRef strAccountingID As String, ByVal fileStr As String, ByVal sectionList As ArrayList, ByRef interestInvoices As clsUOAutoReader.InterestInvoice2(), Optional ByVal onlySaveFile As Boolean = False) As Boolean

        Dim intRecords As Integer
        Dim intFileSection, intRecord As Short
        Dim lngSection As Integer
        Dim bErr As Boolean

        Dim db As New DBAutoRead
        Dim objHeader As New BAutoReadHeader
        objHeader.AccountingID = strAccountingID

        Try

            db.BeginTransaction()

            bErr = db.AddNewFile(lngFileIdentity, objHeaders.System_Renamed, objHeaders.FileNo, objHeaders.FileCreatedDate,
                                 objHeaders.FileReadDate, objHeader.AccountingID, fileStr, sectionList)

            objHeaders.InvoicePaymentFileID = lngFileIdentity

            If onlySaveFile Then
                db.CommitTransaction()
                Return bErr
            End If

            If bErr Then
                db.CommitTransaction()
                DisplayErrorMessage(LoadResString(10017), True, Enums.AutoReadStatusType._3_Success_Warning)
                SaveData = False
            Else

                ' autoRead is late bound. The frame and progress bar are changed only when it is a
                ' form, and DoEvents lets the form repaint before the save loops run.
                If IsForm(autoRead) Then
                    autoRead.Frame1.Visible = False
                    autoRead.ProgressBar1.Visible = True
                    System.Windows.Forms.Application.DoEvents()
                End If

                ' Counts one step per record, plus one. For example, two sections with 3 and 2
                ' records give 1 + 5 = 6 as the progress bar maximum.
                intRecords = 1

                For intFileSection = 1 To objHeaders.Count
                    With objHeaders.Item(intFileSection)

                        For intRecord = 1 To .Count

                            intRecords = intRecords + 1

                        Next intRecord
                    End With
                Next intFileSection


                If IsForm(autoRead) Then autoRead.ProgressBar1.Maximum = intRecords

                For intFileSection = 1 To objHeaders.Count

                    With objHeaders.Item(intFileSection)

                        ' lngSection is passed to AddNewHeader and then to AddNewRecord for every
                        ' record of this section. This ties those records to the header row.
                        db.AddNewHeader(lngFileIdentity, lngSection, .FileSectionType, .AccountingID)

                        For intRecord = 1 To .Count
                            With .Item(intRecord)

                                db.AddNewRecord(lngSection, .OCR, .Amount, .PayDate, .Success, .RecordText, .CustomerInfo, .CustomerName, .CustomerAddress, .CustomerPostalCode, .CustomerCity, .CustomerOrgNo, .Code, .RejectedPayment)

                            End With
                        Next intRecord

                    End With
                Next intFileSection

                ' The commit comes before RegisterPayments, and SaveData is set to True right
                ' after it. From then on the error path no longer rolls back, so the saved rows
                ' stay even if registration fails.
                db.CommitTransaction()

                SaveData = True
                If IsForm(autoRead) Then autoRead.ProgressBar1.Value = 1

                db.RegisterPayments(lngFileIdentity, autoRead, interestInvoices)

                If IsMessageService Then
                    WriteAuditLogForMessageService(objHeaders.FileNo)
                End If

                If IsForm(autoRead) Then
                    autoRead.ProgressBar1.Visible = False
                    autoRead.Frame1.Visible = True
                End If

            End If

            db = Nothing

        Catch
            ' Runs only when nothing has been committed yet. The transaction is rolled back and
            ' the file row alone is saved again, so the file stays recorded. If that also fails,
            ' InvoicePaymentFileID is set to 0.
            If Not SaveData Then
                Try
                    db.RollBackTransaction()
                    bErr = db.AddNewFile(lngFileIdentity, objHeaders.System_Renamed, objHeaders.FileNo,
                                         objHeaders.FileCreatedDate, objHeaders.FileReadDate, objHeader.AccountingID, fileStr, sectionList)
                    objHeaders.InvoicePaymentFileID = lngFileIdentity
                    If bErr = False Then
                        db.CommitTransaction()
                    End If
                Catch
                    objHeaders.InvoicePaymentFileID = 0
                End Try
            End If
            ' Message 10018 is shown with status _4_Error for every caught error. After the main
            ' commit the function still returns True.
            DisplayErrorMessage(LoadResString(10018) & " " & Err.Description & ", " & Err.Source & " BAutoReadHeaders.SaveData", False, Enums.AutoReadStatusType._4_Error)
        End Try
    End Function

End Class
