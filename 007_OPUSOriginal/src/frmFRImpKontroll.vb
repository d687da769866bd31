' Lets a user decide how one imported record relates to existing rows in the Pasient table. A
' caller runs Match, which lists candidate rows in List1 and preselects one. Selecting an item
' shows that row beside the imported *_0 fields. The buttons set ImpKontroll.Imp_New and
' Imp_Update and close the form, so the caller reads the choice and ID afterwards. The shared
' recordset rs is created on Load and closed on Closed.
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports OPUS.UI.General
Friend Class frmFRImpKontroll
    Inherits OPUS.UI.General.frmBase
    Private Shared m_vb6FormDefInstance As frmFRImpKontroll
    Private Shared m_InitializingDefInstance As Boolean
    Dim m_fNew As Boolean
    Dim m_fUpdate As Boolean
    Dim m_ID As Integer
    Dim rs As ADODB.Recordset

    Public Sub New()
        MyBase.New()
        ' The instance built while DefInstance is creating one, or the form that is the entry
        ' point, becomes the default instance; errors reading the entry point are ignored.
        If m_vb6FormDefInstance Is Nothing Then
            If m_InitializingDefInstance Then
                m_vb6FormDefInstance = Me
            Else
                Try
                    If System.Reflection.Assembly.GetExecutingAssembly.EntryPoint.DeclaringType Is Me.GetType Then
                        m_vb6FormDefInstance = Me
                    End If
                Catch
                End Try
            End If
        End If
        InitializeComponent()
    End Sub

    Public Shared Property DefInstance() As frmFRImpKontroll
        Get
            ' A fresh form is made when none exists or the last one was disposed after closing.
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmFRImpKontroll()
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As frmFRImpKontroll)
            m_vb6FormDefInstance = Value
        End Set
    End Property

    Private Sub frmFRImpKontroll_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        rs = New ADODB.Recordset

        'Default
        ImpKontroll.Imp_New = False
        ' Both flags start false, so closing the window without a button gives the same result as
        ' skipping.
        ImpKontroll.Imp_Update = False
        m_ID = 0
    End Sub
    Private Sub frmFRImpKontroll_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed
        ' State is nonzero only when the recordset is open, so a never-opened recordset is not
        ' closed.
        If rs.State Then rs.Close()
        rs = Nothing
    End Sub

    Private Sub NyregPB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles NyregPB.Click
        ImpKontroll.Imp_New = True
        ImpKontroll.Imp_Update = False
        Me.Close()
    End Sub
    Private Sub OppdatPB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OppdatPB.Click

        If List1.SelectedIndex >= 0 Then
            ' The ID is stored before Close so the caller can still read it from the closed form.
            ID = VB6.GetItemData(List1, List1.SelectedIndex)
            ImpKontroll.Imp_New = False
            ImpKontroll.Imp_Update = True
            Me.Close()
        Else
            UserMessage.ShowInformation(Me, "Velg et eksisterende kort i listen")
        End If
    End Sub
    Public Function Match(ByRef rsPG As ADODB.Recordset, ByRef intType As Short) As Short
        'Sjekker om EN pasient fra rsPG matcher med pasienter i rs

        Dim X As Short
        Dim strSQL As String
        Dim ImpDato As Date
        Dim sel As Short 'riktig pasient som velges hvis flere treff
        Dim e As Integer

        ' Returns 0 when no rows are found or every row has a different non-empty persnr. Returns
        ' 1 when a row's persnr equals the non-empty imported one. Returns -1 otherwise.
        Match = 0 'default

        X = 0
        sel = 0

        Select Case intType
            Case 1
                'Importert og eksisterende pasient har lik f.dato
                ImpDato = FDtoT_0.Text

                ' Using the same date for both BETWEEN bounds requires an exact birth date as well
                ' as the surname.
                strSQL = "SELECT * FROM Pasient " & "WHERE FDato BETWEEN " & sqlDato(ImpDato, False, "") & " AND " & sqlDato(ImpDato, False, "") & " AND Navn LIKE '" & SQLFix(ENavnT_0.Text) & "'"

            Case Else
                'Importert og eksisterende pasient har lik navn

                strSQL = "SELECT * FROM Pasient " & "WHERE Navn LIKE '" & SQLFix(ENavnT_0.Text) & "' AND Fornavn LIKE '" & SQLFix(FNavnT_0.Text) & "'"

        End Select

        If rs.State Then rs.Close()
        ' A static cursor is needed because the selection handler calls MoveFirst and Find on this
        ' recordset.
        rs.Open(strSQL, UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly, -1)
        If Not rs.EOF Then
            Do Until rs.EOF
                e = List1.Items.Add(New VB6.ListBoxItem(UCase(rs.Fields("Navn").Value) & " " & UCase(rs.Fields("Fornavn").Value), rs.Fields("ID").Value))

                ' Example: with imported persnr "123" and rows whose persnr is "999" then "", the
                ' first row changes nothing and the second sets -1. A row with "123" would set 1
                ' and stop there.
                If Len(PersNrT_0.Text) > 0 AndAlso CStr(IkkeNull(rs.Fields("persnr").Value)) = PersNrT_0.Text Then
                    sel = 1
                    X = e
                    Exit Do
                ElseIf Not (Len(PersNrT_0.Text) > 0 And Len(CStr(IkkeNull(rs.Fields("persnr").Value))) > 0 And CStr(IkkeNull(rs.Fields("persnr").Value)) <> PersNrT_0.Text) Then
                    sel = -1
                End If

                rs.MoveNext()
            Loop

            ' Setting SelectedIndex raises SelectedIndexChanged, which fills the comparison
            ' fields. X stays 0 unless a persnr match was found.
            List1.SelectedIndex = X
            Match = sel
        End If
    End Function

    Private Sub List1_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles List1.SelectedIndexChanged

        OppdatPB.Enabled = True

        ' Find searches forward from the current row, so rewinding first makes it cover every row.
        ' If the ID is not found, rs is at EOF and the fields keep their old values.
        rs.MoveFirst()

        If Not rs.EOF Then rs.Find("ID = " & VB6.GetItemData(List1, List1.SelectedIndex), 0, ADODB.SearchDirectionEnum.adSearchForward)
        ID = VB6.GetItemData(List1, List1.SelectedIndex)
        If Not rs.EOF Then

            If Not IsDBNull(rs.Fields("FDato").Value) Then
                FDtoT_1.Text = VB6.Format(rs.Fields("FDato").Value, "Short Date")
            Else
                FDtoT_1.Text = ""
            End If

            PersNrT_1.Text = IkkeNull(rs.Fields("PersNr").Value)
            Adr1T_1.Text = IkkeNull(rs.Fields("Adr1").Value)
            PostNrT_1.Text = IkkeNull(rs.Fields("Postnr").Value)
            SkKretsT_1.Text = IkkeNullTall(rs.Fields("KretsID").Value)
            ForesattT_1.Text = IkkeNull(rs.Fields("Foresatt1").Value)

        End If
    End Sub

    Public Property fNew() As Boolean
        Get
            fNew = m_fNew
        End Get
        Set(ByVal Value As Boolean)
            m_fNew = Value
        End Set
    End Property

    Public Property fUpdate() As Boolean
        Get
            fUpdate = m_fUpdate
        End Get
        Set(ByVal Value As Boolean)
            m_fUpdate = Value
        End Set
    End Property

    Public Property ID() As Integer
        Get
            ID = m_ID
        End Get
        Set(ByVal Value As Integer)
            m_ID = Value
        End Set
    End Property
    Private Sub pbHoppOver_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles pbHoppOver.Click
        ' Clearing both flags reports neither a new record nor an update.
        ImpKontroll.Imp_New = False
        ImpKontroll.Imp_Update = False
        Me.Close()
    End Sub
End Class
