Imports System.Windows.Forms
Imports Microsoft.VisualBasic.Compatibility
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win
Imports Opus.DataAccess
Imports Opus.Extensions
Imports Opus.Helfo
Imports Rallavik.ERecept
Imports Rallavik.ERecept.ePrescription
Imports Opus.DriftsMeldinger
Imports Rallavik.ERecept.ePrescription.Context
Imports Infragistics.Win.UltraWinToolbars
Imports System.Data.SqlClient
Imports OPUS.ODBACC
Imports OPUS.Original.FormDataMethods
Partial Friend Class frmNOTrygdSoknad
    Inherits OPUS.UI.General.frmBase


    ' Oppretter ny TSøknad record
    '
    Private Function NyTrygdSoknad(ByVal SoknadType As Integer, ByVal SkjemaType As Integer) As Integer
        ' Creates a TSoknad row and its matching Journal row, then links the marked grid lines to
        ' the new TSoknad ID, all in one transaction. It returns the new Journal row's ID, not the
        ' TSoknad ID. It returns 0 when SoknadType is 0, when any marked line is already on an
        ' application, when the ID lookup fails, or when an error occurs.
        Dim ADOrs As ADODB.Recordset
        Dim ADOCon As ADODB.Connection
        Dim I As Integer
        Dim TSID As Integer
        Dim Tekst As String
        Dim FordelingOld As String
        Dim FKKode As String
        Dim IdListe As String
        Dim GotID As Boolean
        Dim Utf As String

        On Error GoTo err_Renamed


        ' Leaves before opening a connection or setting the wait cursor, so nothing needs undoing
        ' and the result is the default 0.
        If SoknadType = 0 Then Exit Function
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        ' A separate connection is opened so the transaction covers only these statements. Every
        ' later lookup is passed ADOCon so it sees the uncommitted rows.
        ADOCon = New ADODB.Connection
        ADOCon.ConnectionString = UpgradeSupport.AdoCon.ConnectionString
        ADOCon.Open()


        ADOCon.BeginTrans()

        ADOrs = New ADODB.Recordset
        ' The filter ID = -1 opens an empty keyset recordset (cursor type 1) just to get an
        ' updatable row for AddNew.
        ADOrs.Open("SELECT * FROM TSoknad WHERE ID = -1", ADOCon, 1, ADODB.LockTypeEnum.adLockOptimistic)
        ADOrs.AddNew()

        'UPGRADE_WARNING: Couldn't resolve default property of object ADOrs.Fields(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        ADOrs.Fields("SoknadType").Value = SoknadType

        ' CheckState is tested as a number, so Indeterminate counts as a supplementary application
        ' here and at the FKKode choice below.
        If chkTilleggsSoknad.CheckState Then
            Tekst = "Tilleggssøknad"
        Else
            Tekst = "Tannlegeerklæring"
        End If
        ' When unchecked, the date picker is ignored and the column is set to null.
        If chkVedtakTilsagn.CheckState = CheckState.Checked Then
            'UPGRADE_WARNING: Couldn't resolve default property of object ADOrs.Fields(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            ADOrs.Fields("TilsagnDato").Value = cboDatoVedtakTilsagn.Value
        Else
            'UPGRADE_WARNING: Couldn't resolve default property of object ADOrs.Fields(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            ADOrs.Fields("TilsagnDato").Value = System.DBNull.Value
        End If

        ' Only the pair 4/4 gets the work-injury form. SoknadType 4 with any other SkjemaType
        ' takes the ordinary branch and the "om stønad" text.
        If SoknadType = 4 And SkjemaType = 4 Then 'IA130008 yrkesskade
            'UPGRADE_WARNING: Couldn't resolve default property of object ADOrs.Fields(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            ADOrs.Fields("SkjemaType").Value = Norsk.OpusNSoknSkjemaType.IA130008
            ' Example: "Tilleggssøknad ved yrkesskade", which later gets ", ID 123" appended.
            Tekst = Tekst & " ved yrkesskade"
            'UPGRADE_WARNING: Couldn't resolve default property of object ADOrs.Fields(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            ADOrs.Fields("YSkadeDato").Value = dtDatoSkade.Value
            'UPGRADE_WARNING: Couldn't resolve default property of object ADOrs.Fields(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            ADOrs.Fields("YSkadeBeskr1").Value = DataKonv.TilNull(txtBeskrivelse.Text, "")
            'UPGRADE_WARNING: Couldn't resolve default property of object ADOrs.Fields(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            ADOrs.Fields("YSkadeBeskr2").Value = DataKonv.TilNull(txtTilstandVedUS.Text, "")
            'UPGRADE_WARNING: Couldn't resolve default property of object ADOrs.Fields(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            ADOrs.Fields("YSkadeBeskr3").Value = DataKonv.TilNull(txtTannforhold.Text, "")

            ' Each description is stored only while its box is checked; otherwise it is nulled, so
            ' text left in a hidden field is not saved.
            If chkDefekt.CheckState = CheckState.Checked Then
                'UPGRADE_WARNING: Couldn't resolve default property of object ADOrs.Fields(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                ADOrs.Fields("YSkadeDefFraFor").Value = True
                'UPGRADE_WARNING: Couldn't resolve default property of object ADOrs.Fields(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                ADOrs.Fields("YSkadeDefFraForBeskr").Value = DataKonv.TilNull(txtDefekt.Text, "")
            Else
                'UPGRADE_WARNING: Couldn't resolve default property of object ADOrs.Fields(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                ADOrs.Fields("YSkadeDefFraFor").Value = False
                'UPGRADE_WARNING: Couldn't resolve default property of object ADOrs.Fields(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                ADOrs.Fields("YSkadeDefFraForBeskr").Value = System.DBNull.Value
            End If
            If chkEndo.CheckState = CheckState.Checked Then
                'UPGRADE_WARNING: Couldn't resolve default property of object ADOrs.Fields(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                ADOrs.Fields("YSkadeEndoFraFor").Value = True
                'UPGRADE_WARNING: Couldn't resolve default property of object ADOrs.Fields(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                ADOrs.Fields("YSkadeEndoFraForBeskr").Value = DataKonv.TilNull(txtEndo.Text, "")
            Else
                'UPGRADE_WARNING: Couldn't resolve default property of object ADOrs.Fields(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                ADOrs.Fields("YSkadeEndoFraFor").Value = False
                'UPGRADE_WARNING: Couldn't resolve default property of object ADOrs.Fields(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                ADOrs.Fields("YSkadeEndoFraForBeskr").Value = System.DBNull.Value
            End If

            'UPGRADE_WARNING: Couldn't resolve default property of object ADOrs.Fields(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            ADOrs.Fields("YSkadeBeh1").Value = DataKonv.TilNull(txtKonsBeh.Text, "")
            'UPGRADE_WARNING: Couldn't resolve default property of object ADOrs.Fields(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            ADOrs.Fields("YSkadeBeh2").Value = DataKonv.TilNull(txtProtetikk.Text, "")
            'UPGRADE_WARNING: Couldn't resolve default property of object ADOrs.Fields(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            ADOrs.Fields("YSkadeBeh3").Value = DataKonv.TilNull(txtKroneBro.Text, "")
            'UPGRADE_WARNING: Couldn't resolve default property of object ADOrs.Fields(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            ADOrs.Fields("YSkadeBeh4").Value = DataKonv.TilNull(txtKjeveskader.Text, "")
            'UPGRADE_WARNING: Couldn't resolve default property of object ADOrs.Fields(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            ADOrs.Fields("YSkadeBeh6").Value = DataKonv.TilNull(txtFremtidigBeh.Text, "")
            'UPGRADE_WARNING: Couldn't resolve default property of object ADOrs.Fields(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            ADOrs.Fields("YSkadeVedleggMerknader").Value = DataKonv.TilNull(txtMerknader.Text, "")
        Else

            'UPGRADE_WARNING: Couldn't resolve default property of object ADOrs.Fields(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            ADOrs.Fields("SkjemaType").Value = System.DBNull.Value
            ' Example of the final text for type 8: "Tannlegeerklæring om bidrag, ID 123".
            If SoknadType = 8 Then
                Tekst = Tekst & " om bidrag"
            Else
                Tekst = Tekst & " om stønad"
            End If
            'UPGRADE_WARNING: Couldn't resolve default property of object ADOrs.Fields(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            ADOrs.Fields("PasDiagnose").Value = DataKonv.TilNull(txtDiagnose.Text, "")
            'UPGRADE_WARNING: Couldn't resolve default property of object ADOrs.Fields(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            ADOrs.Fields("PasICD10").Value = DataKonv.TilNull(txtICD10.Text, "")
            'UPGRADE_WARNING: Couldn't resolve default property of object ADOrs.Fields(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            ADOrs.Fields("PasBegrunnelse").Value = DataKonv.TilNull(txtBegrunnelse.Text, "")

            ' The previous dentist is stored only for a new patient and nulled otherwise.
            If chkNyPasient.CheckState = CheckState.Checked Then
                'UPGRADE_WARNING: Couldn't resolve default property of object ADOrs.Fields(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                ADOrs.Fields("PasNy").Value = True
                'UPGRADE_WARNING: Couldn't resolve default property of object ADOrs.Fields(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                ADOrs.Fields("PasForrigeTannlege").Value = DataKonv.TilNull(txtForrigeTannlege.Text, "")
            Else
                'UPGRADE_WARNING: Couldn't resolve default property of object ADOrs.Fields(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                ADOrs.Fields("PasNy").Value = False
                'UPGRADE_WARNING: Couldn't resolve default property of object ADOrs.Fields(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                ADOrs.Fields("PasForrigeTannlege").Value = System.DBNull.Value
            End If

            ' Only type 8 writes PasSistFerdigDato; other types leave the column at whatever the
            ' new row defaults to.
            If SoknadType = 8 Then 'som Bidrag
                If chkDatoSistFerdig.CheckState = CheckState.Checked Then
                    'UPGRADE_WARNING: Couldn't resolve default property of object ADOrs.Fields(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    ADOrs.Fields("PasSistFerdigDato").Value = dtDatoSistFerdig.Value
                Else
                    'UPGRADE_WARNING: Couldn't resolve default property of object ADOrs.Fields(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    ADOrs.Fields("PasSistFerdigDato").Value = System.DBNull.Value
                End If
            End If

            'UPGRADE_WARNING: Couldn't resolve default property of object ADOrs.Fields(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            ADOrs.Fields("PasTannhelse").Value = cboTannhelse.SelectedIndex
            If chkMedfodtLidelse.CheckState = CheckState.Checked Then
                'UPGRADE_WARNING: Couldn't resolve default property of object ADOrs.Fields(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                ADOrs.Fields("PasMedFodtLidelse").Value = True
            Else
                'UPGRADE_WARNING: Couldn't resolve default property of object ADOrs.Fields(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                ADOrs.Fields("PasMedFodtLidelse").Value = False
            End If
            'UPGRADE_WARNING: Couldn't resolve default property of object ADOrs.Fields(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            ADOrs.Fields("PasMunnHygiene").Value = cboMunnhygiene.SelectedIndex
            'UPGRADE_WARNING: Couldn't resolve default property of object ADOrs.Fields(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            ADOrs.Fields("PasTannStatus").Value = DataKonv.TilNull(txtAnmerkninger.Text, "")
            If chkHjemmesykepleie.CheckState = CheckState.Checked Then
                'UPGRADE_WARNING: Couldn't resolve default property of object ADOrs.Fields(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                ADOrs.Fields("PasHarHjemmesykepleie").Value = True
            Else
                'UPGRADE_WARNING: Couldn't resolve default property of object ADOrs.Fields(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                ADOrs.Fields("PasHarHjemmesykepleie").Value = False
            End If
            'UPGRADE_WARNING: Couldn't resolve default property of object ADOrs.Fields(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            ADOrs.Fields("PasBehAlternativer").Value = DataKonv.TilNull(txtBehAlternativer.Text, "")

            If chkVedlegg.Item(0).CheckState = CheckState.Checked Then
                'UPGRADE_WARNING: Couldn't resolve default property of object ADOrs.Fields(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                ADOrs.Fields("VedleggNorrador").Value = True
            Else
                'UPGRADE_WARNING: Couldn't resolve default property of object ADOrs.Fields(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                ADOrs.Fields("VedleggNorrador").Value = False
            End If
            If chkVedlegg.Item(1).CheckState = CheckState.Checked Then
                'UPGRADE_WARNING: Couldn't resolve default property of object ADOrs.Fields(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                ADOrs.Fields("VedleggModeller").Value = True
            Else
                'UPGRADE_WARNING: Couldn't resolve default property of object ADOrs.Fields(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                ADOrs.Fields("VedleggModeller").Value = False
            End If
            If chkVedlegg.Item(2).CheckState = CheckState.Checked Then
                'UPGRADE_WARNING: Couldn't resolve default property of object ADOrs.Fields(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                ADOrs.Fields("VedleggLegeErklaring").Value = True
            Else
                'UPGRADE_WARNING: Couldn't resolve default property of object ADOrs.Fields(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                ADOrs.Fields("VedleggLegeErklaring").Value = False
            End If
            If chkVedlegg.Item(3).CheckState = CheckState.Checked Then
                'UPGRADE_WARNING: Couldn't resolve default property of object ADOrs.Fields(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                ADOrs.Fields("VedleggFoto").Value = True
            Else
                'UPGRADE_WARNING: Couldn't resolve default property of object ADOrs.Fields(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                ADOrs.Fields("VedleggFoto").Value = False
            End If
            'UPGRADE_WARNING: Couldn't resolve default property of object ADOrs.Fields(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            ADOrs.Fields("VedleggAnnet").Value = DataKonv.TilNull(txtVedlegg.Text, "")

            If chkPasientSamtykke.CheckState = CheckState.Checked Then
                'UPGRADE_WARNING: Couldn't resolve default property of object ADOrs.Fields(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                ADOrs.Fields("PasSamtykkeVedtakSendes").Value = True
            Else
                'UPGRADE_WARNING: Couldn't resolve default property of object ADOrs.Fields(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                ADOrs.Fields("PasSamtykkeVedtakSendes").Value = False
            End If
        End If
        ' Update must come before reading ID, because the key exists only once the row has been
        ' inserted.
        ADOrs.Update()
        'UPGRADE_WARNING: Couldn't resolve default property of object TSID. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        TSID = ADOrs.Fields("ID").Value
        ADOrs.Close()

        ' Lets the UI repaint while the transaction is still open.
        System.Windows.Forms.Application.DoEvents()
        'UPGRADE_WARNING: Couldn't resolve default property of object FKKode. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        If chkTilleggsSoknad.CheckState Then
            ' FKKode is a String, so the number is converted to text and later written unquoted
            ' into the INSERT. The choice follows the same checkbox that chose Tekst.
            FKKode = 22304
        Else
            FKKode = 22301
        End If
        ' The ID in the text ties the journal entry to its application row.
        Tekst = Tekst & ", ID " & TSID
        ' Oppretter korresponderende Journal record
        Utf = "INSERT INTO Journal (Kode, Tekst, Fordeling, Debitering, Refusjon, Dato, TSID, BID, RID," & "User_ID, PID, FKHon1, Fakturert, Status) VALUES ("
        'UPGRADE_WARNING: Couldn't resolve default property of object FKKode. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        Utf = Utf & FKKode & ", "
        'UPGRADE_WARNING: Couldn't resolve default property of object modODBC.SQLFix(Tekst). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        Utf = Utf & "'" & modODBC.SQLFix(Tekst) & "', "
        ' Fordeling receives SoknadType as a quoted string, for example '8'.
        Utf = Utf & "'" & SoknadType & "', " ' Fordeling
        ' Alle takes precedence over DirekteOppgjor.
        If Alle Then
            Utf = Utf & "'" & FordelingOld & "', " ' Debitering
        ElseIf DirekteOppgjor Then
            Select Case SoknadType
                Case 9, 10
                    ' Types 9 and 10 debit 'F' when their own free-card box is checked and 'D'
                    ' otherwise; every other direct-settlement type always gets 'D'.
                    If chkFrikort.Item(SoknadType).CheckState = CheckState.Checked Then
                        Utf = Utf & "'F', " ' Debitering
                    Else
                        Utf = Utf & "'D', " ' Debitering
                    End If
                Case Else
                    Utf = Utf & "'D', " ' Debitering
            End Select
        Else
            Utf = Utf & "'" & FordelingOld & "', " ' Debitering
        End If
        Utf = Utf & "NULL, " ' Refusjon
        ' Combines today's date with the current clock time.
        Utf = Utf & DataKonv.sqlDato(Today, False, VB6.Format(Now, "HH:MM:SS")) & ", " ' Dato
        'UPGRADE_WARNING: Couldn't resolve default property of object TSID. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        Utf = Utf & TSID & ", " ' TSID
        ' BID and RID come from the global workstation and client values in UpgradeSupport.
        Utf = Utf & UpgradeSupport.pubWID & ", " ' BID
        Utf = Utf & UpgradeSupport.pubCID & ", " ' RID
        ' Fills User_ID with the logged-in user.
        Utf = Utf & OPUS.Global.OpusGlobal.Instance().ActiveUser.UserID.ToString() & ","
        ' Uses the globally selected patient.
        Utf = Utf & UpgradeSupport.GLBPID & ", " ' PID
        Utf = Utf & "NULL, " ' Honorar FKKode
        Utf = Utf & 0 & ", " ' Fakturert
        Utf = Utf & "'U')"
        ' Runs on ADOCon inside the transaction, so a rollback removes this row together with the
        ' TSoknad row.
        ADOCon.Execute(Utf)

        ' The lookup finds exactly one row only because the marked lines do not yet carry this
        ' TSID. It must stay before the UPDATE below, or it would match several rows.
        Utf = "SELECT ID FROM Journal WHERE TSID=" & TSID
        NyTrygdSoknad = modODBC.sqlGetNumber(Utf, False, ADOCon)
        System.Windows.Forms.Application.DoEvents()

        ' Builds a comma-separated ID list from the marked rows. Example: rows (17,"+"), (18,""),
        ' (25,"+") give "17, 25".
        IdListe = ""
        ' The loop stops at UpperBound - 1.
        For I = 0 To arrGrid.UpperBound - 1
            If arrGrid(I, 1) = "+" Then
                ' GotID puts the separator before every ID except the first.
                If GotID Then
                    IdListe = IdListe & ", "
                Else
                    GotID = True
                End If
                IdListe = IdListe & arrGrid(I, 0)
            End If
        Next
        ' If no row is marked, IdListe is empty and "IN()" is not valid SQL. The error handler
        ' then rolls everything back.
        Utf = "SELECT COUNT(*) FROM Journal WHERE TSID IS NOT NULL AND ID IN(" & IdListe & ")"
        'UPGRADE_WARNING: Couldn't resolve default property of object modODBC.sqlGetNumber(Utf, False, ). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        If modODBC.sqlGetNumber(Utf, False, ADOCon) > 0 Then
            UI.General.UserMessage.ShowWarning(Me, "En eller flere av journalpostene er allerede tatt med på søknad" & vbNewLine & _
                "Oppretting av søknad avbrytes og data leses inn på nytt")
            ' Rolling back removes both the TSoknad and Journal rows just inserted, and 0 tells
            ' the caller nothing was created.
            NyTrygdSoknad = 0
            ADOCon.RollbackTrans()
        ElseIf NyTrygdSoknad = 0 Then
            UI.General.UserMessage.ShowWarning(Me, "Oppretting av søknad mislyktes" & vbNewLine & _
                "Data leses inn på nytt")
            ADOCon.RollbackTrans()
        Else
            ' The marked lines are linked only after both checks pass. Committing makes the
            ' TSoknad row, the Journal row and the links visible together.
            Utf = "UPDATE Journal SET TSID = " & TSID & " WHERE ID IN(" & IdListe & ")"
            ADOCon.Execute(Utf)
            ADOCon.CommitTrans()
        End If
        ADOCon.Close()
        ADOCon = Nothing

        System.Windows.Forms.Application.DoEvents()
        System.Windows.Forms.Cursor.Current = Cursors.Default
        ' Runs after commit and after either rollback, so the forms re-read the data as the
        ' warnings tell the user.
        OPUS.Global.OpusGlobal.Instance().DoRefreshDentalForms(Nothing, False, False)
        Exit Function

' Any error inside the transaction ends here. The result is 0, the cursor is reset, and the forms
' are not refreshed.
err_Renamed:
        ErrMod.VisErr("frmNOTrygdSoknad.NyTrygdSoknad")
        ' Errors are ignored from here on because ADOCon may be Nothing, not yet open, or have no
        ' transaction when the original error occurred.
        On Error GoTo -1
        On Error Resume Next
        ADOCon.RollbackTrans()
        ADOCon.Close()
        ADOCon = Nothing
        NyTrygdSoknad = 0
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Function

End Class
