' A dialog form whose constructor can record a shared default instance: the first one built while
' that registration is under way, or the first one when this form is the application's start-up
' type. HentTK looks up a row in the Pasient table by ID. Depending on the Egenandel flag, it
' either fills the name, address and postal labels and stores FKNr in sTKNr, or puts only the name
' into txtEgenandelTK.
Partial Friend Class frmTrygdRef
    Inherits UI.General.frmBase

#Region "Windows Form Designer generated code "
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents Frame5 As OPUS.UI.General.OpusGroupBox
    Public WithEvents txtEgenandelTK As OPUS.UI.General.OpusTextBox
    Public WithEvents cmdGet2 As OPUS.UI.General.OpusButton
    Public WithEvents txtEgenandelDato As OPUS.UI.General.OpusTextBox
    Public WithEvents Label13 As OPUS.UI.General.OpusLabel
    Public WithEvents Label14 As OPUS.UI.General.OpusLabel
    Public WithEvents Frame4 As OPUS.UI.General.OpusGroupBox
    Public WithEvents txtForrigeTannlege As OPUS.UI.General.OpusTextBox
    Public WithEvents chkStatus As OPUS.UI.General.OpusCheckBox
    Public WithEvents cmdGet3 As OPUS.UI.General.OpusButton
    Public WithEvents Frame3 As OPUS.UI.General.OpusGroupBox
    Public WithEvents Label21 As OPUS.UI.General.OpusLabel
    Public WithEvents Label22 As OPUS.UI.General.OpusLabel
    Public WithEvents lblTannlNavn As OPUS.UI.General.OpusLabel
    Public WithEvents lblTannlAdr As OPUS.UI.General.OpusLabel
    Public WithEvents lblTannlTel As OPUS.UI.General.OpusLabel
    Public WithEvents Label26 As OPUS.UI.General.OpusLabel
    Public WithEvents Frame2 As OPUS.UI.General.OpusGroupBox
    Public WithEvents cmdGetICD10 As OPUS.UI.General.OpusButton
    Public WithEvents txtICD10 As OPUS.UI.General.OpusTextBox
    Public WithEvents txtDiagnose As OPUS.UI.General.OpusTextBox
    Public WithEvents Label24 As OPUS.UI.General.OpusLabel
    Public WithEvents Label15 As OPUS.UI.General.OpusLabel
    Public WithEvents Label19 As OPUS.UI.General.OpusLabel
    Public WithEvents Label20 As OPUS.UI.General.OpusLabel
    Public WithEvents lblPasFnr As OPUS.UI.General.OpusLabel
    Public WithEvents lblPasKommune As OPUS.UI.General.OpusLabel
    Public WithEvents lblPasAdr As OPUS.UI.General.OpusLabel
    Public WithEvents lblPasNavn As OPUS.UI.General.OpusLabel
    Public WithEvents Label16 As OPUS.UI.General.OpusLabel
    Public WithEvents Label17 As OPUS.UI.General.OpusLabel
    Public WithEvents Frame1 As OPUS.UI.General.OpusGroupBox
    Public WithEvents RefLst As OPUS.UI.General.OpusListBox
    Public WithEvents DiagLst As OPUS.UI.General.OpusListBox
    Public WithEvents VDiagLst As OPUS.UI.General.OpusListBox

	Private Shared m_vb6FormDefInstance As frmTrygdRef
	Private Shared m_InitializingDefInstance As Boolean

	Public Sub New()
		MyBase.New()
		' Only the first qualifying instance becomes the default, and later instances leave it
		' unchanged.
		If m_vb6FormDefInstance Is Nothing Then
			If m_InitializingDefInstance Then
				m_vb6FormDefInstance = Me
			Else
				' EntryPoint is Nothing when the executing assembly has no entry point, and the
				' empty Catch swallows the resulting exception.
				Try 
					'For the start-up form, the first instance created is the default instance.
					If System.Reflection.Assembly.GetExecutingAssembly.EntryPoint.DeclaringType Is Me.GetType Then
						m_vb6FormDefInstance = Me
					End If
				Catch
				End Try
			End If
		End If
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		' Managed components are released only on an explicit Dispose, and the base class is
		' always called.
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
#End Region

    ''' <summary>
    ''' Filled from the FKNr column by HentTK, but only when Egenandel is False.
    ''' </summary>
    Private sTKNr As String
    Private dJrDato As Date

    Dim lngLength As Integer
    Dim arrGrid As Rome.Service.OPUSXarrayDB
    ''' <summary>
    ''' A one-shot switch for HentTK. It is reset to False only after a successful egenandel lookup,
    ''' so callers must set it before each such call.
    ''' </summary>
    Dim Egenandel As Boolean
    Public RefID As Integer
    Dim jrID As Integer
    Dim TKID As Integer

    Dim bAllowToChange As Boolean


	''' <summary>
	''' An ID of zero or less does nothing: there is no query, no message, and Egenandel keeps its
	''' value.
	''' </summary>
	Private Sub HentTK(ByRef ID As Integer)
		Dim RS As ADODB.Recordset
		
		RS = New ADODB.Recordset
		If ID > 0 Then
            ' The integer ID is concatenated into the SQL. A forward-only, read-only cursor is
            ' enough because only the first row is read.
            RS.Open("Select Navn,Adr1,Adr2,Postnr, FKNr from Pasient where ID=" & ID, AdoCon, _
                    ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

            If Not RS.EOF Then
                If Not Egenandel Then
                    sTKNr = DataKonv.IkkeNull(RS.Fields("FKNR").Value)
                    lnavn.Text = DataKonv.IkkeNull(RS.Fields("Navn").Value)
                    lAdr1.Text = DataKonv.IkkeNull(RS.Fields("Adr1").Value)
                    lAdr2.Text = DataKonv.IkkeNull(RS.Fields("Adr2").Value)
                    lPostnr.Text = DataKonv.IkkeNull(RS.Fields("Postnr").Value)
                    ' The post office name is looked up from the raw Postnr value, not the
                    ' IkkeNull-converted one.
                    lPoststed.Text = POST.FinnPoststed(RS.Fields("Postnr").Value)
                Else
                    txtEgenandelTK.Text = DataKonv.IkkeNull(RS.Fields("Navn").Value)
                    Egenandel = False
                End If
            Else
                ' If no patient has this ID, an error from resource string 3851 is shown, and
                ' Egenandel stays set.
                UserMessage.ShowError(Me, LoadResString(3851))
            End If
            ' The recordset is closed only inside the ID > 0 branch, because only there was it
            ' opened.
            RS.Close()
        End If
        RS = Nothing
	End Sub
End Class
