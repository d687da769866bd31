Option Strict Off
Option Explicit On
Imports OPUS.UI.GUI
Partial Friend Class frmMenues2
    Inherits System.Windows.Forms.Form

	Private Sub frmMenues2_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Translate()
	End Sub

    ''' <summary>
    ''' Only these items are translated. The three top-level captions and the Master items keep
    ''' their Designer text.
    ''' </summary>
    Private Sub Translate()
        ' If a lookup fails, only that item is skipped. It keeps its Designer caption and the
        ' remaining items are still translated.
        On Error Resume Next
        mSendSMS.Text = LoadResString(9284)
        mSendSMSDirect.Text = LoadResString(9285)
        mOpenSMS.Text = LoadResString(9213)
        mDeleteSMS.Text = LoadResString(9265)
        mPatientSMS.Text = LoadResString(2362)
        ' Both "choose patient" items use resource 2362.
        mPatientSMSReply.Text = LoadResString(2362)
        mDeleteSMSReply.Text = LoadResString(9266)
        mReadSMSReply.Text = LoadResString(9267)
        mUnReadSMSReply.Text = LoadResString(9268)
        mStatusSMSReply.Text = LoadResString(9269)
        mNoStatusSMSReply.Text = LoadResString(9258)
        mFollowUpSMSReply.Text = LoadResString(9259)
        mShowReplySMS.Text = LoadResString(9239)
    End Sub

    'UPGRADE_WARNING: Event mDeleteSMSReply.Popup may fire when form is initialized.
    Public Sub mDeleteSMSReply_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mDeleteSMSReply.Popup
        ' The Popup handler forwards to Click, so opening this item stores the same action code as
        ' clicking it.
        mDeleteSMSReply_Click(eventSender, eventArgs)
    End Sub


    'UPGRADE_WARNING: Event mDeleteSMSReply.Click may fire when form is initialized.
    Public Sub mDeleteSMSReply_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mDeleteSMSReply.Click
        ' 4 is SMSReplyMenu.DeleteSMS. SMSMenu.DeleteSMS is also 4, and codes repeat across the
        ' menus, so the caller must know which menu it showed before reading GLBLong.
        MainOpus.GLBLong = 4
    End Sub


    'UPGRADE_WARNING: Event mFollowUpSMSReply.Popup may fire when form is initialized.
    Public Sub mFollowUpSMSReply_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mFollowUpSMSReply.Popup
        mFollowUpSMSReply_Click(eventSender, eventArgs)
    End Sub


    'UPGRADE_WARNING: Event mFollowUpSMSReply.Click may fire when form is initialized.
    Public Sub mFollowUpSMSReply_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mFollowUpSMSReply.Click
        MainOpus.GLBLong = 6
    End Sub


    'UPGRADE_WARNING: Event mNoStatusSMSReply.Popup may fire when form is initialized.
    Public Sub mNoStatusSMSReply_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mNoStatusSMSReply.Popup
        mNoStatusSMSReply_Click(eventSender, eventArgs)
    End Sub


    'UPGRADE_WARNING: Event mNoStatusSMSReply.Click may fire when form is initialized.
    Public Sub mNoStatusSMSReply_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mNoStatusSMSReply.Click
        ' 5 is SMSReplyMenu.NoStatus. The status submenu items store 5 and 6, not their parent's
        ' Index.
        MainOpus.GLBLong = 5
    End Sub


    'UPGRADE_WARNING: Event mPatientSMS.Popup may fire when form is initialized.
    Public Sub mPatientSMS_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mPatientSMS.Popup
        mPatientSMS_Click(eventSender, eventArgs)
    End Sub

    'UPGRADE_WARNING: Event mPatientSMS.Click may fire when form is initialized.
    Public Sub mPatientSMS_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mPatientSMS.Click
        MainOpus.GLBLong = 3
    End Sub


    'UPGRADE_WARNING: Event mDeleteSMS.Popup may fire when form is initialized.
    Public Sub mDeleteSMS_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mDeleteSMS.Popup
        mDeleteSMS_Click(eventSender, eventArgs)
    End Sub


    'UPGRADE_WARNING: Event mDeleteSMS.Click may fire when form is initialized.
    Public Sub mDeleteSMS_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mDeleteSMS.Click
        MainOpus.GLBLong = 4
    End Sub


    'UPGRADE_WARNING: Event mOpenSMS.Popup may fire when form is initialized.
    Public Sub mOpenSMS_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mOpenSMS.Popup
        mOpenSMS_Click(eventSender, eventArgs)
    End Sub


    'UPGRADE_WARNING: Event mOpenSMS.Click may fire when form is initialized.
    Public Sub mOpenSMS_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mOpenSMS.Click
        MainOpus.GLBLong = 2
    End Sub


    'UPGRADE_WARNING: Event mPatientSMSReply.Popup may fire when form is initialized.
    Public Sub mPatientSMSReply_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mPatientSMSReply.Popup
        mPatientSMSReply_Click(eventSender, eventArgs)
    End Sub


    'UPGRADE_WARNING: Event mPatientSMSReply.Click may fire when form is initialized.
    Public Sub mPatientSMSReply_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mPatientSMSReply.Click
        MainOpus.GLBLong = 3
    End Sub


    'UPGRADE_WARNING: Event mReadSMSReply.Popup may fire when form is initialized.
    Public Sub mReadSMSReply_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mReadSMSReply.Popup
        mReadSMSReply_Click(eventSender, eventArgs)
    End Sub


    'UPGRADE_WARNING: Event mReadSMSReply.Click may fire when form is initialized.
    Public Sub mReadSMSReply_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mReadSMSReply.Click
        MainOpus.GLBLong = 1
    End Sub


    'UPGRADE_WARNING: Event mSendSMS.Popup may fire when form is initialized.
    Public Sub mSendSMS_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mSendSMS.Popup
        mSendSMS_Click(eventSender, eventArgs)
    End Sub


    'UPGRADE_WARNING: Event mSendSMS.Click may fire when form is initialized.
    Public Sub mSendSMS_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mSendSMS.Click
        ' 1 is SMSMenu.SendSMS. The received-SMS "mark as read" item also stores 1.
        MainOpus.GLBLong = 1
    End Sub


    'UPGRADE_WARNING: Event mSendSMSDirect.Popup may fire when form is initialized.
    Public Sub mSendSMSDirect_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mSendSMSDirect.Popup
        mSendSMSDirect_Click(eventSender, eventArgs)
    End Sub


    'UPGRADE_WARNING: Event mSendSMSDirect.Click may fire when form is initialized.
    Public Sub mSendSMSDirect_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mSendSMSDirect.Click
        ' 6 is SMSMenu.SendSMSDirect. Codes follow the enum, not the menu Index, which is 2 for
        ' this item.
        MainOpus.GLBLong = 6
    End Sub


    'UPGRADE_WARNING: Event mShowReplySMS.Popup may fire when form is initialized.
    Public Sub mShowReplySMS_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mShowReplySMS.Popup
        mShowReplySMS_Click(eventSender, eventArgs)
    End Sub


    'UPGRADE_WARNING: Event mShowReplySMS.Click may fire when form is initialized.
    Public Sub mShowReplySMS_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mShowReplySMS.Click
        ' 5 is SMSMenu.Reply.
        MainOpus.GLBLong = 5
    End Sub


    'UPGRADE_WARNING: Event mUnReadSMSReply.Popup may fire when form is initialized.
    Public Sub mUnReadSMSReply_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mUnReadSMSReply.Popup
        mUnReadSMSReply_Click(eventSender, eventArgs)
    End Sub


    'UPGRADE_WARNING: Event mUnReadSMSReply.Click may fire when form is initialized.
    Public Sub mUnReadSMSReply_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mUnReadSMSReply.Click
        MainOpus.GLBLong = 2
    End Sub


    'UPGRADE_WARNING: Event mShowDetails.Popup may fire when form is initialized.
    Public Sub mShowDetails_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mShowDetails.Popup
        mShowDetails_Click(eventSender, eventArgs)
    End Sub


    'UPGRADE_WARNING: Event mShowDetails.Click may fire when form is initialized.
    Public Sub mShowDetails_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mShowDetails.Click
        ' The Master items store enum members rather than literals, so renumbering
        ' AnnouncementMenu changes these codes as well.
        MainOpus.GLBLong = AnnouncementMenu.Details
    End Sub


    'UPGRADE_WARNING: Event mUpdate.Popup may fire when form is initialized.
    Public Sub mUpdate_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mUpdate.Popup
        mUpdate_Click(eventSender, eventArgs)
    End Sub


    'UPGRADE_WARNING: Event mUpdate.Click may fire when form is initialized.
    Public Sub mUpdate_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mUpdate.Click
        MainOpus.GLBLong = AnnouncementMenu.DoUpdate
    End Sub


    'UPGRADE_WARNING: Event mReject.Popup may fire when form is initialized.
    Public Sub mReject_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mReject.Popup
        mReject_Click(eventSender, eventArgs)
    End Sub


    'UPGRADE_WARNING: Event mReject.Click may fire when form is initialized.
    Public Sub mReject_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mReject.Click
        MainOpus.GLBLong = AnnouncementMenu.Reject
    End Sub


    'UPGRADE_WARNING: Event mReset.Popup may fire when form is initialized.
    Public Sub mReset_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mReset.Popup
        mReset_Click(eventSender, eventArgs)
    End Sub


    'UPGRADE_WARNING: Event mReset.Click may fire when form is initialized.
    Public Sub mReset_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mReset.Click
        MainOpus.GLBLong = AnnouncementMenu.Revert
    End Sub


    'UPGRADE_WARNING: Event mInsertComment.Popup may fire when form is initialized.
    Public Sub mInsertComment_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mInsertComment.Popup
        mInsertComment_Click(eventSender, eventArgs)
    End Sub


    'UPGRADE_WARNING: Event mInsertComment.Click may fire when form is initialized.
    Public Sub mInsertComment_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mInsertComment.Click
        MainOpus.GLBLong = AnnouncementMenu.Comments
    End Sub

