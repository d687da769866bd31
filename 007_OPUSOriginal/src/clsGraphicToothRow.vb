''' <summary>
''' One row of teeth in the graphic: a ToothRow number and a collection of clsGraphicTooth objects
''' added without keys. Teeth are reached by 1-based position in insertion order through Item,
''' Remove and For Each, and the row itself is stored in clsGraphicTeeth.
''' </summary>
<System.Runtime.InteropServices.ProgId("clsGraphicToothRow_NET.clsGraphicToothRow")> Public Class clsGraphicToothRow
	Implements System.Collections.IEnumerable
	'local variable to hold collection
	Private mCol As Collection
	
	Private mvarToothRow As Short
	Public Property ToothRow() As Short
		Get
			ToothRow = mvarToothRow
		End Get
		Set(ByVal Value As Short)
			mvarToothRow = Value
		End Set
	End Property
	Default Public ReadOnly Property Item(ByVal vntIndexKey As Object) As clsGraphicTooth
		Get
            Item = DirectCast(mCol.Item(vntIndexKey), clsGraphicTooth)
		End Get
	End Property
	
	Public ReadOnly Property Count() As Integer
		Get
            Count = mCol.Count()
		End Get
	End Property
	
	Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
        GetEnumerator = mCol.GetEnumerator
	End Function
	
	
	Public Function Add(ByRef objGraphicTooth As clsGraphicTooth) As clsGraphicTooth
        ' No key is given, so the order of Add calls sets each tooth's position.
        mCol.Add(objGraphicTooth)
        Add = objGraphicTooth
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
		' Called only from Finalize. It drops the reference to the collection, not the teeth
		' themselves.
		mCol = Nothing
	End Sub
	
	Protected Overrides Sub Finalize()
		Class_Terminate_Renamed()
		MyBase.Finalize()
	End Sub
End Class
