Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmNOTrygdRegning
    Inherits OPUS.UI.General.frmBase

    Public BID As Long

    Private m_KanEndre As Boolean
    Private m_Dato As Date
    Private m_Tekniker As Double
    Private m_Tid As Integer
    Private m_Ref As Double
    Private m_Egen As Double
    Private m_Hon As Double
    Private m_Dekning As Double
    Private m_FrikortDato As Date
    Private m_Tillegg As Integer
    Private m_IkkeTaMed As Collection
    Private TVRID As Integer
    Private lRid As Integer
    Private lBID As Integer

    Private _isOrthodontist As Boolean



    Private Sub IniGridCols08(ByVal RefType As Norsk.OpusNRefType08)

        Dim lWidth As Integer
        Dim i As Integer
        Dim lCols As Integer

        With TDBGrid
            lWidth = .Width - 50

            .RecordSelectors = False
            .Splits(0).ExtendRightColumn = True

            ' 2008 claims use columns 0 to 11 whatever RefType is passed.
            lCols = 11

            For i = 0 To lCols
                i = .Columns.Add(New C1.Win.C1TrueDBGrid.C1DataColumn)
            Next

        End With

    End Sub

    Private Sub IniGridCols13(ByVal RefType As Norsk.OpusNRefType11)

        Dim lWidth As Integer
        Dim i As Integer
        Dim lCols As Integer

        With TDBGrid
            lWidth = .Width - 50

            .RecordSelectors = False
            .Splits(0).ExtendRightColumn = True

            ' 2013 claims use columns 0 to 12 whatever RefType is passed.
            lCols = 12

            For i = 0 To lCols
                i = .Columns.Add(New C1.Win.C1TrueDBGrid.C1DataColumn)
            Next

        End With

    End Sub

    Private Sub IniGridCols14(ByVal RefType As Norsk.OpusNRefType11)

        Dim lWidth As Integer
        Dim i As Integer
        Dim lCols As Integer

        With TDBGrid
            lWidth = .Width - 50

            .RecordSelectors = False
            .Splits(0).ExtendRightColumn = True

            ' 2014 claims use columns 0 to 13 whatever RefType is passed.
            lCols = 13

            For i = 0 To lCols
                i = .Columns.Add(New C1.Win.C1TrueDBGrid.C1DataColumn)
            Next

        End With

    End Sub


End Class
