' Saves a treatment-grant application from the form's controls, checks its input before saving,
' and lets the user mark grid rows as excluded. Stopp checks the inputs and returns True when
' saving should halt. OppdaterTrygdSoknad opens its own connection and transaction, finds the
' TSoknad row through its Journal entry, and writes either the occupational-injury fields or the
' general patient fields. It then commits and refreshes the dental forms. A double-click on the
' grid adds or removes the row's ID in the shared m_IkkeTaMed collection through
' OppdaterIkkeTaMed, then redraws the grid with VisData using m_DeknType and m_SoknType.
Partial Class frmIsTrygdSoknad
    Inherits OPUS.UI.General.frmBase

#Region "Private properties"
    ''' <summary>
    ''' Zero-based column positions for one grid layout, in declaration order: colID is 0,
    ''' colTakstnr is 6 and colHonorar is 12.
    ''' </summary>
    Private Enum Cols1 As Integer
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

    ''' <summary>
    ''' Shares positions 0 to 4 with Cols1, but puts colBehandling at 5 and adds colMateriale and
    ''' colLabTekn, which moves colHonorar to 13.
    ''' </summary>
    Private Enum Cols2 As Integer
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

    ''' <summary>
    ''' Layout with refund columns: colHonTakst is 9, colRefusjon 10 and colEgenandel 11, with no
    ''' colHonorar.
    ''' </summary>
    Private Enum Cols3 As Integer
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
#End Region



    ''' <summary>
    ''' Joins the collection's items with commas, with no leading or trailing comma. FørsteGang
    ''' starts False, so the first item is added bare and the flag is then set; each later item gets
    ''' a leading comma. Items 3, 7, 9 give "3,7,9", and an empty collection gives "".
    ''' </summary>
    Private Function CSVFromCol(ByVal Col As Collection) As String
        Dim RetVal As String = ""
        Dim Item As Object
        Dim FørsteGang As Boolean
        For Each Item In Col
            If FørsteGang Then
                RetVal &= "," & CStr(Item)
            Else
                RetVal &= CStr(Item)
                FørsteGang = True
            End If
        Next
        Return RetVal
    End Function

    ''' <summary>
    ''' Adds the ID to m_IkkeTaMed (key is its string form) or removes it. Every error is swallowed.
    ''' Error 457 (duplicate key) leaves the collection unchanged, and other errors, such as
    ''' removing an ID that is not present, are also ignored.
    ''' </summary>
    Private Sub OppdaterIkkeTaMed(ByVal ID As Integer, ByVal Add_Renamed As Boolean)
        On Error GoTo ErrorHandler
        If Add_Renamed Then ' Legg til
            m_IkkeTaMed.Add(ID, CStr(ID))
        Else
            m_IkkeTaMed.Remove(CStr(ID))
        End If
        Exit Sub
