' Lets the user pick a municipality and then one or more school districts, and returns the choice
' through the public fields KommuneID and strArray. On load, SettKommune fills the municipality
' list. Each change of that selection makes SettKretser refill the district list, whose bracketed
' first entry stands for every district listed. OK, double-click and Cancel all close the form,
' and bValgt tells FormClosing whether VelgKrets ran; if it did not, KommuneID becomes -2.
Option Strict Off
Option Explicit On
Imports ADODB
Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Friend Class frmVelgKrets
	Inherits OPUS.UI.General.frmBase
	
  Public strArray As String = ""
  Const PAGELENGTH As Short = 20
  ''' <summary>
  ''' On load this holds the code to preselect. Afterwards it holds the chosen municipality code (or
  ''' 0) when the first district entry was picked, -1 when single districts were picked, or -2 when
  ''' nothing was chosen.
  ''' </summary>
  Public KommuneID As Integer
  ''' <summary>
  ''' Set only by VelgKrets and cleared in FormClosing, so only a real pick keeps KommuneID from
  ''' being overwritten with -2.
  ''' </summary>
  Private bValgt As Boolean
	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		
		KommuneID = -2
		Me.Close()
		
	End Sub
	
	Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
		
		VelgKrets()
		Me.Close()
		
	End Sub
	
	Private Sub VelgKrets()
		Dim i As Short
		Dim tmpString As String
		KommuneID = 0
		strArray = ""
		bValgt = True

		'Endring mhp å kunne velge flere kretser samtidig.
		If KretsLst.SelectedIndex = 0 Then
			KommuneID = VB6.GetItemData(KretsLst, KretsLst.SelectedIndex())
			tmpString = ""
			For j As Integer = 1 To KretsLst.Items.Count - 1
				strArray = strArray & tmpString & VB6.GetItemData(KretsLst, j)
				tmpString = ", "
			Next 
		Else
			' Joins the Nr of each selected district with ", ". If nothing is selected,
			' SelectedIndex is -1, so strArray stays empty while KommuneID is -1.
			KommuneID = -1 'Valgt en krets
			For i = 0 To KretsLst.Items.Count - 1
				If KretsLst.GetSelected(i) Then
					If strArray.Length = 0 Then
						strArray = VB6.GetItemData(KretsLst, i)
					Else
						strArray = strArray & ", " & VB6.GetItemData(KretsLst, i)
					End If
				End If
			Next
			
		End If

		
	End Sub
	
	Private Sub frmVelgKrets_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Translate()
		' Changing the municipality selection here fires SelectedIndexChanged, which fills the
		' district list.
		SettKommune(KommuneID)
	End Sub
	
	Private Sub SettKretser()
		On Error GoTo ERR_Renamed
		Dim ItemX As Integer
		Dim rs As ADODB.Recordset
		Dim tmpText As String
		
		With KretsLst
			.Items.Clear()
			' This entry carries the selected municipality's code, or 0 when the first
			' municipality entry is selected.
			.Items.Add(New VB6.ListBoxItem("[" & LoadResString(4666) & "]", VB6.GetItemData(KommuneLst, KommuneLst.SelectedIndex)))
			rs = New ADODB.Recordset
			rs.Open("SELECT DISTINCT Skolekretser.Nr, Skolekretser.Tekst AS Kretsnavn, Skolekretser.Kretskode, Skolekretser.Kommunekode, Postadresseregister.Kommunenavn FROM Skolekretser LEFT JOIN Postadresseregister ON (Skolekretser.Kommunekode = Postadresseregister.Kommunekode) ORDER BY Skolekretser.Kommunekode, Skolekretser.Kretskode", AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
			System.Windows.Forms.Application.DoEvents()
			
			Do Until rs.EOF
				' Rows with a null or non-positive Nr are skipped. The first municipality entry
				' lists every district; any other lists only districts with a matching
				' Kommunekode.
				If DataKonv.IkkeNullTall(rs.Fields("Nr").Value) > 0 Then
					If (KommuneLst.SelectedIndex = 0) Or (DataKonv.IkkeNullTall(rs.Fields("KommuneKode").Value) = VB6.GetItemData(KommuneLst, KommuneLst.SelectedIndex)) Then
						tmpText = DataKonv.IkkeNull(rs.Fields("Kretsnavn").Value)
						If Not IsDBNull(rs.Fields("KommuneNavn").Value) Then
                            tmpText = tmpText & ", " & rs.Fields("KommuneNavn").Value
						End If
						ItemX = .Items.Add(tmpText)
						VB6.SetItemData(KretsLst, ItemX, rs.Fields("Nr").Value)
					End If
				End If
				rs.MoveNext()
			Loop 
			rs.Close()
			rs = Nothing
			
			' Starts with the first entry picked, so OK without a choice returns the whole list.
			.SelectedIndex = 0
			
		End With
		Exit Sub
' Closes the recordset if it is still open, then reports the error.
ERR_Renamed: 
		If rs IsNot Nothing AndAlso (rs.State And ADODB.ObjectStateEnum.adStateOpen) <> 0 Then rs.Close()
		ErrMod.VisErr("frmVelgKrets, SettKretser")
		Err.Clear()
	End Sub
	
	Private Sub SettKommune(ByVal KommuneID As Integer)
		Dim ItemX As Short
		Dim tmpItem As Integer
		Dim rs As ADODB.Recordset
		
		On Error GoTo ERR_Renamed
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
		With KommuneLst
			.Items.Clear()
			.Items.Add(New VB6.ListBoxItem("[" & LoadResString(4666) & "]", 0))
			rs = New ADODB.Recordset
			rs.Open("SELECT DISTINCT Skolekretser.Kommunekode, Postadresseregister.Kommunenavn FROM Skolekretser LEFT JOIN Postadresseregister ON Skolekretser.Kommunekode LIKE Postadresseregister.Kommunekode ORDER BY Skolekretser.Kommunekode", AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
			System.Windows.Forms.Application.DoEvents()
			
			Do Until rs.EOF
				' A null or zero code gets a resource label with item data 0.
				If DataKonv.IkkeNullTall(rs.Fields("Kommunekode").Value) = 0 Then
					tmpItem = .Items.Add(LoadResString(5039))
					VB6.SetItemData(KommuneLst, tmpItem, 0)
				Else
					tmpItem = .Items.Add(rs.Fields("KommuneNavn").Value)
					VB6.SetItemData(KommuneLst, tmpItem, DataKonv.IkkeNullTall(rs.Fields("Kommunekode").Value))
				End If
				KommuneLst.SelectedValue = KommuneID
				rs.MoveNext()
			Loop 
			rs.Close()
			rs = Nothing
			
            ' ItemX is never assigned and stays 0, so the first entry ends up selected, which
            ' fills the districts.
            If .Items.Count > 0 Then .SelectedIndex = ItemX
		End With
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
		Exit Sub
ERR_Renamed: 
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
		If rs IsNot Nothing AndAlso (rs.State And ADODB.ObjectStateEnum.adStateOpen) <> 0 Then rs.Close()
		ErrMod.VisErr("frmVelgKrets, SettKommune")
		Err.Clear()
	End Sub
	
	Private Sub Translate()
		' A failed resource lookup leaves that caption unchanged and the remaining captions are
		' still set.
		On Error Resume Next
		
		Me.Text = LoadResString(5057)
		Me.cmdCancel.Text = LoadResString(2)
		Me.cmdOK.Text = LoadResString(3)
		Me.fraKommune.Text = LoadResString(5056)
		Me.fraKrets.Text = LoadResString(5057)
	End Sub

    Private Sub frmVelgKrets_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim Cancel As Boolean = eventArgs.Cancel
        Dim UnloadMode As System.Windows.Forms.CloseReason = eventArgs.CloseReason
        ' Closing by the window button also yields -2. The reset makes a reused instance start
        ' unpicked.
        If Not bValgt Then KommuneID = -2
        bValgt = False
        eventArgs.Cancel = Cancel
    End Sub

    Private Sub KommuneLst_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles KommuneLst.SelectedIndexChanged
        SettKretser()
    End Sub
    Private Sub KretsLst_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles KretsLst.DoubleClick
        VelgKrets()
        Me.Close()
    End Sub
  End Class
