' Clears and reloads the per-tab fields of a tabbed record form backed by ADO recordsets.
' BlankFelter resets the controls of whichever tab ssTab has selected and empties that tab's date
' combo. Each Hent_ routine opens one table filtered by ID, copies the first row's non-null
' columns into its tab's controls, then steps through that tab's date combo until an item's data
' equals the row ID. The loaders share form-level recordsets and the DoNothing flag, which stays
' True while the combo is being stepped and is cleared only on a match. Every routine runs under
' On Error Resume Next, so a failing statement is skipped and execution carries on.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frm_KjeveOrt
    Inherits OPUS.UI.General.frmBase

    ''' <summary>
    ''' The selected tab index doubles as the index into cboDato, so tab order and the cboDato array
    ''' must line up.
    ''' </summary>
    Public WithEvents ssTab As OPUS.UI.General.OpusTabControl
    ''' <summary>
    ''' Control arrays are addressed by position, and the loaders write stored column values
    ''' straight into their SelectedIndex.
    ''' </summary>
    Public WithEvents cboKlinisk_MidtLinje As Microsoft.VisualBasic.Compatibility.VB6.ComboBoxArray
    Public WithEvents cboKlinisk_Overbitt As Microsoft.VisualBasic.Compatibility.VB6.ComboBoxArray
    Public WithEvents cboKlinisk_TannRel As Microsoft.VisualBasic.Compatibility.VB6.ComboBoxArray

    ''' <summary>
    ''' Lazily creates the shared form instance when none exists or the previous one has been
    ''' disposed. m_InitializingDefInstance is True only while the constructor runs. The setter
    ''' stores whatever it is given without checks.
    ''' </summary>
    Public Shared Property DefInstance() As frm_KjeveOrt
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frm_KjeveOrt()
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As frm_KjeveOrt)
            m_vb6FormDefInstance = Value
        End Set
    End Property

    ''' <summary>
    ''' Resets only the tab that is currently selected, so switch ssTab first when clearing another
    ''' tab.
    ''' </summary>
    Private Sub BlankFelter()
        ' A missing control index or an out-of-range SelectedIndex raises an error, and that
        ' statement is skipped while the rest of the reset continues.
        On Error Resume Next

        Dim Y As Short

        ' Removes the date entries as well as the values, so the date list has to be refilled
        ' before a loader can match a record ID against it.
        cboDato(ssTab.SelectedIndex).Items.Clear()
        Select Case ssTab.SelectedIndex
            Case 0
                For Y = 0 To 1
                    txtKasus(Y).Text = ""
                Next
            Case 1
                txtKlinisk1(0).Text = ""
                txtKlinisk1(1).Text = ""
            Case 2
                For Y = 0 To 15
                    txtKlinisk(Y).Text = ""
                Next
                cboKlinisk_Angle.SelectedIndex = 0
                ' These combos go back to fixed positions rather than to no selection, so the
                ' lists need at least 16, 11 and 21 items for the assignments to take effect.
                cboKlinisk_TannRel(0).SelectedIndex = 15
                cboKlinisk_TannRel(1).SelectedIndex = 15
                cboKlinisk_TannRel(2).SelectedIndex = 15
                cboKlinisk_TannRel(3).SelectedIndex = 15
                cboKlinisk_Overbitt(0).SelectedIndex = 10
                cboKlinisk_Overbitt(1).SelectedIndex = 10
                cboKlinisk_Overbitt(2).SelectedIndex = 0
                cboKlinisk_Profil.SelectedIndex = 0
                cboKlinisk_Periodontal.SelectedIndex = 0
                chkKlinisk_Tvang(0).CheckState = System.Windows.Forms.CheckState.Unchecked
                chkKlinisk_Tvang(1).CheckState = System.Windows.Forms.CheckState.Unchecked
                For Y = 0 To 2
                    optKlinisk_Koop(Y).Checked = False
                    optKlinisk_Hyg(Y).Checked = False
                    optKlinisk_Karies(Y).Checked = False
                Next
                cboKlinisk_KryssSaks.SelectedIndex = 0
                txtKlinisk_KryssSaks.Text = ""
                cboKlinisk_MidtLinje(0).SelectedIndex = 0
                cboKlinisk_MidtLinje(1).SelectedIndex = 0
                cboKlinisk_MidtLinje(2).SelectedIndex = 0
                cboKlinisk_MidtLinje(3).SelectedIndex = 0
                cboKlinisk_Tvang.SelectedIndex = 0
                txtKlinisk_Tvang.Text = ""
                cboKlinisk_Plass(0).SelectedIndex = 20
                cboKlinisk_Plass(1).SelectedIndex = 20
                cboKlinisk_Leppe.SelectedIndex = 0
                cboKlinisk_LeppeSmile.SelectedIndex = 0
                cboKlinisk_Puste.SelectedIndex = 0
                For Y = 0 To 14
                    chkKlinisk_Ovf(Y).CheckState = System.Windows.Forms.CheckState.Unchecked
                Next
            Case 3
                For Y = 0 To 8
                    txtModell(Y).Text = ""
                Next
                chkModell_Tvang(0).CheckState = System.Windows.Forms.CheckState.Unchecked
                chkModell_Tvang(1).CheckState = System.Windows.Forms.CheckState.Unchecked
                cboModell_Angle.SelectedIndex = 0
                cboModell_MidtLinje(0).SelectedIndex = 0
                cboModell_MidtLinje(1).SelectedIndex = 0
                cboModell_MidtLinje(2).SelectedIndex = 0
                cboModell_MidtLinje(3).SelectedIndex = 0
                cboModell_Tvang.SelectedIndex = 0
                txtModell_Tvang.Text = ""
                ' Each model space combo is reset to position 15, which requires lists of at least
                ' 16 items.
                cboModell_Plass(0).SelectedIndex = 15
                cboModell_Plass(1).SelectedIndex = 15
                cboModell_Plass(2).SelectedIndex = 15
                cboModell_Plass(3).SelectedIndex = 15
                cboModell_Plass(4).SelectedIndex = 15
                cboModell_Plass(5).SelectedIndex = 15
                For Y = 0 To 8
                    chkModell_Ovf(Y).CheckState = System.Windows.Forms.CheckState.Unchecked
                Next
            Case 4
                For Y = 0 To 7
                    txtRontgen(Y).Text = ""
                Next
                For Y = 0 To 8
                    chkRontgen_Ovf(Y).CheckState = System.Windows.Forms.CheckState.Unchecked
                Next
                cboRontgen_Res.SelectedIndex = 0
            Case 5
                ' Index 20 is the summary box that Hent_Profil fills from Oppsum, so it is cleared
                ' with the twenty profile fields.
                For Y = 0 To 20
                    txtProfil(Y).Text = ""
                Next
            Case 6
                txtFunksjon.Text = ""
            Case 7
                txtDiverse(0).Text = ""
                ' Only the typed text is cleared here; any list items in this combo are kept.
                cboAntFerdigDato.Text = ""
        End Select

    End Sub
    ''' <summary>
    ''' ID is passed ByRef but only read, and its value is concatenated into the query text.
    ''' </summary>
    Private Sub Hent_Diverse(ByRef ID As Integer)
        On Error Resume Next

        ' Closes a still-open recordset from a previous load before the field is replaced. The
        ' State bit test also allows a recordset that was never opened.
        If rsDiverse IsNot Nothing AndAlso (rsDiverse.State And ADODB.ObjectStateEnum.adStateOpen) <> 0 Then rsDiverse.Close()
        rsDiverse = New ADODB.Recordset
        ' In ADO, cursor type 3 and lock type 3 are a static cursor with optimistic locking.
        rsDiverse.Open("Select * From kjoDiverse Where ID=" & ID, UpgradeSupport.AdoCon, 3, 3)

        ' When no row matches, the tab's controls and its date combo keep whatever they held
        ' before.
        If rsDiverse.EOF = False Then
            If Not IsDBNull(rsDiverse.Fields("Diverse").Value) Then txtDiverse(0).Text = rsDiverse.Fields("Diverse").Value
            If Not IsDBNull(rsDiverse.Fields("AntFerdigDato").Value) Then cboAntFerdigDato.Text = rsDiverse.Fields("AntFerdigDato").Value
            Dim i As Short
            ' Raised before the combo is stepped, because each SelectedIndex assignment in the
            ' loop fires the combo's selection events.
            DoNothing = True
            ' With item data 12, 17 and 23 and a row ID of 17, index 0 is selected without a
            ' match, then index 1 matches, DoNothing becomes False and the loop stops on index 1.
            ' If nothing matches, the last item stays selected and DoNothing stays True.
            For i = 0 To cboDato(7).Items.Count - 1 'Velger riktig dato i comboen (Velger ikke index)
                cboDato(7).SelectedIndex = i
                ' The comparison uses each item's stored data value, not its displayed date text.
                If VB6.GetItemData(cboDato(7), i) = rsDiverse.Fields("ID").Value Then
                    DoNothing = False
                    Exit For
                End If
            Next i
        End If

    End Sub
    ''' <summary>
    ''' Follows the same load-then-select pattern as Hent_Diverse, using kjoFunksjon and the date
    ''' combo of tab 6.
    ''' </summary>
    Private Sub Hent_Funksjon(ByRef ID As Integer)
        On Error Resume Next

        If rsFunksjon IsNot Nothing AndAlso (rsFunksjon.State And ADODB.ObjectStateEnum.adStateOpen) <> 0 Then rsFunksjon.Close()
        rsFunksjon = New ADODB.Recordset
        rsFunksjon.Open("Select * From kjoFunksjon Where ID=" & ID, UpgradeSupport.AdoCon, 3, 3)

        If rsFunksjon.EOF = False Then
            ' The table's Diverse column supplies the text of the function tab.
            If Not IsDBNull(rsFunksjon.Fields("Diverse").Value) Then txtFunksjon.Text = rsFunksjon.Fields("Diverse").Value
            Dim i As Short
            DoNothing = True
            For i = 0 To cboDato(6).Items.Count - 1 'Velger riktig dato i comboen (Velger ikke index)
                cboDato(6).SelectedIndex = i
                If VB6.GetItemData(cboDato(6), i) = rsFunksjon.Fields("ID").Value Then
                    DoNothing = False
                    Exit For
                End If
            Next i
        End If

    End Sub
    ''' <summary>
    ''' Loads the model tab from kjoModell and selects the matching entry in the date combo of tab
    ''' 3.
    ''' </summary>
    Private Sub Hent_Modell(ByRef ID As Integer)
        On Error Resume Next

        Dim i As Short
        If rsModell IsNot Nothing AndAlso (rsModell.State And ADODB.ObjectStateEnum.adStateOpen) <> 0 Then rsModell.Close()
        rsModell = New ADODB.Recordset
        rsModell.Open("Select * From kjoModell Where ID=" & ID, UpgradeSupport.AdoCon, 3, 3)

        If rsModell.EOF = False Then

            ' The angle combo is set by text, while the later combos are set by position, so those
            ' stored values are zero-based list indexes.
            If Not IsDBNull(rsModell.Fields("AngleCL1").Value) Then cboModell_Angle.Text = rsModell.Fields("AngleCL1").Value
            If Not IsDBNull(rsModell.Fields("AngleCL2").Value) Then txtModell(0).Text = rsModell.Fields("AngleCL2").Value
            If Not IsDBNull(rsModell.Fields("Hoverbitt1").Value) Then txtModell(1).Text = rsModell.Fields("Hoverbitt1").Value
            If Not IsDBNull(rsModell.Fields("Hoverbitt2").Value) Then txtModell(2).Text = rsModell.Fields("Hoverbitt2").Value
            If Not IsDBNull(rsModell.Fields("Voverbitt1").Value) Then txtModell(3).Text = rsModell.Fields("Voverbitt1").Value
            If Not IsDBNull(rsModell.Fields("Voverbitt2").Value) Then txtModell(4).Text = rsModell.Fields("Voverbitt2").Value
            If Not IsDBNull(rsModell.Fields("KryssSaks").Value) Then txtModell(5).Text = rsModell.Fields("KryssSaks").Value
            If Not IsDBNull(rsModell.Fields("midtlinje1").Value) Then cboModell_MidtLinje(0).SelectedIndex = rsModell.Fields("midtlinje1").Value
            If Not IsDBNull(rsModell.Fields("midtlinje2").Value) Then cboModell_MidtLinje(1).SelectedIndex = rsModell.Fields("midtlinje2").Value
            If Not IsDBNull(rsModell.Fields("midtlinje3").Value) Then cboModell_MidtLinje(2).SelectedIndex = rsModell.Fields("midtlinje3").Value
            If Not IsDBNull(rsModell.Fields("midtlinje4").Value) Then cboModell_MidtLinje(3).SelectedIndex = rsModell.Fields("midtlinje4").Value
            ' Unlike the neighbouring columns, the Tvang0 and Tvang1 flags have no IsDBNull test,
            ' and the checkbox changes only when the value compares equal to False or True.
            If rsModell.Fields("Tvang0").Value = False Then
                chkModell_Tvang(0).CheckState = System.Windows.Forms.CheckState.Unchecked
            ElseIf rsModell.Fields("Tvang0").Value = True Then
                chkModell_Tvang(0).CheckState = System.Windows.Forms.CheckState.Checked
            End If
            If rsModell.Fields("Tvang1").Value = False Then
                chkModell_Tvang(1).CheckState = System.Windows.Forms.CheckState.Unchecked
            ElseIf rsModell.Fields("Tvang1").Value = True Then
                chkModell_Tvang(1).CheckState = System.Windows.Forms.CheckState.Checked
            End If
            If Not IsDBNull(rsModell.Fields("Tvang2").Value) Then cboModell_Tvang.SelectedIndex = rsModell.Fields("Tvang2").Value
            If Not IsDBNull(rsModell.Fields("Tvang3").Value) Then txtModell_Tvang.Text = rsModell.Fields("Tvang3").Value
            If Not IsDBNull(rsModell.Fields("Poverkjeve1").Value) Then cboModell_Plass(0).SelectedIndex = rsModell.Fields("Poverkjeve1").Value
            If Not IsDBNull(rsModell.Fields("Poverkjeve2").Value) Then cboModell_Plass(1).SelectedIndex = rsModell.Fields("Poverkjeve2").Value
            If Not IsDBNull(rsModell.Fields("Poverkjeve3").Value) Then cboModell_Plass(2).SelectedIndex = rsModell.Fields("Poverkjeve3").Value
            If Not IsDBNull(rsModell.Fields("Punderkjeve1").Value) Then cboModell_Plass(3).SelectedIndex = rsModell.Fields("Punderkjeve1").Value
            If Not IsDBNull(rsModell.Fields("Punderkjeve2").Value) Then cboModell_Plass(4).SelectedIndex = rsModell.Fields("Punderkjeve2").Value
            If Not IsDBNull(rsModell.Fields("Punderkjeve3").Value) Then cboModell_Plass(5).SelectedIndex = rsModell.Fields("Punderkjeve3").Value
            If Not IsDBNull(rsModell.Fields("Poverkjeve4").Value) Then txtModell(6).Text = rsModell.Fields("Poverkjeve4").Value
            If Not IsDBNull(rsModell.Fields("Punderkjeve4").Value) Then txtModell(7).Text = rsModell.Fields("Punderkjeve4").Value
            If Not IsDBNull(rsModell.Fields("Annet").Value) Then txtModell(8).Text = rsModell.Fields("Annet").Value
            ' Columns Ovf0 to Ovf9 are assigned straight to CheckState, so a stored 0 becomes
            ' Unchecked and 1 becomes Checked.
            For i = 0 To 9
                chkModell_Ovf(i).CheckState = rsModell.Fields("Ovf" & i).Value
            Next i
            If Not IsDBNull(rsModell.Fields("TannRel0").Value) Then cboModell_TannRel(0).SelectedIndex = rsModell.Fields("TannRel0").Value
            If Not IsDBNull(rsModell.Fields("TannRel1").Value) Then cboModell_TannRel(1).SelectedIndex = rsModell.Fields("TannRel1").Value
            If Not IsDBNull(rsModell.Fields("TannRel2").Value) Then cboModell_TannRel(2).SelectedIndex = rsModell.Fields("TannRel2").Value
            If Not IsDBNull(rsModell.Fields("TannRel3").Value) Then cboModell_TannRel(3).SelectedIndex = rsModell.Fields("TannRel3").Value

            ' The same ID match as in the other loaders, run against this tab's date combo.
            DoNothing = True
            For i = 0 To cboDato(3).Items.Count - 1 'Velger riktig dato i comboen (Velger ikke index)
                cboDato(3).SelectedIndex = i
                If VB6.GetItemData(cboDato(3), i) = rsModell.Fields("ID").Value Then
                    DoNothing = False
                    Exit For
                End If
            Next i

        End If

    End Sub
    ''' <summary>
    ''' Loads the profile tab from kjoProfil and selects the matching entry in the date combo of tab
    ''' 5.
    ''' </summary>
    Private Sub Hent_Profil(ByRef ID As Integer)
        On Error Resume Next

        Dim i As Short
        If rsProfil IsNot Nothing AndAlso (rsProfil.State And ADODB.ObjectStateEnum.adStateOpen) <> 0 Then rsProfil.Close()
        rsProfil = New ADODB.Recordset
        rsProfil.Open("Select * From kjoProfil Where ID=" & ID, UpgradeSupport.AdoCon, 3, 3)

        If rsProfil.EOF = False Then
            ' Column names are built from the loop index, so Pro7 fills txtProfil(7). Null columns
            ' leave their box unchanged.
            For i = 0 To 19
                If Not IsDBNull(rsProfil.Fields("Pro" & i).Value) Then txtProfil(i).Text = rsProfil.Fields("Pro" & i).Value
            Next i
            ' Oppsum goes into the extra box after the twenty profile fields.
            If Not IsDBNull(rsProfil.Fields("Oppsum").Value) Then txtProfil(20).Text = rsProfil.Fields("Oppsum").Value

            DoNothing = True
            For i = 0 To cboDato(5).Items.Count - 1 'Velger riktig dato i comboen (Velger ikke index)
                cboDato(5).SelectedIndex = i
                If VB6.GetItemData(cboDato(5), i) = rsProfil.Fields("ID").Value Then
                    DoNothing = False
                    Exit For
                End If
            Next i

        End If

    End Sub
End Class
