' Shows one stored application receipt, picked by _Guid from NoNAVResponseMessage, using the
' connection and source kind given to the constructor. On load it fills the header boxes from the
' row and its XML, turns the receipt into a list of string arrays through AppRecXmlToList, and
' builds an Errors table whose patient columns come from a second query per entry, shaped by
' AppRecType. The table is bound to the grid DV and kept in _dsAppRec, so cmdPrint can later print
' it with column styles read from the grid's visible columns. _Guid and _TVRID must be set before
' the form loads, since Load reads them.
Imports OPUS
Imports OPUS.UI.General
Imports OPUS.[Global]
Imports OPUS.Main
Imports DataDynamics.ActiveReports
Imports System.Xml
Imports System.Drawing.Printing
Imports System.Drawing
Imports System.Globalization
Imports ADODB


Namespace GalbemexLink
Public Class frmViewHuman
    ''' <summary>
    ''' Supplied by the constructor; every query in Load runs on it, and the form never opens or
    ''' closes it.
    ''' </summary>
    Private Con As Connection
    ''' <summary>
    ''' Set at construction; decides which grid column is hidden and which lookup fills the patient
    ''' columns of each entry.
    ''' </summary>
    Private AppRecType As AppRecSource
    Enum AppRecSource
        All = -1
        BehandlerKrav = 0
        Sykemelding = 1
    End Enum
    ''' <summary>
    ''' Passed on unchanged to AppRecXmlToList when the receipt is parsed.
    ''' </summary>
    Public _TVRID As Long = 0
    ''' <summary>
    ''' Key of the row to show; when it is left empty Load runs no query and the grid stays unbound.
    ''' </summary>
    Public _Guid As String
    Private DiskFile As String
    ''' <summary>
    ''' Holds the Errors table once Load builds it; cmdPrint_Click prints its first table and quits
    ''' when there is none.
    ''' </summary>
    Dim _dsAppRec As New DataSet

    Private Sub frmViewHuman_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


        ' Only Sykemelding hides Oppgjorsnr, because for that source the column is always filled
        ' with 0.
        Select Case AppRecType
            Case AppRecSource.Sykemelding
                DV.Columns.Item("Oppgjorsnr").Visible = False
        End Select

        Dim rs As ADODB.Recordset
        If _Guid <> "" Then
            rs = New ADODB.Recordset
            ' Quotes in the GUID are doubled so the literal stays well formed; only the first
            ' matching row is read.
            rs.Open("Select * From NoNAVResponseMessage Where NoNAVResponseMessageGUID='" & Replace(_Guid, "'", "''") & "'", Con, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
            If Not rs.EOF Then
                If Not IsDBNull(rs.Fields("xmlMessage").Value) Then
                    Dim XDocAppRec As New XmlDocument
                    ' Clearing the resolver stops the parser from fetching external resources
                    ' named in the XML.
                    XDocAppRec.XmlResolver = Nothing
                    XDocAppRec.LoadXml(rs.Fields("xmlMessage").Value)
                    Me.txtNavn.Text = rs.Fields("SenderTopOrg").Value
                    Me.txtOrgNr.Text = GetXmlValue(XDocAppRec, "apprec/sender/hcp/inst/id")
                    Me.txtType.Text = rs.Fields("ExternalMessageTypeID").Value
                    ' Shows the numeric status code followed by its text from AppRecToText.
                    Me.txtStatus.Text = rs.Fields("AppRecStatus").Value & " " & AppRecToText(CShort(rs.Fields("AppRecStatus").Value))
                    Me.txtDato.Text = rs.Fields("MessageDate").Value
                    Me.txtID.Text = rs.Fields("MessageGuid").Value
                    Dim AList As New ArrayList
                    ' Each entry is a string array: index 0 is the error text, and for
                    ' BehandlerKrav index 1 is the value shown as Oppgjorsnr and used as the
                    ' TKassen ID in the lookup.
                    AList = AppRecXmlToList(rs.Fields("xmlMessage").Value, _TVRID, AppRecType)
                    ' The grid generates its columns from this table, so the column names set here
                    ' are the ones DV.Columns.Item and the print styles look up.
                    Dim dt As New DataTable("Errors")
                    Dim dac As New DataColumn("ID", GetType(Long))
                    dt.Columns.Add(dac)
                    dac = New DataColumn("Feil", GetType(String))
                    dt.Columns.Add(dac)
                    dac = New DataColumn("Oppgjorsnr", GetType(String))
                    dt.Columns.Add(dac)
                    dac = New DataColumn("Pasnr", GetType(String))
                    dt.Columns.Add(dac)
                    dac = New DataColumn("Pasnavn", GetType(String))
                    dt.Columns.Add(dac)
                    dac = New DataColumn("ActorID", GetType(Long))
                    dt.Columns.Add(dac)
                    Dim dr As DataRow
                    For i As Integer = 0 To AList.Count - 1
                        dr = dt.NewRow

                        Dim RecArr() As String = AList(i)
                        Select Case AppRecType
                            ' One lookup per entry, joining the TKassen row through Journal to
                            ' Patient; with no match the patient columns get empty text and
                            ' ActorID 0.
                            Case AppRecSource.BehandlerKrav
                                dr.Item("ID") = 0
                                dr.Item("Feil") = RecArr(0)
                                dr.Item("Oppgjorsnr") = BNum(RecArr(1))
                                Dim rs1 As New ADODB.Recordset
                                rs1.Open("SELECT TKassen.ID, Patient.CustomerNo, Patient.DisplayedName, Patient.ActorID " & _
                                         "FROM TKassen INNER JOIN " & _
                                         "Journal ON TKassen.ID = Journal.TVRID INNER JOIN " & _
                                         "Patient ON Journal.PID = Patient.ActorID " & _
                                         "WHERE (TKassen.ID = " & BNum(RecArr(1)) & ")", Con, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
                                If rs1.EOF Then
                                    dr.Item("Pasnr") = ""
                                    dr.Item("Pasnavn") = ""
                                    dr.Item("ActorID") = 0
                                Else
                                    dr.Item("Pasnr") = rs1.Fields("CustomerNo").Value
                                    dr.Item("Pasnavn") = rs1.Fields("DisplayedName").Value
                                    dr.Item("ActorID") = rs1.Fields("ActorID").Value
                                End If
                                rs1.Close()

                            Case AppRecSource.Sykemelding
                                ' For this source the lookup ignores the entry and uses the stored
                                ' message's RefToParentGuid, so every row gets the same patient;
                                ' appending "" turns a null field into empty text before quoting.
                                dr.Item("ID") = 0
                                dr.Item("Feil") = RecArr(0)
                                dr.Item("Oppgjorsnr") = 0
                                Dim rs1 As New ADODB.Recordset
                                rs1.Open("SELECT Patient.ActorID, Patient.CustomerNo, Patient.DisplayedName, NoNAV0807.MsgId " & _
                                         "FROM Patient INNER JOIN NoNAV0807 ON Patient.ActorID = NoNAV0807.Patient_ID WHERE (NoNAV0807.MsgId = '" & _
                                         Replace(rs.Fields("RefToParentGuid").Value & "", "'", "''") & "')", Con, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
                                If rs1.EOF Then
                                    dr.Item("Pasnr") = ""
                                    dr.Item("Pasnavn") = ""
                                    dr.Item("ActorID") = 0
                                Else
                                    dr.Item("Pasnr") = rs1.Fields("CustomerNo").Value
                                    dr.Item("Pasnavn") = rs1.Fields("DisplayedName").Value
                                    dr.Item("ActorID") = rs1.Fields("ActorID").Value
                                End If
                                rs1.Close()
                        End Select

                        ' When AppRecType is All, neither branch runs and the row is added with no
                        ' values set.
                        dt.Rows.Add(dr)
                    Next
                    ' The grid binds this same table, so the printed report shows the data the
                    ' grid shows.
                    _dsAppRec.Tables.Add(dt)
                    DV.DataSource = dt
                    ' ActorID serves only the double-click handler and stays hidden.
                    DV.Columns.Item("ActorID").Visible = False
                Else
                    UserMessage.ShowError("AppRec inneholder ingen xml melding for å vise status.")
                    ' The grid is left unbound and the form closes right after the error is shown.
                    DV.DataSource = ""
                    Me.Close()
                End If
            Else
                ' No row for the GUID leaves an empty grid and no table to print.
                DV.DataSource = ""
            End If
            rs.Close()
        End If

    End Sub

    ''' <summary>
    ''' Both arguments are only stored here; they are used when Load runs.
    ''' </summary>
    Public Sub New(ByVal _DatabaseConnection As ADODB.Connection, ByVal _AppRecSource As AppRecSource)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Con = _DatabaseConnection
        AppRecType = _AppRecSource
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.Close()
    End Sub

    Private Sub DV_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If DV.SelectedRows.Count > 1 Then
            Dim iActorID As Integer = DV.SelectedRows.Item(0).Cells.Item("ActorID").Value
            If iActorID Then OpusGlobal.Instance.ChangeActiveCustomer(sender, iActorID, False, False, False)
        End If
    End Sub

    ''' <summary>
    ''' Makes the clicked row's patient the active customer. Header clicks give index -1 and are
    ''' ignored, and an ActorID of 0, stored when no patient was found, converts to False, so
    ''' nothing happens.
    ''' </summary>
    Private Sub DV_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DV.CellDoubleClick
        Try
            If Not e.RowIndex = -1 And Not e.ColumnIndex = -1 Then
                If e.RowIndex < DV.RowCount Then
                    Dim _cell As DataGridViewCell = DV("ActorID", e.RowIndex)
                    If Not IsNothing(_cell) Then
                        Dim _ActorID As Integer = _cell.Value
                        If _ActorID Then OpusGlobal.Instance.ChangeActiveCustomer(sender, _ActorID, False, False, False)
                    End If
                End If
            End If
        Catch ex As Exception
            ' Errors in reading the cell or switching the customer are shown in a message box
            ' instead of being thrown.
            UserMessage.ShowError("frmViewHuman: DV_CellDoubleClick " & ex.Message)
        End Try

    End Sub
    Private Sub cmdPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrint.Click
        ' Nothing to print until Load has built the Errors table.
        If _dsAppRec.Tables.Count = 0 Then Exit Sub
        Dim _font As New Font("Microsoft Sans Serif", 10)
        Cursor.Current = Cursors.WaitCursor
        Dim _printDate = OPUS.UI.General.Properties.Resources.ResText_PrintDate & ": " & DateTime.Now.ToShortDateString

        ' Styles come from the grid, so hidden columns such as ActorID are left out of the report,
        ' and visible ones keep their on-screen order.
        Dim _StyleList As List(Of RowStyle) = GetStylesForVisibleColumns(_dsAppRec.Tables(0), _font)
        Dim rptAppRecView As New GardaRio.rpt_Apprec(_dsAppRec, _dsAppRec.Tables(0).TableName, _StyleList)
        rptAppRecView.SetHeaders(_printDate)

        PrintUI.PrintReport(rptAppRecView, PrintType.Printer)
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Builds one RowStyle per visible grid column, matched to the table column by the grid
    ''' column's name.
    ''' </summary>
    Private Function GetStylesForVisibleColumns(ByVal dtToPrint As DataTable, ByVal font As Font) As List(Of RowStyle)
        Dim styles As New List(Of RowStyle)
        Dim _rowStyle As RowStyle

        For Each col As DataGridViewColumn In DV.Columns
            If col.Visible Then
                _rowStyle = New RowStyle
                ' DisplayIndex carries any column reordering done on screen into the report.
                _rowStyle.VisiblePosition = col.DisplayIndex

                'Mapping DataGridView headers (could be edited by user)
                'To corresponding Table columns in DataTable to be printed
                'Using col.Name as Key
                Dim _headerText As String = col.HeaderText
                _rowStyle.DataField = col.Name.ToString()
                ' Pixel width is scaled by 0.011; for example, a 100-pixel column gives a width of
                ' 1.1.
                _rowStyle.Width = col.Width * 0.011
                ' Date columns get the culture's short date pattern, or date plus short time when
                ' the column has a format set.
                If col.ValueType Is GetType(DateTime) Then
                    If IsNothing(col.DefaultCellStyle.Format) Then
                        _rowStyle.Format = CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern
                    Else
                        _rowStyle.Format = CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern & " " & CultureInfo.CurrentCulture.DateTimeFormat.ShortTimePattern
                        _rowStyle.ColumnWidth += 5
                    End If
                End If
                styles.Add(_rowStyle)
            End If
        Next
        Return styles
    End Function

End Class
End Namespace
