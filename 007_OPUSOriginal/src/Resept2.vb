''' <summary>
''' A dialog that loads one row of the [Utskrifter] table into seven text boxes and writes the boxes
''' back when OK is pressed. Load opens the shared recordset _rs on the row whose ID matches a
''' positive _id, or on an empty set when _id is zero or less, and Hent copies that row into the
''' boxes. OK writes the boxes back, tags the row "Resept", saves it and puts the row's ID into the
''' ID property for the caller to read after DialogResult.OK. ID must be set before the form loads,
''' because Load reads _id only once.
''' </summary>
Public Class Resept2
    Inherits OPUS.UI.General.frmBase
    Public Property ID() As Integer
        Get
            Return _id
        End Get
        Set(ByVal value As Integer)
            _id = value
        End Set
    End Property



#Region "Code"

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Zero means no row to edit; Load treats any value of zero or less the same way.
    ''' </summary>
    Public _id As Integer = 0

    Private _rs As ADODB.Recordset = Nothing

#End Region

    Private Sub Resept2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim strSQL As String
        strSQL = ""
        If _id > 0 Then
            strSQL = "select * from [Utskrifter] where ID = " & _id.ToString
            _rs.Open(strSQL, UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
            Hent()
        Else
            ' No row has a negative ID, so this opens an empty but updatable set that AddNew in
            ' cmdOK_Click can append to.
            strSQL = "select * from [Utskrifter] where ID < 0"
            _rs.Open(strSQL, UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

        End If
    End Sub

    Private Sub Hent()
        ' The recordset is at EOF when the given ID matched no row, so the boxes stay blank.
        If Not _rs.EOF Then
            txtArrayDefault(6).Text = CStr(DataKonv.IkkeNull(_rs.Fields("SavedName").Value))
            txtArrayDefault(0).Text = CStr(DataKonv.IkkeNull(_rs.Fields("IndeksTekst").Value))
            txtArrayDefault(1).Text = CStr(DataKonv.IkkeNull(_rs.Fields("TekstLinje1").Value))
            txtArrayDefault(2).Text = CStr(DataKonv.IkkeNull(_rs.Fields("TekstLinje2").Value))
            txtArrayDefault(3).Text = CStr(DataKonv.IkkeNull(_rs.Fields("TekstLinje3").Value))
            txtArrayDefault(4).Text = CStr(DataKonv.IkkeNull(_rs.Fields("TekstLinje4").Value))
            txtArrayDefault(5).Text = CStr(DataKonv.IkkeNull(_rs.Fields("TekstLinje5").Value))
        End If
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        ' Only an open recordset is closed, so Cancel does not call Close on a recordset that is
        ' already closed.
        If _rs.State = ADODB.ObjectStateEnum.adStateOpen Then _rs.Close()
        Me.Close()
    End Sub

    Public Overrides Sub Translate()
        Try

            Me.Text = UpgradeSupport.LoadResString(3911)
            grpDefaultCountry.Text = UpgradeSupport.LoadResString(3912)
            ' These two captions are fixed text and do not come from the resource strings.
            Label2.Text = "Rp - på resept"
            Label5.Text = "Rp - lagre som"
            Label3.Text = UpgradeSupport.LoadResString(3916)

            cmdCancel.Text = UpgradeSupport.LoadResString(2)
            cmdOK.Text = UpgradeSupport.LoadResString(3)
        Catch e As Exception
            HandleError(e)
        End Try
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' A zero ID, or an ID whose row no longer exists, adds a row. Otherwise the row opened in Load is edited in place.
        If (_id = 0) OrElse _rs.EOF Then
            _rs.AddNew()
        End If
        _rs.Fields("SavedName").Value = DataKonv.TilNull(txtArrayDefault(6).Text, "")
        _rs.Fields("IndeksTekst").Value = DataKonv.TilNull(txtArrayDefault(0).Text, "")
        _rs.Fields("TekstLinje1").Value = DataKonv.TilNull(txtArrayDefault(1).Text, "")
        _rs.Fields("TekstLinje2").Value = DataKonv.TilNull(txtArrayDefault(2).Text, "")
        _rs.Fields("TekstLinje3").Value = DataKonv.TilNull(txtArrayDefault(3).Text, "")
        _rs.Fields("TekstLinje4").Value = DataKonv.TilNull(txtArrayDefault(4).Text, "")
        _rs.Fields("TekstLinje5").Value = DataKonv.TilNull(txtArrayDefault(5).Text, "")
        _rs.Fields("TekstKode").Value = "Resept"
        _rs.Update()
        ' The ID is read back after Update, so for a newly added row the caller gets that row's
        ' ID.
        Me.ID = CInt(_rs.Fields("ID").Value)
        Me.DialogResult = Windows.Forms.DialogResult.OK
        _rs.Close()
        Me.Close()
    End Sub
#End Region
End Class
