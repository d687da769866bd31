Imports System.Data
Imports System.Reflection
Imports OPUS.Global
Imports OPUS.Original
Imports Xunit

' Kostnadsoverslag (the cost estimate): the journal lines the load reads fill its grid, and the total row carries the
' estimate's total, the patient's share (fee less the insurance's refund).
Public Class CostEstimateTests

    Private Shared Function Lines() As DataTable
        Dim t As New DataTable()
        For Each c As String In {"ID", "Tann", "FL1", "FL2", "TakstID", "Tekst", "Hon", "RefHon", "ReferencePrice", "MvaSats"}
            t.Columns.Add(c)
        Next
        t.Rows.Add("12", "16", "O", "D", "302", "Fyllning", "1000", "400", "900", "25")
        t.Rows.Add("15", "", "", "", "101", "Undersökning", "500", DBNull.Value, DBNull.Value, "0")
        Return t
    End Function

    Private Shared Function Estimate(country As OPUS.Main.OpusCountry, lastColumn As Integer) As DataTable
        Dim app = OpusGlobal.Instance().App
        Dim old = app.Country
        Try
            app.Country = country
            Using f As New Kostnadsoverslag()
                GetType(Kostnadsoverslag).GetMethod("FillRows", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f, New Object() {Lines(), False})
                Dim grid As DataTable = f.TDBGrid.DataSource
                Assert.Equal(lastColumn + 1, grid.Columns.Count)
                Return grid
            End Using
        Finally
            app.Country = old
        End Try
    End Function

    <Fact>
    Public Sub EstimateTotalIsThePatientsShareOfTheLines()
        ' Sweden: the patient's share stands in column 9, the insurance's in 10, the fee in 11.
        Dim grid = Estimate(OPUS.Main.OpusCountry.Sweden, 13)
        Assert.Equal(3, grid.Rows.Count)
        Assert.Equal("OD", grid.Rows(0)(2))
        Assert.Equal(600.0, CDbl(grid.Rows(0)(9)))
        Assert.Equal(500.0, CDbl(grid.Rows(1)(9)))
        Assert.Equal(1100.0, CDbl(grid.Rows(2)(9)))
        Assert.Equal(400.0, CDbl(grid.Rows(2)(10)))
        Assert.Equal(1500.0, CDbl(grid.Rows(2)(11)))
    End Sub

    <Fact>
    Public Sub NorwegianEstimateAddsTheVatToThePatientsTotal()
        ' Norway: the VAT columns 11-13 and 15; after the total row the added VAT and the total with VAT.
        Dim grid = Estimate(OPUS.Main.OpusCountry.Norway, 17)
        Assert.Equal(5, grid.Rows.Count)
        Assert.Equal(250.0, CDbl(grid.Rows(0)(13)))
        Assert.Equal(1250.0, CDbl(grid.Rows(0)(15)))
        Assert.Equal(1100.0, CDbl(grid.Rows(2)(10)))
        Assert.Equal(250.0, CDbl(grid.Rows(3)(10)))
        Assert.Equal(1350.0, CDbl(grid.Rows(4)(10)))
    End Sub

End Class