ErrorHandler:
        Dim ErrorNumber As Integer = Err.Number
        Select Case ErrorNumber
            Case 457 ' Elementnøkkelen er allerede i samlingen.
            Case Else
        End Select
        Exit Sub
    End Sub


    ''' <summary>
    ''' SoknadID is matched against Journal.ID, not TSoknad.ID. Returns the saved TSoknad ID, or 0
    ''' when the type is Avslag, when no row is found, or when any error occurs.
    ''' </summary>
    Private Function OppdaterTrygdSoknad(ByVal SoknadType As Integer, ByVal SkjemaType As Integer, ByVal SoknadID As Integer) As Integer
        On Error GoTo ErrorHandler

        ' Write the changes to database. Start by finding the record.
        If SoknadType = SoknadsType.Avslag Then
            ' Leaves before any connection is opened, so nothing is written and the result stays
            ' 0.
            Exit Function
        End If

        Dim SoknadTypeTekst As String
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Dim conn As New ADODB.Connection
        Dim tsoknad As New ADODB.Recordset

        ' A private connection with its own transaction makes the update commit or roll back as
        ' one unit, apart from the shared connection.
        conn.ConnectionString = UpgradeSupport.AdoCon.ConnectionString
        conn.Open()
        conn.BeginTrans()

        ' A keyset cursor with optimistic locking gives an editable row, which the field
        ' assignments and Update below need.
        tsoknad.Open("SELECT TSoknad.* FROM Journal LEFT JOIN TSoknad ON Journal.TSID = TSoknad.ID WHERE Journal.ID = " & SoknadID, conn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
        If Not tsoknad.EOF Then
            ' The approval date is cleared to null when the box is unchecked, so an older date
            ' does not stay in the record.
            If chkVedtakTilsagn.CheckState = System.Windows.Forms.CheckState.Checked Then
                tsoknad.Fields("TilsagnDato").Value = cboDatoVedtakTilsagn.Value
            Else
                tsoknad.Fields("TilsagnDato").Value = DBNull.Value
            End If

            ' Sjekk om det er en søknad om yrkesskade
            If SoknadType = SoknadsType.IsFlereYrkesskadeSoknad And SkjemaType = 4 Then
                tsoknad.Fields("SkjemaType").Value = Norsk.OpusNSoknSkjemaType.IA130008
                SoknadTypeTekst = SoknadTypeTekst & " ved yrkesskade"
                tsoknad.Fields("YSkadeDato").Value = dtDatoSkade.Value
                tsoknad.Fields("YSkadeBeskr1").Value = DataKonv.TilNull(txtBeskrivelse.Text, "")
                tsoknad.Fields("YSkadeBeskr2").Value = DataKonv.TilNull(txtTilstandVedUS.Text, "")
                tsoknad.Fields("YSkadeBeskr3").Value = DataKonv.TilNull(txtTannforhold.Text, "")

                ' Each "from before" flag is paired with its description. When the box is
                ' unchecked, the text is nulled instead of kept.
                If chkDefekt.CheckState = System.Windows.Forms.CheckState.Checked Then
                    tsoknad.Fields("YSkadeDefFraFor").Value = True
                    tsoknad.Fields("YSkadeDefFraForBeskr").Value = DataKonv.TilNull(txtDefekt.Text, "")
                Else
                    tsoknad.Fields("YSkadeDefFraFor").Value = False
                    tsoknad.Fields("YSkadeDefFraForBeskr").Value = DBNull.Value
                End If

                If chkEndo.CheckState = System.Windows.Forms.CheckState.Checked Then
                    tsoknad.Fields("YSkadeEndoFraFor").Value = True
                    tsoknad.Fields("YSkadeEndoFraForBeskr").Value = DataKonv.TilNull(txtEndo.Text, "")
                Else
                    tsoknad.Fields("YSkadeEndoFraFor").Value = False
                    tsoknad.Fields("YSkadeEndoFraForBeskr").Value = DBNull.Value
                End If

                tsoknad.Fields("YSkadeBeh1").Value = DataKonv.TilNull(txtKonsBeh.Text, "")
                tsoknad.Fields("YSkadeBeh2").Value = DataKonv.TilNull(txtProtetikk.Text, "")
                tsoknad.Fields("YSkadeBeh3").Value = DataKonv.TilNull(txtKroneBro.Text, "")
                tsoknad.Fields("YSkadeBeh4").Value = DataKonv.TilNull(txtKjeveskader.Text, "")
                tsoknad.Fields("YSkadeBeh5").Value = DataKonv.TilNull(txtOppgave.Text, "")
                tsoknad.Fields("YSkadeBeh6").Value = DataKonv.TilNull(txtFremtidigBeh.Text, "")
                tsoknad.Fields("YSkadeVedleggMerknader").Value = DataKonv.TilNull(txtMerknader.Text, "")

            Else
                ' Bedøm forøvrig
                tsoknad.Fields("SkjemaType").Value = DBNull.Value
                If SoknadType = SoknadsType.IsBidrag Then
                    SoknadTypeTekst = SoknadTypeTekst & " om bidrag"
                Else
                    SoknadTypeTekst = SoknadTypeTekst & " om stønad"
                End If

                ' The general branch does not touch the YSkade fields, so a record saved earlier
                ' as an injury claim keeps those values.
                tsoknad.Fields("PasDiagnose").Value = DataKonv.TilNull(txtDiagnose.Text, "")
                tsoknad.Fields("PasICD10").Value = DataKonv.TilNull(txtICD10.Text, "")
                tsoknad.Fields("PasBegrunnelse").Value = DataKonv.TilNull(txtBegrunnelse.Text, "")

                If chkNyPasient.CheckState = System.Windows.Forms.CheckState.Checked Then
                    tsoknad.Fields("PasNy").Value = True
                    tsoknad.Fields("PasForrigeTannlege").Value = DataKonv.TilNull(txtForrigeTannlege.Text, "")
                Else
                    tsoknad.Fields("PasNy").Value = False
                    tsoknad.Fields("PasForrigeTannlege").Value = DBNull.Value
                End If

                If chkDatoSistFerdig.CheckState = System.Windows.Forms.CheckState.Checked Then
                    tsoknad.Fields("PasSistFerdigDato").Value = dtDatoSistFerdig.Value
                Else
                    tsoknad.Fields("PasSistFerdigDato").Value = DBNull.Value
                End If

                ' Stores the combo's position, not its text. -1 means nothing is selected, and
                ' reordering the list items would change what stored numbers mean.
                tsoknad.Fields("PasTannhelse").Value = cboTannhelse.SelectedIndex
                If chkMedfodtLidelse.CheckState = System.Windows.Forms.CheckState.Checked Then
                    tsoknad.Fields("PasMedFodtLidelse").Value = True
                Else
                    tsoknad.Fields("PasMedFodtLidelse").Value = False
                End If
                tsoknad.Fields("PasMunnHygiene").Value = cboMunnhygiene.SelectedIndex
                tsoknad.Fields("PasTannStatus").Value = DataKonv.TilNull(txtAnmerkninger.Text, "")
                If chkHjemmesykepleie.CheckState = System.Windows.Forms.CheckState.Checked Then
                    tsoknad.Fields("PasHarHjemmesykepleie").Value = True
                Else
                    tsoknad.Fields("PasHarHjemmesykepleie").Value = False
                End If
                tsoknad.Fields("PasBehAlternativer").Value = DataKonv.TilNull(txtBehAlternativer.Text, "")

                ' Indexes 0 to 3 of the chkVedlegg control array map in turn to the four
                ' attachment flags below.
                If chkVedlegg(0).CheckState = System.Windows.Forms.CheckState.Checked Then
                    tsoknad.Fields("VedleggNorrador").Value = True
                Else
                    tsoknad.Fields("VedleggNorrador").Value = False
                End If
                If chkVedlegg(1).CheckState = System.Windows.Forms.CheckState.Checked Then
                    tsoknad.Fields("VedleggModeller").Value = True
                Else
                    tsoknad.Fields("VedleggModeller").Value = False
                End If
                If chkVedlegg(2).CheckState = System.Windows.Forms.CheckState.Checked Then
                    tsoknad.Fields("VedleggLegeErklaring").Value = True
                Else
                    tsoknad.Fields("VedleggLegeErklaring").Value = False
                End If
                If chkVedlegg(3).CheckState = System.Windows.Forms.CheckState.Checked Then
                    tsoknad.Fields("VedleggFoto").Value = True
                Else
                    tsoknad.Fields("VedleggFoto").Value = False
                End If
                tsoknad.Fields("VedleggAnnet").Value = DataKonv.TilNull(txtVedlegg.Text, "")

                If chkPasientSamtykke.CheckState = System.Windows.Forms.CheckState.Checked Then
                    tsoknad.Fields("PasSamtykkeVedtakSendes").Value = True
                Else
                    tsoknad.Fields("PasSamtykkeVedtakSendes").Value = False
                End If
            End If

            ' Oppdater tsoknad.
            tsoknad.Update()
            ' Read after Update, so the returned value is the ID of the row just saved.
            OppdaterTrygdSoknad = tsoknad.Fields("ID").Value
            Dim TSID As Integer = tsoknad.Fields("ID").Value
            tsoknad.Close()
        End If

        ' Lets pending window messages run while the wait cursor is shown, before and after the
        ' commit.
        System.Windows.Forms.Application.DoEvents()
        conn.CommitTrans()
        conn.Close()
        conn = Nothing
        System.Windows.Forms.Application.DoEvents()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        ' Reached only after a successful commit. The error path never refreshes the forms.
        OPUS.Global.OpusGlobal.Instance().DoRefreshDentalForms(Nothing, False, False)
        Exit Function
ErrorHandler:
        ' Resume Next lets rollback and close run even when the failure came before the connection
        ' opened or before the transaction began. The caller then gets 0.
        VisErr("frmNOTrygdRegning.OppdaterTrygdSoknad")
        On Error Resume Next
        conn.RollbackTrans()
        conn.Close()
        conn = Nothing
        OppdaterTrygdSoknad = 0
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Function

    ''' <summary>
    ''' Returns True when saving should halt. The two date checks stop at the first failure with a
    ''' warning: a checked box with no date counts as missing. The ICD10 question only halts if the
    ''' user answers No.
    ''' </summary>
    Private Function Stopp() As Boolean
        ' Sjekk for spesielle tilfeller der vi ønsker å stoppe prosessen
        Stopp = False ' Sier at det kan fortsettes

        If chkVedtakTilsagn.Checked And cboDatoVedtakTilsagn.Value = Nothing Then
            OPUS.UI.General.UserMessage.ShowWarning(Me, "Du har ikke angitt dato for forhåndstilsagn.")
            Stopp = True
            Exit Function
        End If

        If chkDatoSistFerdig.Checked And dtDatoSistFerdig.Value = Nothing Then
            OPUS.UI.General.UserMessage.ShowWarning(Me, "Du har ikke angitt dato for 'Sist ferdigbehandlet'.")
            Stopp = True
            Exit Function
        End If

        ' Sjekk for obligatoriske felt.
        Select Case m_SoknType
            ' These two empty cases exempt the multiple-injury and urgent types from the ICD10
            ' prompt. All other types get it.
            Case SoknadsType.IsFlereYrkesskadeSoknad
            Case SoknadsType.IsHastesoknad
            Case Else
                If txtICD10.Text = "" Then
                    If OPUS.UI.General.UserMessage.ShowWarningQuestion("Du har ikke angitt ICD10-diagnose. Vil du fortsette?") = System.Windows.Forms.DialogResult.No Then
                        Stopp = True
                    End If
                End If
        End Select
    End Function

    ''' <summary>
    ''' Does nothing when SoknID is positive. Otherwise it moves the current row to the clicked row
    ''' first, so that Columns(0) and Columns(1) read the clicked row's ID and marker.
    ''' </summary>
    Private Sub TDBGrid_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TDBGrid.DoubleClick
        If SoknID > 0 Then Exit Sub
        TDBGrid.Row = TDBGrid.DestinationRow
        Dim ID As Integer = DataKonv.IkkeNullTall(TDBGrid.Columns(0).Value)
        ' Er behandling valgt til med eller vil den ikke med
        If TDBGrid.Columns(1).Value = "+" Then
            OppdaterIkkeTaMed(ID, True)
        Else
            OppdaterIkkeTaMed(ID, False)
        End If
        VisData(m_DeknType, m_SoknType)
    End Sub
End Class
