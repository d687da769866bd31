Option Strict Off
Option Explicit On
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
' What frmTrygdRef's load calls: the refund codes it offers and the insurance office it shows.
Partial Friend Class frmTrygdRef

    ' The refund codes of the claim's choice page (RefLst): the Norwegian tariffs (Trygdetakster, as Norsk and
    ' frmNoEndreRefusjon read a tariff's text), each shown as its number padded to seven characters and its text, the
    ' number being what the load and Next match in the first seven characters.
    Private Sub HentTrygd()
        Dim ds As DataSet = OPUS.BusinessLogic.DA.DatabaseFactory.ExecuteDataSet("SELECT Takstnr, Behandling FROM Trygdetakster ORDER BY Takstnr")
        RefLst.Items.Clear()
        For Each r As DataRow In ds.Tables(0).Rows
            RefLst.Items.Add(New VB6.ListBoxItem(Strings.Left(DataKonv.IkkeNull(r("Takstnr")), 7).PadRight(7) & DataKonv.IkkeNull(r("Behandling")), 0))
        Next
    End Sub

    ' The insurance office with the number TKNr: the actor whose FKNr it is (HentTK reads the office's FKNr from the same
    ' row); 0 when there is none.
    Private Function FinnTKPID(ByVal TKNr As Object) As Integer
        Dim parameters As New List(Of System.Data.SqlClient.SqlParameter)
        parameters.Add(New System.Data.SqlClient.SqlParameter("@TKNr", CStr(TKNr)))
        Return OPUS.BusinessLogic.DA.DatabaseFactory.ExecuteScalar("SELECT ID FROM Pasient WHERE FKNr = @TKNr", Nothing, parameters)
    End Function

End Class
