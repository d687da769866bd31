''' <summary>
''' One tooth of the graphic, with its number, name, status and horizontal placement and a
''' collection of clsCoordinates objects. Add stores each coordinates object under its examination
''' string. Item then finds it by that key or by 1-based position, so a tooth holds at most one
''' entry per examination.
''' </summary>
<System.Runtime.InteropServices.ProgId("clsGraphicTooth_NET.clsGraphicTooth")> Public Class clsGraphicTooth
	Implements System.Collections.IEnumerable
	Private mvarToothNumber As Short
	Private mvarToothName As String
	''' <summary>
	''' A plain Short; the code shown does not tie it to ToothStatusType.
	''' </summary>
	Private mvarStatus As Short
	Private mvarToothCellWidth As Single
	Private mvarToothBeginX As Single
	'local variable to hold collection
	Private mCol As Collection
	
	Public Property ToothName() As String
		Get
			ToothName = mvarToothName
		End Get
		Set(ByVal Value As String)
			mvarToothName = Value
		End Set
	End Property
	
	Public Property ToothBeginX() As Single
		Get
			ToothBeginX = mvarToothBeginX
		End Get
		Set(ByVal Value As Single)
			mvarToothBeginX = Value
		End Set
	End Property
	
	Public Property ToothCellWidth() As Single
		Get
			ToothCellWidth = mvarToothCellWidth
		End Get
		Set(ByVal Value As Single)
			mvarToothCellWidth = Value
		End Set
	End Property
	
	Public Property Status() As Short
		Get
			Status = mvarStatus
		End Get
		Set(ByVal Value As Short)
			mvarStatus = Value
		End Set
	End Property
	
	Public Property ToothNumber() As Short
		Get
			ToothNumber = mvarToothNumber
		End Get
		Set(ByVal Value As Short)
			mvarToothNumber = Value
		End Set
	End Property
	
    Default Public ReadOnly Property Item(ByVal vntIndexKey As Object) As clsCoordinates
		Get
            ' An unknown key or an out-of-range index raises an error from the collection.
            Item = DirectCast(mCol.Item(vntIndexKey), clsCoordinates)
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
	
	Private Sub Class_Initialize_Renamed()
		mCol = New Collection
	End Sub
	
	Public Sub New()
		MyBase.New()
		Class_Initialize_Renamed()
	End Sub
	
	Private Sub Class_Terminate_Renamed()
		mCol = Nothing
		' Runs only from Finalize, that is, when the garbage collector reclaims the object.
		mvarToothName = ""
	End Sub
	
	Protected Overrides Sub Finalize()
		Class_Terminate_Renamed()
		MyBase.Finalize()
	End Sub
	
    Public Function Add(ByRef objCoordinates As clsCoordinates, ByRef strExamine As String) As clsCoordinates
		
		' The key must be unique within this tooth. Adding the same examination string twice
		' raises an error, and the second object is not stored.
		mCol.Add(objCoordinates, strExamine)
		Add = objCoordinates
	End Function
	
	Public Sub Remove(ByRef vntIndexKey As Object)
		mCol.Remove(vntIndexKey)
	End Sub
End Class
