''' <summary>
''' Top-level container of the tooth graphic: a collection of clsGraphicToothRow objects, each
''' holding clsGraphicTooth objects, which in turn hold clsCoordinates keyed by examination. Rows
''' are added without a key, so Item and Remove work by 1-based position in insertion order. The
''' enums name the examination types and tooth states, and UpdateSelectedTooth fills every field of
''' a selected-tooth record in one call.
''' </summary>
<System.Runtime.InteropServices.ProgId("clsGraphicTeeth_NET.clsGraphicTeeth")> Public Class clsGraphicTeeth
	Implements System.Collections.IEnumerable
	'local variable to hold collection
	Private mCol As Collection
	
	''' <summary>
	''' Numbered from 1. Stored in SelectedTooth.intCExamineType and passed to UpdateSelectedTooth.
	''' </summary>
	Public Enum EnumExamineType
		opExPocket = 1
		opExPlaque = 2
		opExBleeding = 3
		opExRet = 4
		opExInv = 5
		opExAdvInv = 6
		opExMob = 7
		opExPLI = 8
		opExGI = 9
		opExStatus = 10
		opExSuppuration = 11
		opExSubCalculus = 12
		opExSupraCalculus = 13
		' frmPeriodontal.GetCurrentValue reads the supra calculus under this name: the value ParodGraph.EnumExamine
		' gives it (the two enums are converted by number).
		opExSupraCalculus2 = 14
	End Enum
	
	''' <summary>
	''' Used for SelectedTooth.enumCStatus. Because opNormal is 0, a new SelectedTooth starts in
	''' that state.
	''' </summary>
	Public Enum ToothStatusType
		opNormal = 0
		opExtraction = 1
		opMissing = 2 '' Tandstatus Agenesi (Not erupted)
		opRetained = 3 '' Rottad rot kvar (Retained)
	End Enum
	
	Public Function Add(ByRef objGraphicToothRow As clsGraphicToothRow) As clsGraphicToothRow
		' No key is given, so a row can only be found by its 1-based position.
		mCol.Add(objGraphicToothRow)
		Add = objGraphicToothRow
	End Function
	
	Default Public ReadOnly Property Item(ByVal vntIndexKey As Object) As clsGraphicToothRow
		Get
			Item = mCol.Item(vntIndexKey)
		End Get
	End Property
	
	Public ReadOnly Property Count As Integer
		Get
			Count = mCol.Count()
		End Get
	End Property
	
	''' <summary>
	''' Enumerates the rows in insertion order, which lets callers use For Each.
	''' </summary>
	Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
        GetEnumerator = mCol.GetEnumerator
	End Function
	
	Public Sub Remove(ByRef vntIndexKey As Object)
		mCol.Remove(vntIndexKey)
	End Sub
	
	
	Private Sub Class_Initialize_Renamed()
		mCol = New Collection
	End Sub
	
	Public Sub New()
		MyBase.New()
		Class_Initialize_Renamed()
	End Sub
	
	Private Sub Class_Terminate_Renamed()
		mCol = Nothing
	End Sub
	
	Protected Overrides Sub Finalize()
		Class_Terminate_Renamed()
		MyBase.Finalize()
	End Sub
	
	'' -----------------------------------------------------------------------
	'' Sub UpdateSelectedTooth
	'' -----------------------------------------------------------------------
	Public Sub UpdateSelectedTooth(ByRef Tooth As Object, ByRef opEnumStatus As ToothStatusType, ByRef intCell As Short, ByRef opEnumExType As EnumExamineType, ByRef intPLIGIPos As Short, ByRef intRow As Short, ByRef intToothNr As Short, ByRef sngX1 As Single, ByRef sngX2 As Single, ByRef sngX3 As Single, ByRef sngX4 As Single, ByRef sngY1 As Single, ByRef sngY2 As Single, ByRef strToothName As String)
		On Error GoTo ErrorHandler
		
		With Tooth
            .enumCStatus = opEnumStatus
            .intCCell = intCell
            .intCExamineType = opEnumExType
            .intCPLIGIPos = intPLIGIPos
            .intCRow = intRow
            .intCToothNr = intToothNr
            .sngCX1 = sngX1
            .sngCX2 = sngX2
            .sngCX3 = sngX3
            .sngCX4 = sngX4
            .sngCY1 = sngY1
            .sngCY2 = sngY2
            .strCToothName = strToothName
		End With
		
		Exit Sub
		
ErrorHandler: 
        ClassError("clsGraphicTeeth", "UpdateSelectedTooth", Err())
		
	End Sub
	
	''Structure declarations for properties of selected tooth
    Structure SelectedTooth
        Dim sngCX1 As Single
        Dim sngCX2 As Single
        Dim sngCX3 As Single
        Dim sngCX4 As Single
        Dim sngCY1 As Single
        Dim sngCY2 As Single
        Dim intCToothNr As Short
        Dim strCToothName As String
        Dim intCExamineType As EnumExamineType
        Dim intCRow As Short
        Dim intCCell As Short
        Dim intCPLIGIPos As Short
        Dim enumCStatus As ToothStatusType
    End Structure
End Class
