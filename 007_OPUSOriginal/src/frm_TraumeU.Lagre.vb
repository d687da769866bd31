' Moves examination data between this form, in-memory arrays and the TraumeU table, using the
' shared ADO recordset rs on the connection AdoCon. DefInstance hands out a single shared form
' instance and builds a new one when needed. ArrayToDisk takes the array slots 1 and 2 and writes
' them as two linked rows, keyed by pubWID, GLBPID and pubCID and joined through tmpID. Lagre
' packs the form's control arrays into the current row of rs but does not commit it. BlankFelter
' empties most of the input controls.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Partial Friend Class frm_TraumeU
    Inherits OPUS.UI.General.frmBase
    ' Lagre poster

    Public Shared Property DefInstance() As frm_TraumeU
        Set(ByVal Value As frm_TraumeU)
            m_vb6FormDefInstance = Value
        End Set
        Get
            ' The form is built lazily when none is held or the held one has been disposed, so Get
            ' never returns a disposed instance.
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                ' m_InitializingDefInstance is True only while this constructor runs and is reset
                ' right after it.
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frm_TraumeU
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
    End Property


    '**************************************************************************
    '  writes array data from array to disk
    '**************************************************************************
    Private Sub ArrayToDisk()
        ' Each call writes two rows, one per array slot. Row 1 is inserted first to get its
        ' generated ID, and row 2 is a new row whose RefID holds that ID, which links the pair.
        ' Both rows carry the same BID, PID and RID, and Side records the slot (1 or 2) that each
        ' row came from.
        Dim Index1 As Short
        ' Any failing step is skipped and the next one still runs. A failed read of the new ID
        ' therefore leaves tmpID at its previous value, with no error raised.
        On Error Resume Next

        For Index1 = 1 To 2
            If Index1 = 1 Then
                ' This first AddNew/Update stores only the key fields, so the database assigns the
                ' ID before the remaining fields are written.
                rs.AddNew()
                rs.Fields("BID").Value = pubWID
                rs.Fields("PID").Value = GLBPID
                rs.Fields("RID").Value = pubCID
                rs.Update()
                ' Takes the ID of the row just added from the recordset that added it.
                tmpID = rs.Fields("ID").Value

                If rs.State <> ADODB.ObjectStateEnum.adStateClosed Then rs.Close()
                ' Reopening rs on just that ID puts the new row under the cursor. The assignments
                ' below and the Update at the end of the loop then edit that row in place rather
                ' than adding another.
                rs.Open("Select * From TraumeU Where ID=" & tmpID, AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
            ElseIf Index1 = 2 Then
                If rs.State <> ADODB.ObjectStateEnum.adStateClosed Then rs.Close()
                ' The query on ID = -1 opens an updatable keyset on the table for AddNew. The row
                ' added here is the second of the pair.
                rs.Open("Select * From TraumeU where ID = -1;", AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
                rs.AddNew()
                rs.Fields("RefID").Value = tmpID
            End If
            rs.Fields("BID").Value = pubWID
            rs.Fields("PID").Value = GLBPID
            rs.Fields("RID").Value = pubCID
            rs.Fields("Side").Value = Index1

            ' The eight date elements of this slot are stored as text in the regional Short Date
            ' format.
            rs.Fields("Dato0").Value = VB6.Format(aDato0(Index1), "Short Date")
            rs.Fields("Dato1").Value = VB6.Format(aDato1(Index1), "Short Date")
            rs.Fields("Dato2").Value = VB6.Format(aDato2(Index1), "Short Date")
            rs.Fields("Dato3").Value = VB6.Format(aDato3(Index1), "Short Date")
            rs.Fields("Dato4").Value = VB6.Format(aDato4(Index1), "Short Date")
            rs.Fields("Dato5").Value = VB6.Format(aDato5(Index1), "Short Date")
            rs.Fields("Dato6").Value = VB6.Format(aDato6(Index1), "Short Date")
            rs.Fields("Dato7").Value = VB6.Format(aDato7(Index1), "Short Date")

            ' A text field is written only when the slot holds something. An empty element leaves
            ' the column as it is on the newly added row.
            If aTenner(Index1) <> "" Then
                rs.Fields("Tenner").Value = aTenner(Index1)
            End If
            If aLukasjon(Index1) <> "" Then
                rs.Fields("Lukasjon").Value = aLukasjon(Index1)
            End If
            If aSublukasjon(Index1) <> "" Then
                rs.Fields("Sublukasjon").Value = aSublukasjon(Index1)
            End If
            If aPerkusjon(Index1) <> "" Then
                rs.Fields("Perkusjon").Value = aPerkusjon(Index1)
            End If
            If aFarge(Index1) <> "" Then
                rs.Fields("Farge").Value = aFarge(Index1)
            End If
            If aSensibilitet(Index1) <> "" Then
                rs.Fields("Sensibilitet").Value = aSensibilitet(Index1)
            End If
            If aRontgen0(Index1) <> "" Then
                rs.Fields("Rontgen0").Value = aRontgen0(Index1)
            End If
            If aRontgen1(Index1) <> "" Then
                rs.Fields("Rontgen1").Value = aRontgen1(Index1)
            End If
            If aRontgen2(Index1) <> "" Then
                rs.Fields("Rontgen2").Value = aRontgen2(Index1)
            End If
            If aRontgen3(Index1) <> "" Then
                rs.Fields("Rontgen3").Value = aRontgen3(Index1)
            End If
            If aRontgen4(Index1) <> "" Then
                rs.Fields("Rontgen4").Value = aRontgen4(Index1)
            End If
            If aRontgen5(Index1) <> "" Then
                rs.Fields("Rontgen5").Value = aRontgen5(Index1)
            End If
            If aRontgen6(Index1) <> "" Then
                rs.Fields("Rontgen6").Value = aRontgen6(Index1)
            End If
            If aRontgen7(Index1) <> "" Then
                rs.Fields("Rontgen7").Value = aRontgen7(Index1)
            End If
            ' Company name, Dato8, Dato9 and YrkesSkade come from the form, not the arrays, and
            ' are stored on the side-1 row only. A date box that holds no valid date stores NULL.
            If Index1 = 1 Then
                If Me.txtFSelskap.Text <> "" Then rs.Fields("FSelskap").Value = txtFSelskap.Text
                If IsDate(Me.cboDato8.Value) Then
                    rs.Fields("Dato8").Value = VB6.Format(Me.cboDato8.Value, "Short Date")
                Else
                    rs.Fields("Dato8").Value = System.DBNull.Value
                End If
                If IsDate(Me.cboDato9.Value) Then
                    rs.Fields("Dato9").Value = VB6.Format(Me.cboDato9.Value, "Short Date")
                Else
                    rs.Fields("Dato9").Value = System.DBNull.Value
                End If
                ' An Indeterminate check state matches neither branch and leaves YrkesSkade unset.
                If Me.chkYrkesSkade.CheckState = System.Windows.Forms.CheckState.Checked Then
                    rs.Fields("YrkesSkade").Value = True
                ElseIf Me.chkYrkesSkade.CheckState = System.Windows.Forms.CheckState.Unchecked Then
                    rs.Fields("YrkesSkade").Value = False
                End If
            End If
            ' Dato stamps each row with the save time, and Update then commits the row. DoEvents
            ' lets the form process pending messages between the two writes.
            rs.Fields("Dato").Value = VB.Now
            rs.Update()
            System.Windows.Forms.Application.DoEvents()
        Next Index1

    End Sub

    ''' <summary>
    ''' Empties the 48 entries of each per-tooth control array, the eight Rontgen boxes and the date
    ''' combos Dato0 to Dato7. txtFSelskap, cboDato8, cboDato9 and chkYrkesSkade keep their
    ''' contents. When an index is missing from a control array, the error is skipped and clearing
    ''' continues.
    ''' </summary>
    Private Sub BlankFelter()
        Dim Index As Short
        On Error Resume Next

        For Index = 0 To 47
            Tann(Index).Text = ""
            Lukasjon(Index).Text = ""
            Sublukasjon(Index).Text = ""
            Perkusjon(Index).Text = ""
            Farge(Index).Text = ""
            Sensibilitet(Index).Text = ""
        Next Index
        txtRontgen.Item(0).Text = ""
        txtRontgen.Item(1).Text = ""
        txtRontgen.Item(2).Text = ""
        txtRontgen.Item(3).Text = ""
        txtRontgen.Item(4).Text = ""
        txtRontgen.Item(5).Text = ""
        txtRontgen.Item(6).Text = ""
        txtRontgen.Item(7).Text = ""
        cboDato0.Text = ""
        cboDato1.Text = ""
        cboDato2.Text = ""
        cboDato3.Text = ""
        cboDato4.Text = ""
        cboDato5.Text = ""
        cboDato6.Text = ""
        cboDato7.Text = ""

    End Sub

    '**************************************************************************
    '  writes form fields to rs buffer recordset
    '**************************************************************************
    Private Sub Lagre()
        ' Lagre only fills fields of the current row of rs and never calls Update, so the values
        ' stay pending until the caller commits or cancels them. The row that receives them
        ' depends on where rs was positioned before the call. Date values are copied raw, whereas
        ' ArrayToDisk formats them.
        Dim tmp As String
        Dim Index As Short

        On Error Resume Next

        rs.Fields("Dato0").Value = Me.cboDato0.Value
        rs.Fields("Dato1").Value = Me.cboDato1.Value
        rs.Fields("Dato2").Value = Me.cboDato2.Value
        rs.Fields("Dato3").Value = Me.cboDato3.Value
        rs.Fields("Dato4").Value = Me.cboDato4.Value
        rs.Fields("Dato5").Value = Me.cboDato5.Value
        rs.Fields("Dato6").Value = Me.cboDato6.Value
        rs.Fields("Dato7").Value = Me.cboDato7.Value
        rs.Fields("Dato8").Value = Me.cboDato8.Value
        rs.Fields("Dato9").Value = Me.cboDato9.Value

        tmp = ""
        ' The 48 boxes are packed into one fixed-width string with two characters per box. An
        ' empty box gives two spaces, one character is padded with a space, and two characters go
        ' in as typed. For example, boxes "1", "23" and "" give "1 23  ", and 48 such boxes make
        ' 96 characters. Text longer than two characters matches no case and adds nothing, which
        ' shifts every later box two places left.
        For Index = 0 To 47
            Select Case Len(Tann(Index).Text)
                Case 0
                    tmp = tmp & "  "
                Case 1
                    tmp = tmp & Tann(Index).Text & " "
                Case 2
                    tmp = tmp & Tann(Index).Text
            End Select
        Next Index
        ' tmp stays empty only when no box added anything, and in that case the stored column is
        ' left unchanged.
        If tmp <> "" Then rs.Fields("Tenner").Value = tmp
        tmp = ""
        ' The same two-character packing is repeated for the other five per-tooth arrays, each
        ' into its own column.
        For Index = 0 To 47
            Select Case Len(Lukasjon(Index).Text)
                Case 0
                    tmp = tmp & "  "
                Case 1
                    tmp = tmp & Lukasjon(Index).Text & " "
                Case 2
                    tmp = tmp & Lukasjon(Index).Text
            End Select
        Next Index
        If tmp <> "" Then rs.Fields("Lukasjon").Value = tmp
        tmp = ""
        For Index = 0 To 47
            Select Case Len(Sublukasjon(Index).Text)
                Case 0
                    tmp = tmp & "  "
                Case 1
                    tmp = tmp & Sublukasjon(Index).Text & " "
                Case 2
                    tmp = tmp & Sublukasjon(Index).Text
            End Select
        Next Index
        If tmp <> "" Then rs.Fields("Sublukasjon").Value = tmp
        tmp = ""
        For Index = 0 To 47
            Select Case Len(Perkusjon(Index).Text)
                Case 0
                    tmp = tmp & "  "
                Case 1
                    tmp = tmp & Perkusjon(Index).Text & " "
                Case 2
                    tmp = tmp & Perkusjon(Index).Text
            End Select
        Next Index
        If tmp <> "" Then rs.Fields("Perkusjon").Value = tmp
        tmp = ""
        For Index = 0 To 47
            Select Case Len(Farge(Index).Text)
                Case 0
                    tmp = tmp & "  "
                Case 1
                    tmp = tmp & Farge(Index).Text & " "
                Case 2
                    tmp = tmp & Farge(Index).Text
            End Select
        Next Index
        If tmp <> "" Then rs.Fields("Farge").Value = tmp
        tmp = ""
        For Index = 0 To 47
            Select Case Len(Sensibilitet(Index).Text)
                Case 0
                    tmp = tmp & "  "
                Case 1
                    tmp = tmp & Sensibilitet(Index).Text & " "
                Case 2
                    tmp = tmp & Sensibilitet(Index).Text
            End Select
        Next Index
        If tmp <> "" Then rs.Fields("Sensibilitet").Value = tmp
        ' The Rontgen texts and company name are written even when empty, unlike the packed
        ' fields, so blank boxes replace stored values with empty strings.
        rs.Fields("Rontgen0").Value = txtRontgen.Item(0).Text
        rs.Fields("Rontgen1").Value = txtRontgen.Item(1).Text
        rs.Fields("Rontgen2").Value = txtRontgen.Item(2).Text
        rs.Fields("Rontgen3").Value = txtRontgen.Item(3).Text
        rs.Fields("Rontgen4").Value = txtRontgen.Item(4).Text
        rs.Fields("Rontgen5").Value = txtRontgen.Item(5).Text
        rs.Fields("Rontgen6").Value = txtRontgen.Item(6).Text
        rs.Fields("Rontgen7").Value = txtRontgen.Item(7).Text

        rs.Fields("FSelskap").Value = txtFSelskap.Text
    End Sub

End Class
