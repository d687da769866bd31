Option Strict Off
Option Explicit On
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
' frmPriority, the prescription order window of Reseptutskrift's priority button (type 1, the prescriptions of the
' prescription list prescriptionListID, the list's caption in lblName; OK makes the caller refill its lists); frm_BehGrupper
' holds a copy of its move buttons (whose error texts still name frmPriority). The prescriptions are the list's links
' (lnkPrescriptionList, ordered by Priority, as Reseptutskrift adds them with Priority 1, 2, ...; the Utskrifter row's
' IndeksTekst names each, as BookingModelAndPreblockListController reads them); up and down move the chosen one, OK stores
' the order shown as Priority 1, 2, ... Its layout is made in code.
Friend Class frmPriority
    Inherits OPUS.UI.General.frmBase

    Public intPrioType As Integer
    Public prescriptionListID As Integer
    Public lblName As New Label With {.Left = 8, .Top = 8, .Width = 380}
    Private ReadOnly lst As New ListBox With {.Left = 8, .Top = 32, .Width = 330, .Height = 300}

    Public Sub New()
        MyBase.New()
        Name = "frmPriority"
        Text = Name
        ClientSize = New Size(400, 380)
        Dim cmdMoveUp As New Button With {.Text = "Up", .Left = 346, .Top = 32, .Width = 46}
        Dim cmdMoveDown As New Button With {.Text = "Down", .Left = 346, .Top = 64, .Width = 46}
        Dim ok As New Button With {.Text = "OK", .Left = 236, .Top = 344}
        Dim cancel As New Button With {.Text = "Cancel", .Left = 316, .Top = 344, .DialogResult = DialogResult.Cancel}
        AddHandler cmdMoveUp.Click, Sub() MoveItem(-1)
        AddHandler cmdMoveDown.Click, Sub() MoveItem(1)
        AddHandler ok.Click, AddressOf OK_Click
        Controls.AddRange(New Control() {lblName, lst, cmdMoveUp, cmdMoveDown, ok, cancel})
        CancelButton = cancel
    End Sub

    Private Sub frmPriority_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Try
            Dim parameters As New List(Of System.Data.SqlClient.SqlParameter)
            parameters.Add(New System.Data.SqlClient.SqlParameter("@ListID", prescriptionListID))
            Dim ds As DataSet = OPUS.BusinessLogic.DA.DatabaseFactory.ExecuteDataSet("SELECT U.ID, U.IndeksTekst FROM lnkPrescriptionList AS L INNER JOIN Utskrifter AS U ON U.ID = L.Utskrifter_ID WHERE L.PrescriptionList_ID = @ListID ORDER BY L.Priority", Nothing, parameters)
            For Each r As DataRow In ds.Tables(0).Rows
                lst.Items.Add(New VB6.ListBoxItem(DataKonv.IkkeNull(r("IndeksTekst")), CInt(r("ID"))))
            Next
        Catch ex As Exception
            ErrMod.VisErr(Me, ex, "frmPriority.Load")
        End Try
    End Sub

    ' Moves the chosen prescription one place up (-1) or down (1); the first cannot move up, the last not down.
    Private Sub MoveItem(ByVal direction As Integer)
        Dim i As Integer = lst.SelectedIndex
        If i < 0 OrElse i + direction < 0 OrElse i + direction >= lst.Items.Count Then Exit Sub
        Dim item As Object = lst.Items(i)
        lst.Items.RemoveAt(i)
        lst.Items.Insert(i + direction, item)
        lst.SelectedIndex = i + direction
    End Sub

    Private Sub OK_Click(ByVal sender As Object, ByVal e As EventArgs)
        Try
            For n As Integer = 0 To lst.Items.Count - 1
                Dim parameters As New List(Of System.Data.SqlClient.SqlParameter)
                parameters.Add(New System.Data.SqlClient.SqlParameter("@Priority", n + 1))
                parameters.Add(New System.Data.SqlClient.SqlParameter("@ListID", prescriptionListID))
                parameters.Add(New System.Data.SqlClient.SqlParameter("@ID", VB6.GetItemData(lst, n)))
                OPUS.BusinessLogic.DA.DatabaseFactory.ExecuteNonQuery("UPDATE lnkPrescriptionList SET Priority = @Priority WHERE PrescriptionList_ID = @ListID AND Utskrifter_ID = @ID", Nothing, parameters)
            Next
            DialogResult = DialogResult.OK
        Catch ex As Exception
            ErrMod.VisErr(Me, ex, "frmPriority.OK")
        End Try
    End Sub

End Class
