' frmTannlanradex's constructor, as the other forms (Notatblokk) have it, so that New (Service.GetTHDataForm) builds the
' designer's controls (InitializeComponent, frmTannlanradex.InitializeComponent.vb) and their texts (Translate,
' frmTannlanradex.SettData.vb). Its ActorChanged is joined to OpusGlobal's ActiveCustomerChanged until the form is closed or
' disposed. Below, the subscription risk that UpdateAbonnemangRisk shows (htAbRisk, GetAbValueForRisks) and the CPI index's
' save, for their callers.
Partial Friend Class frmTannlanradex
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        Translate()
        htAbRisk = AbRiskTable()
        ' ActorChanged (frmTannlanradex.Risks.vb) reloads the data for the newly chosen patient, as Journal hooks its own.
        AddHandler OPUS.Global.OpusGlobal.Instance().ActiveCustomerChanged, AddressOf ActorChanged
        AddHandler Me.FormClosed, Sub() RemoveHandler OPUS.Global.OpusGlobal.Instance().ActiveCustomerChanged, AddressOf ActorChanged
        AddHandler Me.Disposed, Sub() RemoveHandler OPUS.Global.OpusGlobal.Instance().ActiveCustomerChanged, AddressOf ActorChanged
    End Sub

    ' The subscription risk of a sum of the four risks, as 070's update (OpusUpdate.Updates1632To1680.Competing) sets Patient.LastSubscriptionRisk
    ' from the same sum: 0 and 1 give 1, each further pair one step more up to 12-13 = 7, then 14, 15, 16 give 8, 9, 10.
    Private Shared Function AbRiskTable() As Hashtable
        Dim table As New Hashtable
        For sum As Integer = 0 To 16
            table(sum) = If(sum <= 13, sum \ 2 + 1, sum - 6)
        Next
        Return table
    End Function

    ' The sum of the four risks as SetRiskOffentlig stores them on the patient (LastCariesRisk, LastParodontitisRisk,
    ' LastTechnicalRisk, LastGeneralRisk: the combos' indexes); an unchosen risk counts 0.
    Private Function GetAbValueForRisks() As Integer
        Return Math.Max(cboCaries.SelectedIndex, 0) + Math.Max(cboParodontitis.SelectedIndex, 0) + Math.Max(cboTechnical.SelectedIndex, 0) + Math.Max(cboGeneral.SelectedIndex, 0)
    End Function

    ' The CPI index of the six sextants as SettData unpacks it (one digit each, 18-14 the highest); an unchosen sextant is 0.
    Private Function CPIindexOfSextants() As Integer
        Dim index As Integer = 0
        For Each cbo As ComboBox In New ComboBox() {cboUpperJaw1814, cboUpperJaw1323, cboUpperJaw2428, cboLowerJaw4844, cboLowerJaw4333, cboLowerJaw3438}
            index = index * 10 + Math.Max(cbo.SelectedIndex, 0)
        Next
        Return index
    End Function

    ' OKPB_Click: the CPI index, when it differs from the one read at load (CPIindex), as one journal row of its code
    ' (THStatBas.CPIindexKode) with the upper jaw's three digits in CodeX and the lower jaw's in CodeY, as the caries and
    ' periodontitis risks keep two values (SetRiskOffentlig).
    Private Sub SaveCPIindex()
        Dim index As Integer = CPIindexOfSextants()
        If index = CPIindex Then Exit Sub
        MainOpus.objJr.rs.AddNew()
        MainOpus.objJr.rs.Fields("User_ID").Value = OPUS.Global.OpusGlobal.Instance().ActiveUser.UserID
        MainOpus.objJr.rs.Fields("BID").Value = pubWID
        MainOpus.objJr.rs.Fields("RID").Value = pubCID
        MainOpus.objJr.rs.Fields("Dato").Value = Now
        MainOpus.objJr.rs.Fields("kode").Value = THStatBas.CPIindexKode
        MainOpus.objJr.rs.Fields("CodeX").Value = CShort(index \ 1000)
        MainOpus.objJr.rs.Fields("CodeY").Value = CShort(index Mod 1000)
        MainOpus.objJr.rs.Fields("Tekst").Value = frmCPIindex.Text & " " & index.ToString("000000")
        MainOpus.objJr.rs.Fields("Status").Value = "U"
        MainOpus.objJr.rs.Fields("PID").Value = GLBPID
        MainOpus.objJr.rs.Fields("Fakturert").Value = True
        MainOpus.objJr.rs.Update()
        CPIindex = index
    End Sub
End Class
