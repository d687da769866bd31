Option Strict Off
Option Explicit On

Imports OPUS.UI.General.UserMessage
Imports OPUS.BusinessLogic.Helpers
Imports OPUS.[Global]
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

#Region "frmJrLinje"
Partial Public Class frmJrLinje
    Inherits OPUS.UI.General.frmBase

    Private hasSv3Connection As Boolean
    Private _bwUpdated As Boolean
    Private _opgUpdated As Boolean
    Private _xrayUpdated As Boolean
    Private _recDateUpdated As Boolean
    Private _examDateUpdated As Boolean
    Public ActiveCustomerRefreshed As Boolean
    Public GrpCodeX As Short
    Public GrpCodeY As Short
    Public JournalFinished As Short
    Public Dato As Date
    Private DebiteringErr As Boolean
    Private DoUnload As Boolean

    Public WithEvents chkJournalFinished As System.Windows.Forms.CheckBox
    Public WithEvents cboJaw As System.Windows.Forms.ComboBox
    Public WithEvents cboTimeDeb As System.Windows.Forms.ComboBox
    Public WithEvents lstHon As System.Windows.Forms.ListBox
    Public WithEvents TilleggChk As System.Windows.Forms.CheckBox
    Public WithEvents KodeOpt As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
    Public WithEvents chk As Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray
    Public WithEvents lKanal6 As System.Windows.Forms.Label
    Public WithEvents lKanal5 As System.Windows.Forms.Label
    Public WithEvents lKanal4 As System.Windows.Forms.Label
    Public WithEvents lKanal3 As System.Windows.Forms.Label
    Public WithEvents lKanal2 As System.Windows.Forms.Label
    Public WithEvents lKanal1 As System.Windows.Forms.Label
    Public WithEvents lKanal0 As System.Windows.Forms.Label
    Public WithEvents tReamer6 As System.Windows.Forms.TextBox
    Public WithEvents tReamer5 As System.Windows.Forms.TextBox
    Public WithEvents tReamer4 As System.Windows.Forms.TextBox
    Public WithEvents tReamer3 As System.Windows.Forms.TextBox
    Public WithEvents tReamer2 As System.Windows.Forms.TextBox
    Public WithEvents tReamer1 As System.Windows.Forms.TextBox
    Public WithEvents tLengde6 As System.Windows.Forms.TextBox
    Public WithEvents tLengde5 As System.Windows.Forms.TextBox
    Public WithEvents tLengde4 As System.Windows.Forms.TextBox
    Public WithEvents tLengde3 As System.Windows.Forms.TextBox
    Public WithEvents tLengde2 As System.Windows.Forms.TextBox
    Public WithEvents tLengde1 As System.Windows.Forms.TextBox
    Public WithEvents tLengde0 As System.Windows.Forms.TextBox
    Public WithEvents tRef6 As System.Windows.Forms.TextBox
    Public WithEvents tRef5 As System.Windows.Forms.TextBox
    Public WithEvents tRef4 As System.Windows.Forms.TextBox
    Public WithEvents tRef3 As System.Windows.Forms.TextBox
    Public WithEvents tRef2 As System.Windows.Forms.TextBox
    Public WithEvents tRef1 As System.Windows.Forms.TextBox
    Public WithEvents tRef0 As System.Windows.Forms.TextBox
    Public WithEvents optTVR2008 As System.Windows.Forms.RadioButton
    Public WithEvents optTVR2008Subscription As System.Windows.Forms.RadioButton

    ''' <summary>
    ''' This appends one channel to strRensning and counts it in Antal, both ByRef so they
    ''' accumulate across calls. A channel with an empty reamer field is skipped entirely.
    ''' </summary>
    Private Sub SettRensingText(ByRef Antal As Short, ByRef strRensning As String, ByRef lblKanal As Label, ByRef txtReamer As TextBox, ByRef txtLengde As TextBox, ByVal txtRef As TextBox)
        Try
            If txtReamer.Text <> "" Then
                Antal = Antal + 1
                If strRensning = "" Then
                    strRensning = lblKanal.Text & ":"
                Else
                    strRensning = strRensning & ", " & lblKanal.Text & ":"
                End If
                ' For example, reamer "25", length "21" and ref "R" give "label:F 25/21mm R".
                ' Empty length or ref parts are left out.
                strRensning = strRensning + "F " & txtReamer.Text
                If txtLengde.Text <> "" Then
                    strRensning = strRensning + "/" + txtLengde.Text + "mm"
                End If
                If txtRef.Text <> "" Then
                    strRensning = strRensning & " " & txtRef.Text
                End If

            End If
        Catch ex As Exception
            VisErr(Me, ex, "frmJrLinje.SettRensingText")

        End Try
    End Sub
    Private Sub SettRensing()
        Try
            Dim Antal As Short
            Dim strRensning As String
            Antal = 0
            strRensning = ""
            ' The call order fixes the order of the channels in the text.
            SettRensingText(Antal, strRensning, lKanal0, tReamer0, tLengde0, tRef0)
            SettRensingText(Antal, strRensning, lKanal1, tReamer1, tLengde1, tRef1)
            SettRensingText(Antal, strRensning, lKanal2, tReamer2, tLengde2, tRef2)
            SettRensingText(Antal, strRensning, lKanal3, tReamer3, tLengde3, tRef3)
            SettRensingText(Antal, strRensning, lKanal4, tReamer4, tLengde4, tRef4)
            SettRensingText(Antal, strRensning, lKanal5, tReamer5, tLengde5, tRef5)
            SettRensingText(Antal, strRensning, lKanal6, tReamer6, tLengde6, tRef6)
            ' With no reamer filled in, tTekst is left unchanged.
            If strRensning <> "" Then
                tTekst.Text = tTekst.Text & " " & CStr(Antal)
                ' Resource 3227 is used for exactly one channel and 3228 otherwise. The count is
                ' written before it, for example " 2 " followed by the 3228 text and the channel
                ' list.
                If Antal = 1 Then
                    tTekst.Text = tTekst.Text & " " & LoadResString(3227) & " " & strRensning
                Else
                    tTekst.Text = tTekst.Text & " " & LoadResString(3228) & " " & strRensning
                End If
            End If
        Catch ex As Exception
            VisErr(Me, ex, "frmJrLinje.SettRensing")

        End Try
    End Sub



    Private Sub SaveSeTVR2008StartTreatmentRecord(ByVal globalInstance As OpusGlobal, ByVal treatmentDate As Date, ByVal recordText As String)
        globalInstance.DentalWebService.TandenCreateSeTVR2008StartTreatmentRecord(globalInstance.ActiveEmployee.ELID, globalInstance.ActiveBusiness.BLID,
                                                                              globalInstance.ActiveCustomer.ActorID, globalInstance.ActiveUser.UserID,
                                                                              treatmentDate, recordText, 0)
    End Sub
End Class
#End Region
