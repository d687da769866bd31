' Lets the user pick a municipality by typing part of its code or name. Each edit to either search
' box runs GetSelection, which queries Postadresseregister and fills the list with fixed-width
' lines built by SetLine, with Kommunekode as each item's data. Selecting a row records SelectedID
' and SelectedName and shows the OK button. OK closes the form only when an ID is set, Cancel
' zeroes SelectedID first, and a double-click closes directly. DefInstance keeps one shared form
' and replaces it once it is disposed.
Option Strict Off
Option Explicit On

Friend Class frmSelect
	Inherits UI.General.frmBase

	''' <summary>
	''' Shared form returned by DefInstance; it is created again when it is Nothing or disposed.
	''' </summary>
	Private Shared m_vb6FormDefInstance As frmSelect
	''' <summary>
	''' True only while DefInstance is constructing a new form.
	''' </summary>
	Private Shared m_InitializingDefInstance As Boolean

	'Search for a Municipality
	Const PAGELENGTH As Short = 20
	
	''' <summary>
	''' Kommunekode of the selected row; 0 means nothing is chosen, and it is reset by every search
	''' and by Cancel.
	''' </summary>
	Public SelectedID As Integer
	Public SelectedName As String

	Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub

	Public Shared Property DefInstance() As frmSelect
		Get
			' A closed form is disposed, so the next access builds a fresh one rather than
			' returning the dead instance.
			If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
				m_InitializingDefInstance = True
				m_vb6FormDefInstance = New frmSelect()
				m_InitializingDefInstance = False
			End If
			DefInstance = m_vb6FormDefInstance
		End Get
		Set(ByVal Value As frmSelect)
			m_vb6FormDefInstance = Value
		End Set
	End Property

    ''' <summary>
    ''' With bClose True, closes the form only when a row is chosen; with False, rebuilds the query
    ''' from the two text boxes and refills the list.
    ''' </summary>
    Private Sub GetSelection(ByRef bClose As Boolean)
        Dim sSearch As String
        Dim SCriteriaID As String
        Dim SCriteriaName As String
        Dim strSQL As String = ""


        If bClose Then
            If SelectedID = 0 Then
                UI.General.UserMessage.ShowInformation(Me, "Du må velge en på listen først.")
                Exit Sub
            Else
                Me.Close()
            End If

            Exit Sub

        End If

        'Handle idcode
        If txtID.Text <> "" Then
            If Not IsNumeric(txtID.Text) Then
                UI.General.UserMessage.ShowWarning(Me, "Du kan bare angi tall i ID-felt")
                txtID.Text = ""
                Exit Sub
            Else
                ' Only text that passes IsNumeric reaches the LIKE pattern, with wC appended after
                ' the typed digits.
                SCriteriaID = " And ((Kommunekode) LIKE '" & txtID.Text & wC & "')"
            End If
        Else
            SCriteriaID = ""
        End If


        'handle Name
        If txtName.Text <> "" Then
            ' Single quotes are stripped so the name cannot end the SQL string literal early.
            SCriteriaName = " And ((Kommunenavn) LIKE '" & Replace(txtName.Text, "'", "") & wC & "')"
        Else
            SCriteriaName = ""
        End If


        'Type in some values in both fields and then push the search
        SelectedID = 0
        SelectedName = ""
        sSearch = SCriteriaID & SCriteriaName
        ' Both boxes empty gives no criteria, so the list is emptied and OK is hidden instead of
        ' running a query.
        If sSearch = "" Then
            'No input - clear the list and hide the "OK" button
            lstList.Items.Clear()
            cmdGet.Visible = False
            Exit Sub
        End If

        ' Each criterion starts with the 5-character " And ", so Mid from position 6 drops it; "
        ' And ((Kommunenavn) LIKE ..." becomes "((Kommunenavn) LIKE ...".
        If Microsoft.VisualBasic.Left(sSearch, 5) = " And " Then
            'If there are nothing before the search criteria, remove the "AND"
            'First two words have to be removed
            sSearch = Mid(sSearch, 6, Len(sSearch))
        End If

        'Build SQL statement
        strSQL = "SELECT DISTINCT " & _
                            "Kommunekode, Kommunenavn " & _
                     "FROM Postadresseregister " & _
                     "WHERE (" & sSearch & ") " & _
                     "ORDER BY Kommunekode;"

        'remove WHERE () if there are no search criteria
        Dim iPos As Short = InStr(1, strSQL, " WHERE ()")
        If iPos > 0 Then
            strSQL = Microsoft.VisualBasic.Left(strSQL, iPos) & Mid(strSQL, iPos + 9, Len(strSQL))
        End If

        Dim tblPostadresseregister As ADODB.Recordset = New ADODB.Recordset
        tblPostadresseregister.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        ' Client-side static, read-only recordset, only read forward to fill the list.
        tblPostadresseregister.Open(strSQL, UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
        Try

        lstList.Items.Clear()

        ' One list item per row: display text from SetLine, item data the raw Kommunekode, with
        ' both values passed through DataKonv.IkkeNull before formatting.
        Do While Not tblPostadresseregister.EOF
            lstList.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem(SetLine(DataKonv.IkkeNull(tblPostadresseregister.Fields("Kommunekode").Value), _
                                                                                              DataKonv.IkkeNull(tblPostadresseregister.Fields("KommuneNavn").Value)), _
                                                                                            tblPostadresseregister.Fields("Kommunekode").Value))
            tblPostadresseregister.MoveNext()
        Loop

        ' Selecting row 0 raises SelectedIndexChanged, which shows OK and records the first
        ' match's ID and name.
        If Microsoft.VisualBasic.Compatibility.VB6.Support.GetItemString(lstList, 0) <> "" Then
            lstList.SetSelected(0, True)
        End If

        Finally
        ' Closed only if still open, then released whether filling succeeded or not.
        If Not tblPostadresseregister.State = ADODB.ObjectStateEnum.adStateClosed Then tblPostadresseregister.Close()
        tblPostadresseregister = Nothing
        End Try

    End Sub
    ''' <summary>
    ''' Builds a fixed-width line for the monospaced list: code in 5 columns and name in 30, each
    ''' followed by 3 spaces, or ".. " if cut. "0301"/"Drabevik" gives a 41-character line.
    ''' </summary>
    Private Function SetLine(ByRef ID As String, ByRef Name_Renamed As String) As String
        ' Lager linjene i listen

        Dim tmpStr As String
        Dim NameLen As Short

        tmpStr = ""
        NameLen = 30

        ' The ID is padded or cut to 5 columns; "123456" gives "12345" followed by ".. " to mark
        ' the cut.
        tmpStr = tmpStr & Microsoft.VisualBasic.Left(ID, 5) & Space(5 - Len(Microsoft.VisualBasic.Left(ID, 5)))
        If Len(ID) <= 5 Then
            tmpStr = tmpStr & Space(3)
        Else
            tmpStr = tmpStr & ".. "
        End If

        ' The name is treated the same way at 30 columns; a 35-character name keeps its first 30
        ' characters plus ".. ".
        tmpStr = tmpStr & Microsoft.VisualBasic.Left(Name_Renamed, NameLen) & Space(NameLen - Len(Microsoft.VisualBasic.Left(Name_Renamed, NameLen)))
        If Len(Name_Renamed) <= NameLen Then
            tmpStr = tmpStr & Space(3)
        Else
            tmpStr = tmpStr & ".. "
        End If

        SetLine = tmpStr

    End Function

    Private Sub Avbryt_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Avbryt.Click
        ' Zeroing the ID is how a caller can tell the form was cancelled; SelectedName is left as
        ' it was.
        SelectedID = 0
        Me.Close()
    End Sub

    Private Sub frmSelect_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated

        txtName.Focus()

    End Sub

    Private Sub frmSelect_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Dim KeyCode As Short = eventArgs.KeyCode
        Dim Shift As Short = eventArgs.KeyData \ &H10000
        ' Only acts with two or more rows. Arrow keys are marked handled so the focused text box
        ' does not also move its caret.
        If lstList.Items.Count > 1 Then
            Select Case KeyCode
                Case 38 'Arrow up
                    eventArgs.Handled = True

                    If lstList.SelectedIndex > 0 Then
                        lstList.SelectedIndex = lstList.SelectedIndex - 1
                    End If
                Case 40 'Arrow down
                    eventArgs.Handled = True

                    If lstList.SelectedIndex < lstList.Items.Count - 1 Then
                        lstList.SelectedIndex = lstList.SelectedIndex + 1
                    End If
                Case 34 'Page Down
                    ' With 50 rows at index 35, 35 + 20 = 55 is not below 49, so the selection
                    ' goes to the last row, 49.
                    If lstList.SelectedIndex + PAGELENGTH < lstList.Items.Count - 1 Then
                        lstList.SelectedIndex = lstList.SelectedIndex + PAGELENGTH
                    Else
                        lstList.SelectedIndex = lstList.Items.Count - 1
                    End If
                Case 33 'Page Up
                    ' From index 25 the selection moves to 5; from 15, 15 - 20 is not above 0, so
                    ' it goes to 0.
                    If lstList.SelectedIndex - PAGELENGTH > 0 Then
                        lstList.SelectedIndex = lstList.SelectedIndex - PAGELENGTH
                    Else
                        lstList.SelectedIndex = 0
                    End If
                Case 35 'End
                    lstList.SelectedIndex = lstList.Items.Count - 1
                Case 36 'Home
                    lstList.SelectedIndex = 0

            End Select
        End If
        KeyCode = 0
    End Sub

    Private Sub frmSelect_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        ' Lets the form's KeyDown see navigation keys while a search box has focus.
        Me.KeyPreview = True
        ' Stays hidden until a row is selected.
        cmdGet.Visible = False

        ' Captions come from resources, some by name and some by number.
        Me.Text = UpgradeSupport.LoadResString("strSelectMunicipality")
        lblKriterier.Text = UpgradeSupport.LoadResString("strSelectMunicipalityCriteria")
        lblID.Text = UpgradeSupport.LoadResString(36)
        lbName.Text = UpgradeSupport.LoadResString(29)
        cmdGet.Text = UpgradeSupport.LoadResString(22)
        Avbryt.Text = UpgradeSupport.LoadResString(2)

    End Sub
    Private Sub cmdGet_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdGet.Click
        ' Goes through the check that refuses to close without a chosen ID.
        GetSelection(True)
    End Sub

    Private Sub lstList_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstList.SelectedIndexChanged
        cmdGet.Visible = True
        ' SelectedName takes the padded display line from SetLine, not the bare municipality name.
        SelectedID = Microsoft.VisualBasic.Compatibility.VB6.Support.GetItemData(lstList, lstList.SelectedIndex)
        SelectedName = lstList.Text

    End Sub

    Private Sub lstList_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstList.DoubleClick
        ' Closes without the ID check; the selection was already recorded when the row was
        ' selected.
        Me.Close()
    End Sub

    Private Sub txtName_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtName.TextChanged
        ' Clearing the ID box raises its own TextChanged, which searches once with only the name;
        ' this call then searches again, so at most one criterion applies.
        If txtName.Text <> "" Then txtID.Text = ""
        GetSelection(False)
    End Sub

    Private Sub txtID_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtID.TextChanged
        ' Mirror of the name handler: typing an ID clears the name, so only the ID criterion is
        ' used.
        If txtID.Text <> "" Then txtName.Text = ""
        GetSelection(False)
    End Sub
End Class
