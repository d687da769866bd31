' Each indexed group of check boxes on the form behaves like a set of option buttons. Checking one
' box clears its siblings, while unchecking leaves the others alone, so a group may end up with
' none checked. DefInstance hands out one shared form object and builds a new one when the old one
' is missing or disposed. Load first decides between the normal save mode and a print-only mode,
' then sizes arrSurface, calls getData and finally Translate. The save button array either saves,
' optionally prints and closes, or only prints and closes.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports OPUS.UI.General
Partial Friend Class frmDKDiagnostic
	Inherits OPUS.UI.General.frmBase

	''' <summary>
	''' Lazily creates the shared form the first time it is read, and again whenever the previous
	''' instance has been disposed, so callers always receive a form that can still be shown.
	''' </summary>
	Public Shared Property DefInstance() As frmDKDiagnostic
		Get
			If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
				' The flag is True only while the constructor call below is running, and it goes
				' back to False as soon as the constructor returns.
				m_InitializingDefInstance = True
				m_vb6FormDefInstance = New frmDKDiagnostic()
				m_InitializingDefInstance = False
			End If
			' Assigning to the property name sets the value the Get returns.
			DefInstance = m_vb6FormDefInstance
		End Get
		Set(ByVal Value As frmDKDiagnostic)
			' The new value replaces the shared instance without any check; storing Nothing makes
			' the next read construct a fresh form.
			m_vb6FormDefInstance = Value
		End Set
	End Property
	
	''' <summary>
	''' GetIndex turns the sender into its position in the chkArea control array. Unchecking a
	''' sibling fires this handler again for that sibling, but its new state is Unchecked, so the If
	''' fails and the chain stops after one level. For example, checking box 1 clears boxes 0 and 2,
	''' and their own events then do nothing.
	''' </summary>
	Private Sub chkArea_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkArea.CheckStateChanged
        Dim Index As Short = chkArea.GetIndex(eventSender)
		' Only a change to Checked does anything, so the user can clear the last checked box and
		' leave the whole group empty.
		If chkArea(Index).CheckState = System.Windows.Forms.CheckState.Checked Then
			' An index outside 0 to 2 matches no Case, so nothing is cleared.
			Select Case Index
				Case 0
                    chkArea(1).CheckState = System.Windows.Forms.CheckState.Unchecked
                    chkArea(2).CheckState = System.Windows.Forms.CheckState.Unchecked
				Case 1
                    chkArea(0).CheckState = System.Windows.Forms.CheckState.Unchecked
                    chkArea(2).CheckState = System.Windows.Forms.CheckState.Unchecked
				Case 2
                    chkArea(1).CheckState = System.Windows.Forms.CheckState.Unchecked
                    chkArea(0).CheckState = System.Windows.Forms.CheckState.Unchecked
			End Select
		End If
	End Sub
	
	''' <summary>
	''' Works the same way for a group of four boxes, so each case clears the other three. For
	''' example, checking index 2 clears 1, 0 and 3.
	''' </summary>
	Private Sub chkAttitude_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkAttitude.CheckStateChanged
        Dim Index As Short = chkAttitude.GetIndex(eventSender)
		If chkAttitude(Index).CheckState = System.Windows.Forms.CheckState.Checked Then
			Select Case Index
				Case 0
                    chkAttitude(1).CheckState = System.Windows.Forms.CheckState.Unchecked
                    chkAttitude(2).CheckState = System.Windows.Forms.CheckState.Unchecked
                    chkAttitude(3).CheckState = System.Windows.Forms.CheckState.Unchecked
				Case 1
                    chkAttitude(0).CheckState = System.Windows.Forms.CheckState.Unchecked
                    chkAttitude(2).CheckState = System.Windows.Forms.CheckState.Unchecked
                    chkAttitude(3).CheckState = System.Windows.Forms.CheckState.Unchecked
				Case 2
                    chkAttitude(1).CheckState = System.Windows.Forms.CheckState.Unchecked
                    chkAttitude(0).CheckState = System.Windows.Forms.CheckState.Unchecked
                    chkAttitude(3).CheckState = System.Windows.Forms.CheckState.Unchecked
				Case 3
                    chkAttitude(1).CheckState = System.Windows.Forms.CheckState.Unchecked
                    chkAttitude(0).CheckState = System.Windows.Forms.CheckState.Unchecked
                    chkAttitude(2).CheckState = System.Windows.Forms.CheckState.Unchecked
			End Select
		End If
	End Sub
	
	''' <summary>
	''' A two-box group that works as an either/or pair, where both boxes may still be left
	''' unchecked.
	''' </summary>
	Private Sub chkBidForhold_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkBidForhold.CheckStateChanged
        Dim Index As Short = chkBidForhold.GetIndex(eventSender)
		If chkBidForhold(Index).CheckState = System.Windows.Forms.CheckState.Checked Then
			Select Case Index
				Case 0
                    chkBidForhold(1).CheckState = System.Windows.Forms.CheckState.Unchecked
				Case 1
                    chkBidForhold(0).CheckState = System.Windows.Forms.CheckState.Unchecked
			End Select
		End If
	End Sub
	
	''' <summary>
	''' Keeps at most one of the three chkCommunic boxes checked, clearing the other two when one
	''' becomes Checked.
	''' </summary>
	Private Sub chkCommunic_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkCommunic.CheckStateChanged
        Dim Index As Short = chkCommunic.GetIndex(eventSender)
		If chkCommunic(Index).CheckState = System.Windows.Forms.CheckState.Checked Then
			Select Case Index
				Case 0
                    chkCommunic(1).CheckState = System.Windows.Forms.CheckState.Unchecked
                    chkCommunic(2).CheckState = System.Windows.Forms.CheckState.Unchecked
				Case 1
                    chkCommunic(0).CheckState = System.Windows.Forms.CheckState.Unchecked
                    chkCommunic(2).CheckState = System.Windows.Forms.CheckState.Unchecked
				Case 2
                    chkCommunic(1).CheckState = System.Windows.Forms.CheckState.Unchecked
                    chkCommunic(0).CheckState = System.Windows.Forms.CheckState.Unchecked
			End Select
		End If
	End Sub
	
	''' <summary>
	''' Two-box pair; checking either box clears the other one.
	''' </summary>
	Private Sub chkGenCond_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkGenCond.CheckStateChanged
        Dim Index As Short = chkGenCond.GetIndex(eventSender)
		If chkGenCond(Index).CheckState = System.Windows.Forms.CheckState.Checked Then
			Select Case Index
				Case 0
                    chkGenCond(1).CheckState = System.Windows.Forms.CheckState.Unchecked
				Case 1
                    chkGenCond(0).CheckState = System.Windows.Forms.CheckState.Unchecked
			End Select
		End If
	End Sub
	
	''' <summary>
	''' Same three-way exclusivity as chkArea, applied to the chkHygiene group.
	''' </summary>
	Private Sub chkHygiene_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkHygiene.CheckStateChanged
        Dim Index As Short = chkHygiene.GetIndex(eventSender)
		If chkHygiene(Index).CheckState = System.Windows.Forms.CheckState.Checked Then
			Select Case Index
				Case 0
                    chkHygiene(1).CheckState = System.Windows.Forms.CheckState.Unchecked
                    chkHygiene(2).CheckState = System.Windows.Forms.CheckState.Unchecked
				Case 1
                    chkHygiene(0).CheckState = System.Windows.Forms.CheckState.Unchecked
                    chkHygiene(2).CheckState = System.Windows.Forms.CheckState.Unchecked
				Case 2
                    chkHygiene(1).CheckState = System.Windows.Forms.CheckState.Unchecked
                    chkHygiene(0).CheckState = System.Windows.Forms.CheckState.Unchecked
			End Select
		End If
	End Sub
	
	''' <summary>
	''' Three-way exclusivity for chkKaries; an unchecked or out-of-range index changes nothing.
	''' </summary>
	Private Sub chkKaries_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkKaries.CheckStateChanged
        Dim Index As Short = chkKaries.GetIndex(eventSender)
		If chkKaries(Index).CheckState = System.Windows.Forms.CheckState.Checked Then
			Select Case Index
				Case 0
                    chkKaries(1).CheckState = System.Windows.Forms.CheckState.Unchecked
                    chkKaries(2).CheckState = System.Windows.Forms.CheckState.Unchecked
				Case 1
                    chkKaries(0).CheckState = System.Windows.Forms.CheckState.Unchecked
                    chkKaries(2).CheckState = System.Windows.Forms.CheckState.Unchecked
				Case 2
                    chkKaries(1).CheckState = System.Windows.Forms.CheckState.Unchecked
                    chkKaries(0).CheckState = System.Windows.Forms.CheckState.Unchecked
			End Select
		End If
	End Sub
	
	''' <summary>
	''' Three-way exclusivity for chkMedUse, following the same pattern as the other three-box
	''' groups.
	''' </summary>
	Private Sub chkMedUse_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkMedUse.CheckStateChanged
        Dim Index As Short = chkMedUse.GetIndex(eventSender)
		If chkMedUse(Index).CheckState = System.Windows.Forms.CheckState.Checked Then
			Select Case Index
				Case 0
                    chkMedUse(1).CheckState = System.Windows.Forms.CheckState.Unchecked
                    chkMedUse(2).CheckState = System.Windows.Forms.CheckState.Unchecked
				Case 1
                    chkMedUse(0).CheckState = System.Windows.Forms.CheckState.Unchecked
                    chkMedUse(2).CheckState = System.Windows.Forms.CheckState.Unchecked
				Case 2
                    chkMedUse(1).CheckState = System.Windows.Forms.CheckState.Unchecked
                    chkMedUse(0).CheckState = System.Windows.Forms.CheckState.Unchecked
			End Select
		End If
	End Sub
	
	''' <summary>
	''' Two-box pair; selecting index 0 clears index 1 and selecting index 1 clears index 0.
	''' </summary>
	Private Sub chkMuscle_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkMuscle.CheckStateChanged
        Dim Index As Short = chkMuscle.GetIndex(eventSender)
		If chkMuscle(Index).CheckState = System.Windows.Forms.CheckState.Checked Then
			Select Case Index
				Case 0
                    chkMuscle(1).CheckState = System.Windows.Forms.CheckState.Unchecked
				Case 1
                    chkMuscle(0).CheckState = System.Windows.Forms.CheckState.Unchecked
			End Select
		End If
	End Sub
	
	''' <summary>
	''' Four-box group like chkAttitude; checking any box clears the remaining three.
	''' </summary>
	Private Sub chkParod_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkParod.CheckStateChanged
        Dim Index As Short = chkParod.GetIndex(eventSender)
		If chkParod(Index).CheckState = System.Windows.Forms.CheckState.Checked Then
			Select Case Index
				Case 0
                    chkParod(1).CheckState = System.Windows.Forms.CheckState.Unchecked
                    chkParod(2).CheckState = System.Windows.Forms.CheckState.Unchecked
                    chkParod(3).CheckState = System.Windows.Forms.CheckState.Unchecked
				Case 1
                    chkParod(0).CheckState = System.Windows.Forms.CheckState.Unchecked
                    chkParod(2).CheckState = System.Windows.Forms.CheckState.Unchecked
                    chkParod(3).CheckState = System.Windows.Forms.CheckState.Unchecked
				Case 2
                    chkParod(1).CheckState = System.Windows.Forms.CheckState.Unchecked
                    chkParod(0).CheckState = System.Windows.Forms.CheckState.Unchecked
                    chkParod(3).CheckState = System.Windows.Forms.CheckState.Unchecked
				Case 3
                    chkParod(1).CheckState = System.Windows.Forms.CheckState.Unchecked
                    chkParod(0).CheckState = System.Windows.Forms.CheckState.Unchecked
                    chkParod(2).CheckState = System.Windows.Forms.CheckState.Unchecked
			End Select
		End If
	End Sub
	
	''' <summary>
	''' Two-box pair handled the same way as chkGenCond.
	''' </summary>
	Private Sub chkPatolog_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkPatolog.CheckStateChanged
        Dim Index As Short = chkPatolog.GetIndex(eventSender)
		If chkPatolog(Index).CheckState = System.Windows.Forms.CheckState.Checked Then
			Select Case Index
				Case 0
                    chkPatolog(1).CheckState = System.Windows.Forms.CheckState.Unchecked
				Case 1
                    chkPatolog(0).CheckState = System.Windows.Forms.CheckState.Unchecked
			End Select
		End If
	End Sub
	
	''' <summary>
	''' Two-box pair; the cleared sibling's own event exits at once because its state is Unchecked.
	''' </summary>
	Private Sub chkProtes_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkProtes.CheckStateChanged
        Dim Index As Short = chkProtes.GetIndex(eventSender)
		If chkProtes(Index).CheckState = System.Windows.Forms.CheckState.Checked Then
			Select Case Index
				Case 0
                    chkProtes(1).CheckState = System.Windows.Forms.CheckState.Unchecked
				Case 1
                    chkProtes(0).CheckState = System.Windows.Forms.CheckState.Unchecked
			End Select
		End If
	End Sub
	
	''' <summary>
	''' Three-way exclusivity for chkSoc.
	''' </summary>
	Private Sub chkSoc_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkSoc.CheckStateChanged
        Dim Index As Short = chkSoc.GetIndex(eventSender)
		If chkSoc(Index).CheckState = System.Windows.Forms.CheckState.Checked Then
			Select Case Index
				Case 0
                    chkSoc(1).CheckState = System.Windows.Forms.CheckState.Unchecked
                    chkSoc(2).CheckState = System.Windows.Forms.CheckState.Unchecked
				Case 1
                    chkSoc(0).CheckState = System.Windows.Forms.CheckState.Unchecked
                    chkSoc(2).CheckState = System.Windows.Forms.CheckState.Unchecked
				Case 2
                    chkSoc(1).CheckState = System.Windows.Forms.CheckState.Unchecked
                    chkSoc(0).CheckState = System.Windows.Forms.CheckState.Unchecked
			End Select
		End If
	End Sub
	
	''' <summary>
	''' Three-way exclusivity for chkTreat.
	''' </summary>
	Private Sub chkTreat_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkTreat.CheckStateChanged
        Dim Index As Short = chkTreat.GetIndex(eventSender)
		If chkTreat(Index).CheckState = System.Windows.Forms.CheckState.Checked Then
			Select Case Index
				Case 0
                    chkTreat(1).CheckState = System.Windows.Forms.CheckState.Unchecked
                    chkTreat(2).CheckState = System.Windows.Forms.CheckState.Unchecked
				Case 1
                    chkTreat(0).CheckState = System.Windows.Forms.CheckState.Unchecked
                    chkTreat(2).CheckState = System.Windows.Forms.CheckState.Unchecked
				Case 2
                    chkTreat(1).CheckState = System.Windows.Forms.CheckState.Unchecked
                    chkTreat(0).CheckState = System.Windows.Forms.CheckState.Unchecked
			End Select
		End If
	End Sub
	
	''' <summary>
	''' Three-way exclusivity for chkTreatLevel; a later change to the size of any group needs a
	''' matching change to the cases in its handler.
	''' </summary>
	Private Sub chkTreatLevel_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkTreatLevel.CheckStateChanged
        Dim Index As Short = chkTreatLevel.GetIndex(eventSender)
		If chkTreatLevel(Index).CheckState = System.Windows.Forms.CheckState.Checked Then
			Select Case Index
				Case 0
                    chkTreatLevel(1).CheckState = System.Windows.Forms.CheckState.Unchecked
                    chkTreatLevel(2).CheckState = System.Windows.Forms.CheckState.Unchecked
				Case 1
                    chkTreatLevel(0).CheckState = System.Windows.Forms.CheckState.Unchecked
                    chkTreatLevel(2).CheckState = System.Windows.Forms.CheckState.Unchecked
				Case 2
                    chkTreatLevel(1).CheckState = System.Windows.Forms.CheckState.Unchecked
                    chkTreatLevel(0).CheckState = System.Windows.Forms.CheckState.Unchecked
			End Select
		End If
	End Sub
	
	''' <summary>
	''' Closes the form without calling SaveData, so any edits are discarded.
	''' </summary>
	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		Me.Close()
	End Sub

	''' <summary>
	''' cmdSave is a control array: index 0 is the save button and index 1 is the print-only button
	''' shown when DontShowSave is set.
	''' </summary>
	Private Sub cmdSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSave.Click
		Dim Index As Short = cmdSave.GetIndex(eventSender)
		
        Select Case Index
            Case 0
                ' SaveData must return before printing or closing starts, so the printout is
                ' produced after the save step.
                SaveData()
                ' In save mode, printing happens only when the user has ticked chkPrint.
                If chkPrint.CheckState = System.Windows.Forms.CheckState.Checked Then
                    PrintDiagnostic()
                End If
                Me.Close()
            Case 1
                ' The print-only path never calls SaveData, which matches the locked controls set
                ' up in Load.
                PrintDiagnostic()
                Me.Close()
        End Select
	End Sub
	
	
	Private Sub frmDKDiagnostic_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		
		' In print-only mode the save button is swapped for the print button, chkPrint is hidden
		' because printing is now the only action, and the form's controls are locked against
		' editing.
		If DontShowSave Then
			cmdSave(0).Visible = False
			cmdSave(1).Visible = True
			chkPrint.Visible = False
			LockControlsInForm()
		End If
		
        ' ReDim without Preserve creates a fresh array of 89 rows (0 to 88) by 6 columns (0 to 5),
        ' because VB upper bounds are inclusive. It happens before getData, so anything getData
        ' writes into the array is not wiped afterwards.
        ReDim arrSurface(88, 5)
		
		getData()
		
		' Translate runs last, after the mode switch and the data load have finished.
		Translate()
	End Sub
End Class
