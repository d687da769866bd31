' Saves and checks the application form of frmNOTrygdSoknad. OppdaterTrygdSoknad copies control
' values into the TSoknad row it reaches through a Journal row. It does this inside one ADO
' transaction on its own connection, then asks OpusGlobal to refresh open forms. Stopp runs the
' form's blocking checks, including a limit of 14 grid rows marked "+", and returns True when work
' should halt. A grid double-click toggles a row's ID in the m_IkkeTaMed collection through
' OppdaterIkkeTaMed and then calls VisData. CSVFromCol turns a collection into a comma-separated
' string.
Imports System.Runtime.InteropServices
Imports Opus.DataAdmin
Imports Norsk

Partial Friend Class frmNOTrygdSoknad
    Inherits OPUS.UI.General.frmBase

    ''' <summary>
    ''' Returns the TSoknad ID it saved. It returns 0 when SoknadType is 0, when the query finds no
    ''' row, or when any step fails. SoknadID is matched against Journal.ID, not TSoknad.ID.
    ''' </summary>
    Private Function OppdaterTrygdSoknad(ByVal SoknadType As Integer, ByVal SkjemaType As Integer, ByVal SoknadID As Integer) As Integer

        On Error GoTo err_

        ' Leaves before any connection is opened, so the result is the default 0 and nothing is
        ' written.
        If SoknadType = 0 Then Exit Function

        Cursor.Current = Cursors.WaitCursor


        ' A separate connection is built from AdoCon's connection string, so the transaction below
        ' covers only this update.
        Dim cn As New ADODB.Connection
        cn.ConnectionString = AdoCon.ConnectionString
        cn.Open()
        cn.BeginTrans()

        Dim rsSoknad As New ADODB.Recordset
        ' A keyset cursor with optimistic locking lets fields be edited and written back with
        ' Update. SoknadID is concatenated into the SQL as an integer.
        rsSoknad.Open("SELECT TSoknad.* FROM Journal LEFT JOIN TSoknad ON Journal.TSID = TSoknad.ID WHERE Journal.ID = " & SoknadID, cn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

        ' With no row, the update is skipped but the commit and refresh still run, and the result
        ' stays 0.
        If rsSoknad.EOF Then GoTo NothingMore

        Dim Overskrift As String

        If chkTilleggsSoknad.CheckState = 0 Then
            Overskrift = "Søknad"
        Else
            Overskrift = "Tilleggssøknad"
        End If

        ' A date is stored only when the checkbox is ticked. Otherwise the column is cleared, so
        ' unticking removes a saved date.
        If chkVedtakTilsagn.CheckState = CheckState.Checked Then
            rsSoknad.Fields("TilsagnDato").Value = cboDatoVedtakTilsagn.Value
        Else
            rsSoknad.Fields("TilsagnDato").Value = DBNull.Value
        End If

        ' Only SoknadType 4 together with SkjemaType 4 writes the Y-prefixed fields and stamps
        ' SkjemaType. For example, SoknadType 4 with SkjemaType 1 takes the Else branch and nulls
        ' SkjemaType.
        If SoknadType = 4 And SkjemaType = 4 Then
            rsSoknad.Fields("SkjemaType").Value = OpusNSoknSkjemaType.IA130008
            Overskrift = Overskrift & " ved yrkesskade"

            rsSoknad.Fields("YSkadeDato").Value = dtDatoSkade.Value
            rsSoknad.Fields("YSkadeBeskr1").Value = DataKonv.TilNull(txtBeskrivelse.Text, "")
            rsSoknad.Fields("YSkadeBeskr2").Value = DataKonv.TilNull(txtTilstandVedUS.Text, "")
            rsSoknad.Fields("YSkadeBeskr3").Value = DataKonv.TilNull(txtTannforhold.Text, "")

            ' Each checkbox pairs a flag with a text column. When it is unticked the text column
            ' is nulled, so an old description is not kept.
            If chkDefekt.CheckState = CheckState.Checked Then
                rsSoknad.Fields("YSkadeDefFraFor").Value = True
                rsSoknad.Fields("YSkadeDefFraForBeskr").Value = DataKonv.TilNull(txtDefekt.Text, "")
            Else
                rsSoknad.Fields("YSkadeDefFraFor").Value = False
                rsSoknad.Fields("YSkadeDefFraForBeskr").Value = DBNull.Value
            End If

            If chkEndo.CheckState = CheckState.Checked Then
                rsSoknad.Fields("YSkadeEndoFraFor").Value = True
                rsSoknad.Fields("YSkadeEndoFraForBeskr").Value = DataKonv.TilNull(txtEndo.Text, "")
            Else
                rsSoknad.Fields("YSkadeEndoFraFor").Value = False
                rsSoknad.Fields("YSkadeEndoFraForBeskr").Value = DBNull.Value
            End If

            rsSoknad.Fields("YSkadeBeh1").Value = DataKonv.TilNull(txtKonsBeh.Text, "")
            rsSoknad.Fields("YSkadeBeh2").Value = DataKonv.TilNull(txtProtetikk.Text, "")
            rsSoknad.Fields("YSkadeBeh3").Value = DataKonv.TilNull(txtKroneBro.Text, "")
            rsSoknad.Fields("YSkadeBeh4").Value = DataKonv.TilNull(txtKjeveskader.Text, "")
            rsSoknad.Fields("YSkadeBeh6").Value = DataKonv.TilNull(txtFremtidigBeh.Text, "")

            rsSoknad.Fields("YSkadeVedleggMerknader").Value = DataKonv.TilNull(txtMerknader.Text, "")

        Else

            ' Clearing SkjemaType here removes the marker from a row saved earlier on the other
            ' branch. The Y-prefixed fields are left as they were.
            rsSoknad.Fields("SkjemaType").Value = DBNull.Value

            If SoknadType = 8 Then
                Overskrift = Overskrift & " om bidrag"
            Else
                Overskrift = Overskrift & " om stønad"
            End If


            rsSoknad.Fields("PasDiagnose").Value = DataKonv.TilNull(txtDiagnose.Text, "")
            rsSoknad.Fields("PasICD10").Value = DataKonv.TilNull(txtICD10.Text, "")
            rsSoknad.Fields("PasBegrunnelse").Value = DataKonv.TilNull(txtBegrunnelse.Text, "")

            If chkNyPasient.CheckState = CheckState.Checked Then
                rsSoknad.Fields("PasNy").Value = True
                rsSoknad.Fields("PasForrigeTannlege").Value = DataKonv.TilNull(txtForrigeTannlege.Text, "")
            Else
                rsSoknad.Fields("PasNy").Value = False
                rsSoknad.Fields("PasForrigeTannlege").Value = DBNull.Value
            End If

            If chkDatoSistFerdig.CheckState = CheckState.Checked Then
                rsSoknad.Fields("PasSistFerdigDato").Value = dtDatoSistFerdig.Value
            Else
                rsSoknad.Fields("PasSistFerdigDato").Value = DBNull.Value
            End If

            ' Stores the combo's SelectedIndex, a position rather than text, so reordering the
            ' list items changes what saved values mean. The same holds for cboMunnhygiene below.
            rsSoknad.Fields("PasTannhelse").Value = cboTannhelse.SelectedIndex

            If chkMedfodtLidelse.CheckState = CheckState.Checked Then
                rsSoknad.Fields("PasMedFodtLidelse").Value = True
            Else
                rsSoknad.Fields("PasMedFodtLidelse").Value = False
            End If

            rsSoknad.Fields("PasMunnHygiene").Value = cboMunnhygiene.SelectedIndex
            rsSoknad.Fields("PasTannStatus").Value = DataKonv.TilNull(txtAnmerkninger.Text, "")

            If chkHjemmesykepleie.CheckState = CheckState.Checked Then
                rsSoknad.Fields("PasHarHjemmesykepleie").Value = True
            Else
                rsSoknad.Fields("PasHarHjemmesykepleie").Value = False
            End If

            rsSoknad.Fields("PasBehAlternativer").Value = DataKonv.TilNull(txtBehAlternativer.Text, "")


            ' chkVedlegg is indexed; positions 0 to 3 map in order to the four attachment flag
            ' columns.
            If chkVedlegg(0).CheckState = CheckState.Checked Then
                rsSoknad.Fields("VedleggNorrador").Value = True
            Else
                rsSoknad.Fields("VedleggNorrador").Value = False
            End If

            If chkVedlegg(1).CheckState = CheckState.Checked Then
                rsSoknad.Fields("VedleggModeller").Value = True
            Else
                rsSoknad.Fields("VedleggModeller").Value = False
            End If

            If chkVedlegg(2).CheckState = CheckState.Checked Then
                rsSoknad.Fields("VedleggLegeErklaring").Value = True
            Else
                rsSoknad.Fields("VedleggLegeErklaring").Value = False
            End If

            If chkVedlegg(3).CheckState = CheckState.Checked Then
                rsSoknad.Fields("VedleggFoto").Value = True
            Else
                rsSoknad.Fields("VedleggFoto").Value = False
            End If

            rsSoknad.Fields("VedleggAnnet").Value = DataKonv.TilNull(txtVedlegg.Text, "")

            If chkPasientSamtykke.CheckState = CheckState.Checked Then
                rsSoknad.Fields("PasSamtykkeVedtakSendes").Value = True
            Else
                rsSoknad.Fields("PasSamtykkeVedtakSendes").Value = False
            End If

        End If

        ' Update writes the pending field changes through the open transaction; they become
        ' permanent only at CommitTrans.
        rsSoknad.Update()

        ' The ID is read after Update while the recordset is still open.
        OppdaterTrygdSoknad = rsSoknad.Fields("ID").Value
        Dim SoknadReg As Integer = rsSoknad.Fields("ID").Value

        rsSoknad.Close()

NothingMore:

        ' Lets the UI process pending messages while the wait cursor is shown.
        Application.DoEvents()

        cn.CommitTrans()
        cn.Close()
        cn = Nothing

        Application.DoEvents()

        Cursor.Current = Cursors.Default

        ' Runs after the commit on both the saved-row path and the no-row path.
        OpusGlobal.Instance().DoRefreshDentalForms(Nothing, False, False)

        Exit Function

err_:

        VisErr("frmNOTrygdRegning.OppdaterTrygdSoknad")
        ' From here errors are ignored, so cleanup continues even if the rollback or close fails,
        ' for example when the error came before Open or BeginTrans.
        On Error Resume Next

        cn.RollbackTrans()
        cn.Close()
        cn = Nothing
        OppdaterTrygdSoknad = 0

        Cursor.Current = Cursors.Default

    End Function

    ''' <summary>
    ''' Returns True when the caller should stop. False, the default, means every check passed or
    ''' the user chose to continue.
    ''' </summary>
    Private Function Stopp() As Boolean
        Dim I As Integer
        Dim CheckCol As Integer = 1

        Dim AntallTaMed As Integer

        ' Counts rows whose column index 1 holds "+"; index 1 is colInclude in each Cols enum.
        For I = 0 To arrGrid.UpperBound - 1
            If arrGrid.Value(I, 1) = "+" Then
                AntallTaMed = AntallTaMed + 1
            End If
        Next

        ' Example: 15 marked rows exceed 14 and stop, while 14 pass. The checks run in this order
        ' and only the first failing one is reported.
        If AntallTaMed > 14 Then
            UserMessage.ShowWarning(Me, "Du kan ikke ta med mer enn 14 linjer på en søknad.")
            Stopp = True
            Exit Function
        ElseIf chkVedtakTilsagn.Checked And cboDatoVedtakTilsagn.Value = Nothing Then
            UserMessage.ShowWarning(Me, "Du har ikke angitt dato for forhåndstilsagn.")
            Stopp = True
            Exit Function
        ElseIf chkDatoSistFerdig.Checked And dtDatoSistFerdig.Value = Nothing Then
            UserMessage.ShowWarning(Me, "Du har ikke angitt dato for 'Sist ferdigbehandlet'.")
            Stopp = True
            Exit Function
        Else

            ' Types 4 and 7 skip the ICD10 prompt. For any other type an empty ICD10 box asks, and
            ' only an explicit No stops.
            Select Case m_SoknType
                Case 4, 7
                Case Else
                    If txtICD10.Text = "" Then
                        If UserMessage.ShowWarningQuestion("Du har ikke angitt ICD10-diagnose. Vil du fortsette?") = DialogResult.No Then
                            Stopp = True
                            Exit Function
                        End If
                    End If
            End Select

        End If
    End Function

    ''' <summary>
    ''' Joins the items in order with commas and no trailing separator: items 3, 7 and 9 give
    ''' "3,7,9", and an empty collection gives an empty string. blnInit records that the first item
    ''' has been written.
    ''' </summary>
    Private Function CSVFromCol(ByVal Col As Collection) As String

        Dim Res As String         'Our result.'
        Dim Obj As Object       'Our object.'
        Dim Tmp As String = "" 'Our temp var to hold the results.'


        Dim blnInit As Boolean

        For Each Obj In Col
            If blnInit = True Then
                Tmp = Tmp & "," & Obj
            Else
                Tmp = Tmp & Obj
                blnInit = True
            End If
        Next

        Res = Tmp

        CSVFromCol = Res

    End Function

    ''' <summary>
    ''' m_IkkeTaMed is keyed by the ID's string form, so each ID appears at most once. Adding an
    ''' existing ID raises error 457 and removing an absent one raises an error. Both land in err_
    ''' and are ignored, like any other error.
    ''' </summary>
    Private Sub OppdaterIkkeTaMed(ByVal ID As Integer, ByVal Add_Renamed As Boolean)
        On Error GoTo err_
        If Add_Renamed Then
            m_IkkeTaMed.Add(ID, CStr(ID))
        Else
            m_IkkeTaMed.Remove(CStr(ID))
        End If

        Exit Sub

err_:
        Select Case Err.Number
            Case 457 'This key is already associated with an element of this collection
            Case Else
        End Select

    End Sub

    ''' <summary>
    ''' Column positions for the grid. All three layouts share ID, include marker, Stat, BehNr and
    ''' Dato at positions 0 to 4, so code that uses only those indexes fits any of them.
    ''' </summary>
    Private Enum Cols1
        colID
        colInclude
        colStat
        colBehNr
        colDato
        colTann
        colTakstnr
        colTimesats
        colTidsforbruk
        colStykkpris
        colAntall
        colBehandling
        colHonorar
    End Enum

    Private Enum Cols2
        colID
        colInclude
        colStat
        colBehNr
        colDato
        colBehandling
        colTakstnr
        colTimesats
        colTidsforbruk
        colStykkpris
        colAntall
        colMateriale
        colLabTekn
        colHonorar
    End Enum

    Private Enum Cols3
        colID
        colInclude
        colStat
        colBehNr
        colDato
        colTann
        colTidsforbruk
        colTakstnr
        colBehandling
        colHonTakst
        colRefusjon
        colEgenandel
    End Enum




    Private Sub TDBGrid_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TDBGrid.DoubleClick
        ' When SoknID is positive, the handler returns without changing anything.
        If SoknID > 0 Then Exit Sub

        ' Moves the current row to the clicked one so the Columns reads below refer to it.
        TDBGrid.Row = TDBGrid.DestinationRow

        Dim ID As Integer = CInt(DataKonv.IkkeNullTall(TDBGrid.Columns(Cols1.colID).Value))
        ' A "+" in the include column adds the row's ID to m_IkkeTaMed; any other value removes
        ' it.
        If TDBGrid.Columns(Cols1.colInclude).Value = "+" Then
            OppdaterIkkeTaMed(ID, True)
        Else
            OppdaterIkkeTaMed(ID, False)
        End If

        ' Calls VisData for the current m_SoknType after the collection has changed.
        VisData(m_SoknType)

    End Sub

End Class
