#Region "IMPORTS"
Imports System.Data.SqlClient
Imports OPUS.BusinessLogic
Imports OPUS.Data.Main
Imports OPUS.Global
Imports OPUS.UI.General
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6.Support
#End Region

Partial Public Module modPrintOuts







  Private Sub PrintAppointments()
    ' Appointments print nothing here. Only GLBLong is reset.
    GLBLong = 0
  End Sub


  Private Sub PrintHealth()

  End Sub










  Public Sub PrintTechnicalScheme()
    Dim sSQL As String
    Dim rs As ADODB.Recordset


    sSQL = "SELECT RefTBID FROM Journal WHERE Kode IN (" & 32100 & ") AND PID = " & GLBPID
    rs = New ADODB.Recordset
    rs.Open(sSQL, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
    Dim FrmTecnic As New frm_Tekniker
    If rs.EOF = False Then
      While rs.EOF = False


        If (rs.Fields("RefTBID").Value <> 0) Then

          ' The form is set to Nothing after each print, and this check then builds a new one, so
          ' every record prints from a fresh form.
          If FrmTecnic Is Nothing Then FrmTecnic = New frm_Tekniker
          FrmTecnic.ID = rs.Fields("RefTBID").Value
          FrmTecnic.cmdPrint.PerformClick()

          FrmTecnic = Nothing
        End If

        rs.MoveNext()
      End While
    End If

    rs.Close()
    rs = Nothing
    GLBLong = 0
    GLBString = ""
  End Sub

  Private Sub PrintEpicrisisTrauma()
    Dim sSQL As String
    Dim rs As ADODB.Recordset
    Dim iRefTBID As Integer
    Dim iTraumeSID As Integer
    Dim bAutoPrint As Boolean
    sSQL = "SELECT RefTBID, T.SID AS TraumeSID FROM Journal AS J LEFT JOIN rptEndo AS T ON J.RefTBID = T.ID WHERE Kode IN (" & 22805 & ") AND J.PID = " & GLBPID
    rs = New ADODB.Recordset

    rs.Open(sSQL, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
    If rs.EOF = False Then
      While rs.EOF = False

        If (rs.Fields("RefTBID").Value <> 0) Then
          With rs.Fields("RefTBID")
            iRefTBID = .Value
            iTraumeSID = IkkeNull(rs.Fields("TraumeSID").Value)
            bAutoPrint = True
            PrintEndo(iRefTBID, iTraumeSID, bAutoPrint)
          End With
        End If

        rs.MoveNext()
      End While
    End If

    rs.Close()
    rs = Nothing
  End Sub

  Private Sub PrintEpicrisisEndo()
    Dim sSQL As String
    Dim rs As ADODB.Recordset

    sSQL = "SELECT RefTBID FROM Journal WHERE Kode IN (22801) AND PID = " & GLBPID
    rs = New ADODB.Recordset

    rs.Open(sSQL, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
    If rs.EOF = False Then
      While rs.EOF = False

        ' The default instance is cleared after each print, not reused across records.
        Dim FrmRptEndo As frm_rptEndo = frm_rptEndo.DefInstance

        FrmRptEndo.ID = rs.Fields("RefTBID").Value
        FrmRptEndo.cmdOK.PerformClick()

        frm_rptEndo.DefInstance = Nothing

        rs.MoveNext()
      End While
    End If

    rs.Close()
    rs = Nothing
    GLBLong = 0
    GLBEndoID = Nothing

  End Sub

  Public Sub PrintReferrals()

    Dim sSQL As String
    Dim rs As ADODB.Recordset
    sSQL = "SELECT Kode, RefTBID FROM Journal WHERE Kode IN (" & 22100 & ", " & 29399 & ") AND PID = " & GLBPID
    rs = New ADODB.Recordset
    rs.Open(sSQL, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
    If rs.EOF = False Then
      While rs.EOF = False
        Dim oHenvNy As New HenvNy
        ' Only code 29399 sets oKode. Rows with 22100 leave it at the value a new HenvNy starts
        ' with.
        If rs.Fields("kode").Value = CShort(29399) Then
          oHenvNy.oKode = 29399
        End If
        oHenvNy.ID = IkkeNullInteger(rs.Fields("RefTBID").Value)
        ' Each referral loads its data before its OK button is clicked, and each row gets its own
        ' HenvNy.
        oHenvNy.LoadInfo()
        oHenvNy.OKPB.PerformClick()
        oHenvNy = Nothing
        rs.MoveNext()
      End While
    End If

    rs.Close()
    rs = Nothing
    ' The shared globals are cleared after all referrals have printed.
    GLBLong = 0
    GLBString = ""

  End Sub


  Private Sub PrintTraumaSchemeCompleted()
    Dim sSQL As String
    Dim rs As ADODB.Recordset

    sSQL = "SELECT RefTBID FROM Journal WHERE Kode IN (" & 24401 & ") AND PID = " & GLBPID
    rs = New ADODB.Recordset
    rs.Open(sSQL, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
    If rs.EOF = False Then
      While rs.EOF = False

        If (rs.Fields("RefTBID").Value <> 0) Then

          Dim FrmTraumU As frm_TraumeU = frm_TraumeU.DefInstance

          FrmTraumU.ID = rs.Fields("RefTBID").Value
          FrmTraumU.cmdPrint.PerformClick()

          frm_TraumeU.DefInstance = Nothing
        End If

        rs.MoveNext()
      End While
    End If

    rs.Close()
    rs = Nothing

  End Sub

  Private Sub PrintTraumaSchemeDiagnosis()
    Dim sSQL As String
    Dim rs As ADODB.Recordset

    sSQL = "SELECT RefTBID FROM Journal WHERE Kode IN (" & 12101 & ") AND PID = " & GLBPID
    rs = New ADODB.Recordset
    rs.Open(sSQL, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
    If rs.EOF = False Then
      While rs.EOF = False

        If (rs.Fields("RefTBID").Value <> 0) Then

          Dim FrmTraumD As frm_TraumeD = frm_TraumeD.DefInstance

          FrmTraumD.ID = rs.Fields("RefTBID").Value
          FrmTraumD.cmdPrint.PerformClick()

          frm_TraumeD.DefInstance = Nothing
        End If

        rs.MoveNext()
      End While
    End If

    rs.Close()
    rs = Nothing

  End Sub

  Public Sub PrintTraumaScheme()
    PrintTraumaSchemeDiagnosis()
    PrintTraumaSchemeCompleted()

  End Sub
End Module
