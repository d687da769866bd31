Option Strict Off
Option Explicit On
' What the form's own members (VisData, OppdaterTrygdSoknad, Stopp) use:
' - SoknadsType, the application kinds they compare SoknadType/m_SoknType with; the values are those the Norwegian
'   application (frmNOTrygdSoknad.NyTrygdSoknad/.OppdaterTrygdSoknad) compares the same places with: 0 none/refusal, 4 occupational injury (with form
'   IA130008), 7 exempt from the ICD10 check beside it, 8 contribution ("som Bidrag").
' - IniGridCols/ResizeGridCols, the grid's columns as VisData fills them, in the style of frmIsTrygdRegning's: types 9 and 10
'   (12 columns: tooth, minutes, rate, text, fee, refund, own share), the others (tooth, rate, hourly fee, minutes, price,
'   count, text, refund; type 7 one column more).
Partial Friend Class frmIsTrygdSoknad

    Private Enum SoknadsType
        Avslag = 0
        IsFlereYrkesskadeSoknad = 4
        IsHastesoknad = 7
        IsBidrag = 8
    End Enum

    Private Sub IniGridCols(ByVal SoknadType As Integer)
        Dim i As Integer
        Dim intMax As Integer
        With TDBGrid
            .RecordSelectors = False
            .Splits(0).ExtendRightColumn = True
            Select Case SoknadType
                Case 9, 10
                    intMax = 11
                Case 7
                    intMax = 13
                Case Else
                    intMax = 12
            End Select
            .Columns.Clear()
            For i = 0 To intMax
                .Columns.Add(New C1.Win.C1TrueDBGrid.C1DataColumn)
            Next i
        End With
    End Sub

    Private Sub ResizeGridCols(ByVal SoknadType As Integer)
        Dim i As Integer
        Dim Captions() As String
        Dim Widths() As Integer
        If SoknadType = 9 Or SoknadType = 10 Then
            Captions = New String() {"ID", "", "#", "ID", "Dags.", "Tn", "Timalengd", "Taxti", "Texti", "Verð", "Verð TR", "E.gr. TR"}
            Widths = New Integer() {0, 10, 10, 28, 62, 34, 68, 50, 270, 56, 76, 56}
        Else
            Captions = New String() {"ID", "", "#", "ID", "Dags.", "Tn", "Taxti", "Timagjald", "Timalengd", "Verð", "Fjöldi", "Texti", "Verð TR"}
            Widths = New Integer() {0, 10, 10, 28, 62, 34, 50, 56, 68, 56, 36, 190, 56}
        End If
        With TDBGrid
            For i = 0 To Math.Min(UBound(Captions), .Columns.Count - 1)
                .Columns(i).Caption = Captions(i)
                With .Splits(0).DisplayColumns(i)
                    .Width = Widths(i)
                    If Captions(i) = "Texti" Or Captions(i) = "Dags." Then
                        .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Near
                    Else
                        .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
                    End If
                End With
            Next i
            ' Column 0 holds the journal line's ID, which the double-click reads; it is not shown.
            .Splits(0).DisplayColumns(0).Visible = False
        End With
    End Sub
End Class
