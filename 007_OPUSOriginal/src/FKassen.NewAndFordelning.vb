Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Windows.Forms
Imports System.Math
Imports Microsoft.VisualBasic.Compatibility
Imports OPUS.UI.General

Imports OPUS.Ortodonti
Imports Rallavik.BusinessLogic
Imports Rallavik.ERecept
Imports OPUS.Global
Imports OPUS.Original.Lookup

Partial Friend Class FKassen
	Inherits OPUS.UI.General.frmBase

    Public WithEvents tchkSpesialist As VB6.CheckBoxArray
    Public WithEvents txtAb As VB6.TextBoxArray
	Public WithEvents cboEnd As UI.General.OpusDateTimePicker

    Private g_rs As New ADODB.Recordset
    Private d_rs As New ADODB.Recordset

    Public Sub New()
        MyBase.New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        'Added (copied from similar form)
        _opusSettings = New OPUS.Global.OpusSetting(False)
        _recordSettings = _opusSettings.GetSettingGroup(5000)

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub


    ''' <summary>
    ''' The item data of the selected distribution (read by frmTVR's intFordelning and optTVRType_CheckedChanged), the
    ''' same number GetFordelningForhojd maps.
    ''' </summary>
    Private Function GetFordelning() As Short
        Return VB6.GetItemData(cboFordelning, cboFordelning.SelectedIndex())
    End Function

    ''' <summary>
    ''' Maps the selected distribution to the Fordeling letter and the ForhojdErs flag written on
    ''' both journal rows.
    ''' </summary>
    Private Sub GetFordelningForhojd(ByRef strFordeling As String, ByRef bForHojd As Boolean)


        Select Case VB6.GetItemData(cboFordelning, cboFordelning.SelectedIndex())
            Case 1 'Faktura til pasient
                strFordeling = "N"
                bForHojd = False
            Case 2 'Preliminær faktura til pasient
                strFordeling = "P"
                bForHojd = False
            Case 3 'Faktura til forsikringsselskap
                strFordeling = "F"
                bForHojd = False
            ' Choice 4 sets nothing, so the caller's values stay as they are. From TVRDebitJournal
            ' that means an empty Fordeling and False.
            Case 4 'Annulleringsgebyr til pasient
            Case 5 'Pasient-del over 2 eller 6 måneder, fradrag beregnes fra Egen betaling for denne tjenesten
                strFordeling = "N"
                bForHojd = True
            Case 6 'Sett R83
                strFordeling = "Ä"
                bForHojd = False
            Case 7 'Avrunding
                strFordeling = "A"
                ' Rounding takes the flag from bForhojdErsAb rather than a fixed value.
                bForHojd = bForhojdErsAb

        End Select
    End Sub



    ''' <summary>
    ''' Links the patient's open journal lines, from GlbPasBehStartLinjeId on, to the invoice by
    ''' setting their TVRID to lFKID. Which lines qualify depends on the selected distribution.
    ''' </summary>
    Private Sub TVRUpdateJournalRecords(ByRef lFKID As Integer, Optional ByRef tmpADOCon As ADODB.Connection = Nothing)
        Dim sSQL As String = ""
        'UPGRADE_NOTE: rs was upgraded to rs_Renamed. Click for more: 'ms-help://MS.VSCC.v120/dv_commoner/local/redirect.htm?keyword="A9E4979A-37FA-4718-9994-97DD76ED70A7"'
        'UPGRADE_WARNING: Dim has a new behavior. Click for more: 'ms-help://MS.VSCC.v120/dv_commoner/local/redirect.htm?keyword="9B7D5ADD-D8FE-4819-A36C-6DEDAF088CC7"'
        Dim rs_Renamed As ADODB.Recordset

        ' Without a connection the updates run on the shared AdoCon, outside any transaction the
        ' caller holds.
        If Not VB.IsReference(tmpADOCon) Or tmpADOCon Is Nothing Then
            tmpADOCon = AdoCon
        End If

        '--- oppdaterer journallinjer som ikke har FKID
        '--- 9999 Tom linje, 2000 tekst (eks. tekst: Deres ref..:) 2000-begrensning for tekst kan være menlig. 
        'Denne linjen ble ikke fjernet ved start av denne TVR

        '--- Skal denne forkastes istedet eller? (vi får nye linjer på start av ny TVR)
        Select Case VB6.GetItemData(Me.cboFordelning, cboFordelning.SelectedIndex)

            ' For these choices, visible text lines with codes 2000 to 2300 are also linked to the
            ' invoice.
            Case 1, 5, 6 'Faktura til pasient - studentklinikken
                rs_Renamed = New ADODB.Recordset
                rs_Renamed.Open("Select * From Journal Where PID=" & GLBPID & " And RID=" & pubCID & " And Id>=" & GlbPasBehStartLinjeId & " And TVRID Is Null And Kode Between 2000 And 2300 And Skjult=0", tmpADOCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                If Not rs_Renamed.EOF Then
                    rs_Renamed.MoveFirst()
                    Do While Not rs_Renamed.EOF
                        rs_Renamed.Fields("TVRID").Value = lFKID
                        rs_Renamed.Update()
                        rs_Renamed.MoveNext()
                    Loop
                End If
                rs_Renamed.Close()
                rs_Renamed = Nothing

        End Select

        Select Case VB6.GetItemData(Me.cboFordelning, cboFordelning.SelectedIndex)
            Case 1 'Faktura til pasient
                ' Choices 1 and 5 select the same 'N' lines and split them on ForhojdErs: 1 takes
                ' ForhojdErs = 0 and 5 takes the rest.
                sSQL = "Select * From Journal where PID=" & GLBPID & " And RID=" & pubCID & " And Fordeling='N' And ID>=" & GlbPasBehStartLinjeId & "And TVRID Is Null And Skjult=0 And Kode Between 24000 And 29999 And not SBID is Null And TVR99 <> 0 And ForhojdErs=0 And (Not(TakstID = 97 OR TakstID = 98))"
            Case 2 'Preliminær faktura til pasient
                sSQL = "Select * From Journal where PID=" & GLBPID & " And RID=" & pubCID & " And Fordeling='P' And ID>=" & GlbPasBehStartLinjeId & "And TVRID Is Null  And Skjult=0 And Kode Between 24000 And 29999 And not SBID is Null And TVR99 <> 0 And (Not(TakstID = 97 OR TakstID = 98))"
            Case 3 'Faktura til forsikringsselskap
                sSQL = "Select * From Journal where PID=" & GLBPID & " And RID=" & pubCID & " And Fordeling='F' And ID>=" & GlbPasBehStartLinjeId & "And TVRID Is Null  And Skjult=0 And Kode Between 24000 And 29999 And not SBID is Null And TVR99 <> 0 And (Not(TakstID = 97 OR TakstID = 98))"
            Case 5 'Pasient-del over 2 eller 6 måneder, fradrag beregnes fra Egen betaling for denne tjenesten
                sSQL = "Select * From Journal where PID=" & GLBPID & " And RID=" & pubCID & " And Fordeling='N' And ID>=" & GlbPasBehStartLinjeId & "And TVRID Is Null  And Skjult=0 And Kode Between 24000 And 29999 And not SBID is Null And TVR99 <> 0 And ForhojdErs <> 0 And (Not(TakstID = 97 OR TakstID = 98))"
            ' Rounding lines, TakstID 97 or 98, are linked only under choice 7, whatever their
            ' Fordeling or Kode. Every other choice excludes them.
            Case 7 'Avrunding
                sSQL = "Select * From Journal where PID=" & GLBPID & " And RID=" & pubCID & " And ID>=" & GlbPasBehStartLinjeId & "  And TVRID Is Null  And Skjult=0 And not SBID is Null And TVR99 <> 0 And (TakstID = 97 OR TakstID = 98)"
            Case 6 'Sett R83
                sSQL = "Select * From Journal where PID=" & GLBPID & " And RID=" & pubCID & " And Fordeling='Ä' And ID>=" & GlbPasBehStartLinjeId & "And TVRID Is Null And Skjult=0 And Kode Between 24000 And 29999 And not SBID is Null And TVR99 <> 0 And ForhojdErs=0 And (Not(TakstID = 97 OR TakstID = 98))"

        End Select

        rs_Renamed = New ADODB.Recordset
        rs_Renamed.Open(sSQL, tmpADOCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        If Not rs_Renamed.EOF Then
            rs_Renamed.MoveFirst()
            Do While Not rs_Renamed.EOF
                rs_Renamed.Fields("TVRID").Value = lFKID
                rs_Renamed.Update()
                rs_Renamed.MoveNext()
            Loop
        End If
        rs_Renamed.Close()
        rs_Renamed = Nothing
    End Sub

End Class