#Region "Upgrade Support "
    Private Shared m_vb6FormDefInstance As frmMenues2
    Private Shared m_InitializingDefInstance As Boolean
    Public Sub New()
        MyBase.New()
        ' Only the first qualifying instance becomes the default; instances created later leave it
        ' unchanged.
        If m_vb6FormDefInstance Is Nothing Then
            ' This flag is True only while DefInstance is constructing, so that instance registers
            ' itself here.
            If m_InitializingDefInstance Then
                m_vb6FormDefInstance = Me
            Else
                ' EntryPoint is Nothing when the executing assembly has no entry point, such as a
                ' class library. The empty Catch lets construction continue without a default
                ' instance.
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
    Public Shared Property DefInstance() As frmMenues2
        Get
            ' A closed form is disposed, so the next access builds a fresh instance rather than
            ' returning the disposed one.
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                ' The flag makes New register the instance being built, even though this form is
                ' not the entry point.
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmMenues2()
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As frmMenues2)
            ' Assigning Nothing makes the next Get create a new instance.
            m_vb6FormDefInstance = Value
        End Set
    End Property
#End Region 

    ''' <summary>
    ''' These are the codes stored by the Master menu items, from Details = 1 to Comments = 5.
    ''' </summary>
    Public Enum AnnouncementMenu
        Details = 1
        DoUpdate = 2
        Reject = 3
        Revert = 4
        Comments = 5
    End Enum

    ''' <summary>
    ''' These are the codes stored by the SMS menu. The handlers use literal numbers, so any change
    ''' here must be matched there.
    ''' </summary>
    Public Enum SMSMenu
        SendSMS = 1
        OpenSMS = 2
        ChoosePatient = 3
        DeleteSMS = 4
        Reply = 5
        SendSMSDirect = 6
    End Enum

    ''' <summary>
    ''' These are the codes stored by the received-SMS menu. The values overlap SMSMenu and
    ''' AnnouncementMenu because all three share GLBLong.
    ''' </summary>
    Public Enum SMSReplyMenu
        MarkRead = 1
        MarkUnread = 2
        ChoosePatient = 3
        DeleteSMS = 4
        NoStatus = 5
        FollowUp = 6
    End Enum
End Class
