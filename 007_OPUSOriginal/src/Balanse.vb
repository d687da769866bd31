' Balanse, the due-date dialog. InngGiro2.mEndreForfall_Click and frmUtskriftFakturor hand it the window
' to answer (frmInngGiro2), LoadType 5 and the due date (dtmDate), show it as a dialog and then read the window's dtmForFall
' and bCancel: OK hands back the date chosen, cancel or closing sets bCancel. Service.OpenInitialBalance's other load
' types, the initial balances, are saved by Lagre (Balanse.InitialBalance.vb).
Friend Class Balanse
    Inherits OPUS.UI.General.frmBase

    ''' <summary>The window that gets the answer: it has the public fields dtmForFall and bCancel.</summary>
    Public frmInngGiro2 As Object
    Public LoadType As Short
    Public dtmDate As Date

    Public Sub New()
        MyBase.New()
        If m_vb6FormDefInstance Is Nothing AndAlso m_InitializingDefInstance Then
            m_vb6FormDefInstance = Me
        End If
        InitializeComponent()
    End Sub

#Region "Upgrade Support "
    Private Shared m_vb6FormDefInstance As Balanse
    Private Shared m_InitializingDefInstance As Boolean
    Public Shared Property DefInstance() As Balanse
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New Balanse()
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As Balanse)
            m_vb6FormDefInstance = Value
        End Set
    End Property
#End Region

    Private Sub Balanse_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' Until OK is pressed the answer is "cancelled".
        If frmInngGiro2 IsNot Nothing Then frmInngGiro2.bCancel = True
        If dtmDate > dtpDate.MinDate Then dtpDate.Value = dtmDate
        VisFelt()
    End Sub

    ' Its callers show Balanse.DefInstance again for the next invoice, and a dialog closed is only hidden (Load does not come
    ' again): each showing starts from the caller's date and load type.
    Private Sub Balanse_VisibleChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.VisibleChanged
        If Visible Then Balanse_Load(eventSender, eventArgs)
    End Sub

    Private Sub OKPB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OKPB.Click
        ' An initial balance is saved (its amount given where it has one); the due date is handed back.
        If LoadType <> 5 Then
            If Not BelopOK() Then Exit Sub
            Lagre()
        End If
        dtmDate = dtpDate.Value.Date
        If frmInngGiro2 IsNot Nothing Then
            frmInngGiro2.dtmForFall = dtmDate
            frmInngGiro2.bCancel = False
        End If
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub AvbrytPB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles AvbrytPB.Click
        If frmInngGiro2 IsNot Nothing Then frmInngGiro2.bCancel = True
        Me.Close()
    End Sub
End Class
