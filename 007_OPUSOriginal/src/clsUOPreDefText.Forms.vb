' Left out: members moved unchanged out of clsUOPreDefText.vb; they wait for the forms/reports frmPreDefText (issues 14, 15).
' Re-checked s7-T (with today's forms in): 3 wait, none compiles yet; first errors: Display2, Display ...: BC30002 Type 'frmPreDefText' is not defined.
Imports ADODB
Imports OPUS.UI.General

Partial Class clsUOPreDefText
    ''' <summary>
    ''' This builds the connection from the stored string instead of taking one from the caller.
    ''' </summary>
    Public Sub Display3(ByRef opEnumParentArea As EnumParentArea, ByRef opEnumCategory As EnumPreDefCategory, Optional ByRef lngEmployeeID As Integer = 0)
        On Error GoTo ErrMsg

        ' ADO rejects a new ConnectionString while the connection is open. That error jumps to
        ' ErrMsg, and the dialog is not shown.
        ADOCon.ConnectionString = (New ADODB.Connection).ConnectionString

        ' This is the string stored by IniConnection2 or the Con property. If neither ran, it is
        ' empty.
        ADOCon.ConnectionString = mstrCon

        mParentArea = opEnumParentArea
        mPreDefCategory = opEnumCategory
        '  referensbuggen 20120402
        'UPGRADE_WARNING: Konflikt bei Couplings-Eigenschaft mEmployeeID möglich. Klicken Sie hier für weitere Informationen: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="2EED02CB-5C0E-4DC1-AE94-4FAA3A30F51A"'
        If lngEmployeeID <> 0 Then mEmployeeID = lngEmployeeID


        Dim f As New frmPreDefText
        'UPGRADE_WARNING: Kopie von Objekt "Me" als Verweis und nicht als Wertparameter. Klicken Sie hier für weitere Informationen: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="DFCDE711-9694-47D7-9C50-45A99CD8E91E"'
        f.objUOPreDef = Me
        f.ShowDialog()

        Exit Sub

ErrMsg:
        ClassError("clsUOPreDefText", "Display2", Err)

    End Sub

    ''' <summary>
    ''' Unlike Display, this keeps the current ADOCon and database type, so they must already have
    ''' been set.
    ''' </summary>
    Public Sub Display2(ByRef opEnumParentArea As EnumParentArea, ByRef opEnumCategory As EnumPreDefCategory, ByRef LanguageID As Short, Optional ByRef lngEmployeeID As Integer = 0)
        On Error GoTo ErrMsg

        mParentArea = opEnumParentArea
        mPreDefCategory = opEnumCategory
        '  referensbuggen 20120402
        'UPGRADE_WARNING: Konflikt bei Couplings-Eigenschaft mEmployeeID möglich. Klicken Sie hier für weitere Informationen: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="2EED02CB-5C0E-4DC1-AE94-4FAA3A30F51A"'
        If lngEmployeeID <> 0 Then mEmployeeID = lngEmployeeID


        Dim f As New frmPreDefText
        'UPGRADE_WARNING: Kopie von Objekt "Me" als Verweis und nicht als Wertparameter. Klicken Sie hier für weitere Informationen: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="DFCDE711-9694-47D7-9C50-45A99CD8E91E"'
        f.objUOPreDef = Me
        f.ShowDialog()

        Exit Sub

ErrMsg:
        ClassError("clsUOPreDefText", "Display2", Err)

    End Sub

    ''' <summary>
    ''' The caller's connection replaces the one created in New, so both sides share one ADO object.
    ''' The database type comes from the caller here, not from InitiateConnection.
    ''' </summary>
    Public Sub Display(ByRef ADOConnection As Connection, ByRef opEnumDBType As EnumDBType, ByRef opEnumParentArea As EnumParentArea, ByRef opEnumCategory As EnumPreDefCategory, ByRef LanguageID As Short, Optional ByRef lngEmployeeID As Integer = 0)
        On Error GoTo ErrMsg

        mParentArea = opEnumParentArea
        mPreDefCategory = opEnumCategory
        'UPGRADE_WARNING: Konflikt bei Couplings-Eigenschaft mEmployeeID möglich. Klicken Sie hier für weitere Informationen: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="2EED02CB-5C0E-4DC1-AE94-4FAA3A30F51A"'
        If lngEmployeeID <> 0 Then mEmployeeID = lngEmployeeID
        'UPGRADE_WARNING: Kopie von Objekt ADOConnection als Verweis und nicht als Wertparameter. Klicken Sie hier für weitere Informationen: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="DFCDE711-9694-47D7-9C50-45A99CD8E91E"'
        ADOCon = ADOConnection
        mDBType = opEnumDBType

        ' All settings are stored before the form is created because the form reads them through
        ' objUOPreDef. ShowDialog blocks until the form closes.
        Dim f As New frmPreDefText
        'UPGRADE_WARNING: Kopie von Objekt "Me" als Verweis und nicht als Wertparameter. Klicken Sie hier für weitere Informationen: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="DFCDE711-9694-47D7-9C50-45A99CD8E91E"'
        f.objUOPreDef = Me
        f.ShowDialog()

        Exit Sub

ErrMsg:
        ClassError("clsUOPreDefText", "Display", Err)

    End Sub
End Class
