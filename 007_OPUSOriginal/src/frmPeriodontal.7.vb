Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports OPUS.Original.BPerios
Imports OPUS.Original.ReportClass
Imports OPUS.Original.ReportClass.clsReport
Imports OPUS.Original.Eclipse.Process
Imports SautinSoft

Partial Friend Class frmPeriodontal
    Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' Errors are skipped one statement at a time, so one bad tooth does not stop the rest.
    ''' </summary>
    Private Sub OverRideToothStatus()
        On Error Resume Next
        Dim intPerioIndex, intIndex As Short
        Dim intCount As Short
        Dim intPerioCounter, intToothCounter As Short
        Dim found As Boolean
        ' When there are no missing teeth, statuses are left as they are, so teeth marked missing
        ' earlier stay missing.
        If IfArrayEmpty(varMissingTeeth) > 0 Then
            With PerioCol
                intPerioIndex = .Count
                For intPerioCounter = 1 To intPerioIndex
                    With .Item(intPerioCounter)
                        intCount = .Count
                        For intToothCounter = 1 To intCount
                            found = False
                            With .Item(intToothCounter)
                                For intIndex = 0 To UBound(varMissingTeeth)
                                    If .ToothNr = varMissingTeeth(intIndex) Then
                                        found = True
                                        Exit For
                                    End If
                                Next intIndex
                                ' Every tooth in every examination is rewritten: listed teeth
                                ' become missing, and all others become normal, whatever status
                                ' they had.
                                If found Then
                                    .Status = BTooth.EnumToothStatus.opMissing
                                Else
                                    .Status = BTooth.EnumToothStatus.opNormal
                                End If
                            End With
                        Next intToothCounter
                    End With
                Next intPerioCounter
            End With
        End If
    End Sub
    ''' <summary>
    ''' The tab text is parsed as the examination date. Notes from 0 to 7 days old are locked only
    ''' if signed. Older or future dates are always locked. For example, 3 days old and unsigned is
    ''' editable, but 8 days old is locked.
    ''' </summary>
    Private Function IsNotesLocked() As Boolean
        IsNotesLocked = False
        Dim intDateDiff As Integer
        intDateDiff = DateDiff(Microsoft.VisualBasic.DateInterval.Day, CDate(TabStrip1.TabPages(intTabIndex).Text), Today)
        If (intDateDiff >= 0) And (intDateDiff <= 7) Then
            IsNotesLocked = IsSigned()
        Else
            IsNotesLocked = True
        End If
    End Function
    ''' <summary>
    ''' Same day window as IsNotesLocked, taken from the given date, and the deleted-record view
    ''' also locks.
    ''' </summary>
    Private Function IsNotesLocked2(ByRef dtmDate As Date) As Boolean
        IsNotesLocked2 = False
        Dim intDateDiff As Integer
        intDateDiff = DateDiff(Microsoft.VisualBasic.DateInterval.Day, dtmDate, Today)
        If (intDateDiff >= 0) And (intDateDiff <= 7) Then
            IsNotesLocked2 = IsSigned()
        Else
            IsNotesLocked2 = True
        End If
        If Not IsNotesLocked2 Then
            If objUOPeriodontal.ShowDeleted Then
                IsNotesLocked2 = True
            End If
        End If

    End Function
    Private Function IsSigned() As Boolean
        IsSigned = False
        With TabStrip1
            ' When the first tab's Tag is "-1", no signature lookup is made and the result is
            ' False, whichever tab is current.
            If Not .TabPages(0).Tag = "-1" Then
                If PerioCol.IsPerioSigned(.TabPages(intTabIndex).Tag, objUOPeriodontal.CustomerID) Then
                    IsSigned = True
                End If
            End If
        End With
    End Function
    ''' <summary>
    ''' Only an examination dated today can be edited, and then only while unsigned. Yesterday's
    ''' examination is locked even if unsigned. The deleted-record view always locks.
    ''' </summary>
    Private Function IsRegistrationLocked() As Boolean
        IsRegistrationLocked = False
        Dim intDateDiff As Integer
        intDateDiff = DateDiff(Microsoft.VisualBasic.DateInterval.Day, CDate(TabStrip1.TabPages(intTabIndex).Text), Today)
        If intDateDiff = 0 Then
            IsRegistrationLocked = IsSigned()
        Else
            IsRegistrationLocked = True
        End If
        If objUOPeriodontal.ShowDeleted Then
            IsRegistrationLocked = True
        End If
    End Function
    Private Sub VScroll1_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles VScroll1.Enter
        Call ParodSetFocus()
    End Sub
End Class
