' Loads and handles the buttons of a NAV 08-07.04 work-ability / sick-leave form. On load it
' either fetches an existing record or prefills fields from the active customer. On save it calls
' LagreData and then reads NoNAV0807ID from the shared recordset rs to print and, on the send
' path, to create a Helfo.Sykemelding. Both save buttons act only when Stopp returns False, and
' only then does the form close.
Imports OPUS.BusinessLogic.[Const]
Imports OPUS.BusinessLogic
Imports Rallavik.UI
Imports OPUS.Data.Main
Imports ADODB
Imports System.Data.SqlClient

Partial Friend Class frm_NAV0807
    Inherits OPUS.UI.General.frmBase

    Public WithEvents Field_6_4_2 As OPUS.UI.General.OpusCheckBox
    Public WithEvents Field_6_4_1 As OPUS.UI.General.OpusCheckBox
    Public WithEvents Field_6_6_2 As OPUS.UI.General.OpusCheckBox
    Public WithEvents Field_6_6_1 As OPUS.UI.General.OpusCheckBox
    Public WithEvents Field_6_5_2 As OPUS.UI.General.OpusCheckBox
    Public WithEvents Field_6_5_1 As OPUS.UI.General.OpusCheckBox
    Public WithEvents Field_6_6_3 As OPUS.UI.General.OpusTextBox
    Public WithEvents cmdOKSend As OPUS.UI.General.OpusButton

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub
    Private Sub cmdOKSend_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdOKSend.Click
        If Not Stopp() Then
            LagreData()

            ' A zero NoNAV0807ID skips both sick-leave creation and printing, but the form still
            ' closes.
            If rs.Fields("NoNAV0807ID").Value <> 0 Then

                Dim o As Helfo.Sykemelding = New Helfo.Sykemelding(AdoCon)
                Dim bid As Integer = o.getBIDfromEmployeeID(CInt(rs.Fields("Employee_ID").Value))
                Dim rid As Integer = o.getRIDfromBusinessID(CInt(rs.Fields("Business_ID").Value))
                ' Printing follows only when CreateSykemelding returns True; the send path passes
                ' False as the last PrintNAV0807 argument, while plain OK passes True.
                If o.CreateSykemelding(bid, rid, 0, CInt(rs.Fields("NoNAV0807ID").Value), False) Then
                    PrintNAV0807(CInt(rs.Fields("NoNAV0807ID").Value), 0, False)
                End If
            End If


            Me.Close()
        End If
    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        If Not Stopp() Then
            LagreData()

            ' The same zero check as the send path, but this path prints directly without creating
            ' a Sykemelding.
            If rs.Fields("NoNAV0807ID").Value <> 0 Then
                PrintNAV0807(CInt(rs.Fields("NoNAV0807ID").Value), 0, True)
            End If

            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Builds a journal DataRecord with code 22910, status "U" and Invoiced False for the active
    ''' business license, customer and employee, linked to ID, inserts it, then refreshes the dental
    ''' forms.
    ''' </summary>
    Private Sub Skrivjournal(ByVal ID As Integer)
        Dim o As OPUS.[Global].OpusGlobal = OPUS.[Global].OpusGlobal.Instance
        Dim dr As New OPUS.Data.Main.DataRecord
        dr.Code = 22910
        dr.Status = "U"
        dr.BusinessLicenseID = o.ActiveBusiness.BLID
        dr.CustomerID = o.ActiveCustomer.ActorID
        dr.EmployeeLicenseID = o.ActiveEmployee.ELID
        dr.RecordText = "NAV 08-07.04 Vurdering av arbeidsmulighet / Sykemelding"
        dr.Invoiced = False
        dr.ReferencedID = ID
        o.InsertRecord(Me, dr)
        o.DoRefreshDentalForms(Nothing, False, False)
    End Sub

    ''' <summary>
    ''' Returns CompanyName for the Customer row with ActorType -3 and the given customer number; no
    ''' row, a null name or any error all yield an empty string.
    ''' </summary>
    Private Function GetNAVName(ByVal lngCustomerNo As Long) As String
        On Error GoTo L0

        Dim rs As Recordset
        Dim sql As String

        rs = New Recordset
        sql = "select CompanyName from Customer where ActorType = -3 and customerno = " & lngCustomerNo
        rs.Open(sql, AdoCon)
        If Not rs.EOF Then
            If Not IsDBNull(rs.Fields("CompanyName").Value) Then
                GetNAVName = rs.Fields("CompanyName").Value
            Else
                GetNAVName = ""
            End If
        Else
            GetNAVName = ""
        End If
        rs.Close()
        rs = Nothing
        Exit Function
L0:
        GetNAVName = ""
        rs = Nothing
    End Function

    Private Sub frm_NAV0807_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' bLoading stays True while fields are filled here and is cleared at the end of Load.
        bLoading = True

        SSTab1.SelectedIndex = 0
        rs = New Recordset

        'Aktiverer ikke kontrollene her
        Field_C_9.Enabled = False
        Field_C_11.Enabled = False
        Field_C_12.Enabled = False


        ' For an existing record, the save buttons are disabled when RegDate is before today; for
        ' example, RegDate yesterday gives DateDiff 1, so only records registered today can be
        ' saved again.
        If ID > 0 Then
            HentData()

            If DateDiff(DateInterval.Day, rs.Fields("RegDate").Value, Today) > 0 Then
                cmdOK.Enabled = False
                cmdOKSend.Enabled = False
            End If
        Else

            Dim o As OPUS.[Global].OpusGlobal = OPUS.[Global].OpusGlobal.Instance

            ' An empty office number skips the lookup, so Field_1_9 keeps its current text;
            ' otherwise the number goes through CLng before the query.
            If o.ActiveCustomer.SocialSecurityOfficeNo <> "" Then
                Field_1_9.Text = GetNAVName(CLng(o.ActiveCustomer.SocialSecurityOfficeNo))
            End If

            Field_1_1.Text = o.ActiveCustomer.LastName & " " & o.ActiveCustomer.FirstName
            Field_C_1.Text = o.ActiveCustomer.LastName & " " & o.ActiveCustomer.FirstName
            Field_1_2.Text = o.ActiveCustomer.DisplayedPersonalNo
            Field_C_2.Text = o.ActiveCustomer.DisplayedPersonalNo
            Field_1_4.Text = o.ActiveCustomer.CompanyName
            Field_1_6.Text = o.ActiveCustomer.Profession
            Field_C_3.Text = o.ActiveCustomer.Profession

            Dim strPhoneHome As String
            strPhoneHome = o.ActiveCustomer.PhoneHome
            ' Only the first 30 characters of the home phone are kept; a 35-character value is cut
            ' to 30.
            If strPhoneHome.Length > 30 Then
                strPhoneHome = strPhoneHome.Substring(0, 30)
            End If
            Field_1_3.Text = strPhoneHome

        End If

        ' In release builds the send button is hidden, so users only get the plain OK path.
        If OPUS.BusinessLogic.[Const].General.IsRelease Then
            cmdOKSend.Visible = False
        End If

        bLoading = False
    End Sub

End Class
