' Partial form class that shows one trauma record from an ADODB recordset and can clear it again.
' DefInstance and the constructor together keep one shared default form, created on demand and
' replaced once it is disposed. HentData copies the current row of rs into the text boxes, date
' controls and indexed control arrays, and Blank resets the same controls. rs must already be open
' and on a row before HentData runs, since nothing here opens or moves it. Both methods run under
' On Error Resume Next, so a failing assignment is skipped and the next line still runs.
Partial Friend Class frm_TraumeD
    Inherits OPUS.UI.General.frmBase

    ''' <summary>
    ''' Recordset that HentData reads from; this file only reads it, so whoever calls HentData must
    ''' first open it and place it on the wanted row.
    ''' </summary>
    Dim rs As New ADODB.Recordset

    Public Shared Property DefInstance() As frm_TraumeD
        Get
            ' A disposed form cannot be shown again, so a closed default form is rebuilt here
            ' instead of being returned.
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                ' The flag tells the constructor to register the new form as the default instance;
                ' it is cleared right after, so forms created elsewhere are not registered this
                ' way.
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frm_TraumeD()
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal value As frm_TraumeD)
            m_vb6FormDefInstance = value
        End Set
    End Property

    Public Sub New()
        MyBase.New()
        ' A form registers itself only when no default exists: either DefInstance is building it,
        ' or its type declares the assembly's entry point. In a library assembly EntryPoint is
        ' Nothing, so the check throws and the empty Catch lets construction continue.
        If m_vb6FormDefInstance Is Nothing Then
            If m_InitializingDefInstance Then
                m_vb6FormDefInstance = Me
            Else
                Try
                    If System.Reflection.Assembly.GetExecutingAssembly().EntryPoint.DeclaringType Is Me.GetType() Then
                        m_vb6FormDefInstance = Me
                    End If
                Catch
                End Try
            End If
        End If
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Every field is read through DataKonv.IkkeNull, so database nulls do not reach the controls.
    ''' Because errors are skipped, a missing column or a recordset at EOF leaves that control with
    ''' whatever it showed before, unless Blank has cleared it.
    ''' </summary>
    Private Sub HentData()
        On Error Resume Next
        TDato.Text = DataKonv.IkkeNull(rs.Fields("tDato").Value)
        TTenner.Text = DataKonv.IkkeNull(rs.Fields("TTenner").Value)
        ' The date controls take the converted value through Value, not Text; if a value is
        ' rejected, the error is skipped and the old date stays.
        NDato.Value = DataKonv.IkkeNull(rs.Fields("NDato").Value)
        NKlokke.Text = DataKonv.IkkeNull(rs.Fields("NKlokke").Value)
        NSkadested.Text = DataKonv.IkkeNull(rs.Fields("NSkadested").Value)
        NHendelse.Text = DataKonv.IkkeNull(rs.Fields("NHendelse").Value)
        FDato.Value = DataKonv.IkkeNull(rs.Fields("Fdato").Value)
        FTekst.Text = DataKonv.IkkeNull(rs.Fields("FTekst").Value)
        ETekst1.Text = DataKonv.IkkeNull(rs.Fields("ETekst1").Value)
        ETekst2.Text = DataKonv.IkkeNull(rs.Fields("ETekst2").Value)
        ' The column suffix always matches the control index, so Diagnose3 goes to dTekst(3); the
        ' same pattern holds for every numbered group below.
        dTekst(0).Text = DataKonv.IkkeNull(rs.Fields("Diagnose0").Value)
        dTekst(1).Text = DataKonv.IkkeNull(rs.Fields("Diagnose1").Value)
        dTekst(2).Text = DataKonv.IkkeNull(rs.Fields("Diagnose2").Value)
        dTekst(3).Text = DataKonv.IkkeNull(rs.Fields("Diagnose3").Value)
        dTekst(4).Text = DataKonv.IkkeNull(rs.Fields("Diagnose4").Value)
        dTekst(5).Text = DataKonv.IkkeNull(rs.Fields("Diagnose5").Value)
        Allmen.Text = DataKonv.IkkeNull(rs.Fields("Allmen").Value)
        Skader.Text = DataKonv.IkkeNull(rs.Fields("Skader").Value)
        Oklusjon.Text = DataKonv.IkkeNull(rs.Fields("Oklusjon").Value)
        BehKjOrt.Text = DataKonv.IkkeNull(rs.Fields("BehKjOrt").Value)
        Spesielle.Text = DataKonv.IkkeNull(rs.Fields("Spesiell").Value)
        BehPlan.Text = DataKonv.IkkeNull(rs.Fields("BehPlan").Value)

        '120205
        Tann(0).Text = GetToothName(DataKonv.IkkeNullTall(rs.Fields("Tenner0").Value))
        ' Tooth columns are read with IkkeNullTall as numbers and shown through GetToothName,
        ' unlike the other groups, which take the stored text as it is.
        Tann(1).Text = GetToothName(DataKonv.IkkeNullTall(rs.Fields("Tenner1").Value))
        Tann(2).Text = GetToothName(DataKonv.IkkeNullTall(rs.Fields("Tenner2").Value))
        Tann(3).Text = GetToothName(DataKonv.IkkeNullTall(rs.Fields("Tenner3").Value))
        Tann(4).Text = GetToothName(DataKonv.IkkeNullTall(rs.Fields("Tenner4").Value))
        Tann(5).Text = GetToothName(DataKonv.IkkeNullTall(rs.Fields("Tenner5").Value))
        ' Lukasjon, Sublukasjon, Perkusjon, Farge and Sensibilitet each hold six slots, 0 to 5,
        ' one per tooth row, matching the six Tann entries.
        Lukasjon(0).Text = DataKonv.IkkeNull(rs.Fields("Lukasjon0").Value)
        Lukasjon(1).Text = DataKonv.IkkeNull(rs.Fields("Lukasjon1").Value)
        Lukasjon(2).Text = DataKonv.IkkeNull(rs.Fields("Lukasjon2").Value)
        Lukasjon(3).Text = DataKonv.IkkeNull(rs.Fields("Lukasjon3").Value)
        Lukasjon(4).Text = DataKonv.IkkeNull(rs.Fields("Lukasjon4").Value)
        Lukasjon(5).Text = DataKonv.IkkeNull(rs.Fields("Lukasjon5").Value)
        Sublukasjon(0).Text = DataKonv.IkkeNull(rs.Fields("Sublukasjon0").Value)
        Sublukasjon(1).Text = DataKonv.IkkeNull(rs.Fields("Sublukasjon1").Value)
        Sublukasjon(2).Text = DataKonv.IkkeNull(rs.Fields("Sublukasjon2").Value)
        Sublukasjon(3).Text = DataKonv.IkkeNull(rs.Fields("Sublukasjon3").Value)
        Sublukasjon(4).Text = DataKonv.IkkeNull(rs.Fields("Sublukasjon4").Value)
        Sublukasjon(5).Text = DataKonv.IkkeNull(rs.Fields("Sublukasjon5").Value)
        Perkusjon(0).Text = DataKonv.IkkeNull(rs.Fields("Perkusjon0").Value)
        Perkusjon(1).Text = DataKonv.IkkeNull(rs.Fields("Perkusjon1").Value)
        Perkusjon(2).Text = DataKonv.IkkeNull(rs.Fields("Perkusjon2").Value)
        Perkusjon(3).Text = DataKonv.IkkeNull(rs.Fields("Perkusjon3").Value)
        Perkusjon(4).Text = DataKonv.IkkeNull(rs.Fields("Perkusjon4").Value)
        Perkusjon(5).Text = DataKonv.IkkeNull(rs.Fields("Perkusjon5").Value)
        Farge(0).Text = DataKonv.IkkeNull(rs.Fields("Farge0").Value)
        Farge(1).Text = DataKonv.IkkeNull(rs.Fields("Farge1").Value)
        Farge(2).Text = DataKonv.IkkeNull(rs.Fields("Farge2").Value)
        Farge(3).Text = DataKonv.IkkeNull(rs.Fields("Farge3").Value)
        Farge(4).Text = DataKonv.IkkeNull(rs.Fields("Farge4").Value)
        Farge(5).Text = DataKonv.IkkeNull(rs.Fields("Farge5").Value)
        Sensibilitet(0).Text = DataKonv.IkkeNull(rs.Fields("Sensibilitet0").Value)
        Sensibilitet(1).Text = DataKonv.IkkeNull(rs.Fields("Sensibilitet1").Value)
        Sensibilitet(2).Text = DataKonv.IkkeNull(rs.Fields("Sensibilitet2").Value)
        Sensibilitet(3).Text = DataKonv.IkkeNull(rs.Fields("Sensibilitet3").Value)
        Sensibilitet(4).Text = DataKonv.IkkeNull(rs.Fields("Sensibilitet4").Value)
        Sensibilitet(5).Text = DataKonv.IkkeNull(rs.Fields("Sensibilitet5").Value)
        UDato.Value = DataKonv.IkkeNull(rs.Fields("UDato").Value)
        Merknader.Text = DataKonv.IkkeNull(rs.Fields("Merknader").Value)
        RontgenFunn.Text = DataKonv.IkkeNull(rs.Fields("Rontgen").Value)
        pTekst(0).Text = DataKonv.IkkeNull(rs.Fields("Prognose0").Value)
        pTekst(1).Text = DataKonv.IkkeNull(rs.Fields("Prognose1").Value)
        pTekst(2).Text = DataKonv.IkkeNull(rs.Fields("Prognose2").Value)
        pTekst(3).Text = DataKonv.IkkeNull(rs.Fields("Prognose3").Value)
        pTekst(4).Text = DataKonv.IkkeNull(rs.Fields("Prognose4").Value)
        pTekst(5).Text = DataKonv.IkkeNull(rs.Fields("Prognose5").Value)
        ' cboP holds twelve status combos, PStatus0 to PStatus11, twice as many as the per-tooth
        ' groups; setting Text writes the stored string straight into each combo.
        cboP(0).Text = DataKonv.IkkeNull(rs.Fields("PStatus0").Value)
        cboP(1).Text = DataKonv.IkkeNull(rs.Fields("PStatus1").Value)
        cboP(2).Text = DataKonv.IkkeNull(rs.Fields("PStatus2").Value)
        cboP(3).Text = DataKonv.IkkeNull(rs.Fields("PStatus3").Value)
        cboP(4).Text = DataKonv.IkkeNull(rs.Fields("PStatus4").Value)
        cboP(5).Text = DataKonv.IkkeNull(rs.Fields("PStatus5").Value)
        cboP(6).Text = DataKonv.IkkeNull(rs.Fields("PStatus6").Value)
        cboP(7).Text = DataKonv.IkkeNull(rs.Fields("PStatus7").Value)
        cboP(8).Text = DataKonv.IkkeNull(rs.Fields("PStatus8").Value)
        cboP(9).Text = DataKonv.IkkeNull(rs.Fields("PStatus9").Value)
        cboP(10).Text = DataKonv.IkkeNull(rs.Fields("PStatus10").Value)
        cboP(11).Text = DataKonv.IkkeNull(rs.Fields("PStatus11").Value)

    End Sub

    ''' <summary>
    ''' Clears every control that HentData fills. A failing assignment is skipped, so one rejected
    ''' value does not stop the rest from being cleared.
    ''' </summary>
    Private Sub Blank()

        On Error Resume Next
        TDato.Text = ""
        TTenner.Text = ""
        ' If the date control does not accept an empty string, the error is skipped and the
        ' previous date stays shown.
        NDato.Value = ""
        NKlokke.Text = ""
        NSkadested.Text = ""
        NHendelse.Text = ""
        FDato.Value = ""
        FTekst.Text = ""
        ETekst1.Text = ""
        ETekst2.Text = ""
        Dim i As Integer
        For i = 0 To 5
            dTekst(i).Text = ""
        Next i
        Allmen.Text = ""
        Skader.Text = ""
        Oklusjon.Text = ""
        BehKjOrt.Text = ""
        Spesielle.Text = ""
        BehPlan.Text = ""
        ' One loop clears all seven six-slot arrays, using the same 0 to 5 range that HentData
        ' writes.
        For i = 0 To 5
            Tann(i).Text = ""
            Lukasjon(i).Text = ""
            Sublukasjon(i).Text = ""
            Perkusjon(i).Text = ""
            Farge(i).Text = ""
            Sensibilitet(i).Text = ""
            pTekst(i).Text = ""
        Next i
        UDato.Value = ""
        Merknader.Text = ""
        RontgenFunn.Text = ""
        ' The combos are reset to their first list entry rather than to empty text. A combo with
        ' an empty list raises an error here, which is skipped, so its old text stays.
        For i = 0 To 11
            cboP(i).SelectedIndex = 0
        Next i

    End Sub

End Class
