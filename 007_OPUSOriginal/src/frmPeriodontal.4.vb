Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmPeriodontal
	Inherits System.Windows.Forms.Form


	''' <summary>
	''' Returns the surface list for the registration type of the given examination. Types other
	''' than 2 and 4, including unexpected values, get the 6-point list.
	''' </summary>
	Private Sub GetNoOfEachUsedSurface(ByVal strPerioID As String, ByRef intNoOfSurfaces As Short, ByRef varArray() As Object)
		'**************************************************************************************************
		'* Description : Get No Of each used surface, and sets an array with the correct surfaces
		'*                according to the Periodontal Registration type.
		'* Arguments   : strPerioID          Periodontal ID
		'*               intNoOfSurfaces     No of total used surfaces
		'*               varArray()          Returnarray with all different surfaces
		'* Assumptions : None
		'* Returns     : Nothing
		'**************************************************************************************************
		On Error GoTo ErrorHandler

		' Based on type of registration, set up
		' number of surfaces
		Select Case PerioCol.Item(strPerioID).PType

			' D comes before M here, while the 2-point branch of ShowToothHistory reads M and L
			' directly and does not use this list.
			Case 2 ' 2 Points
				varArray = New Object() {EnumSurface.opD, EnumSurface.opM}
				intNoOfSurfaces = 2
			Case 4 ' 4 Points
				varArray = New Object() {EnumSurface.opD, EnumSurface.opB, EnumSurface.opL, EnumSurface.opM}
				intNoOfSurfaces = 4
			Case Else '6 point registration
				' This order sets the column order of rows 6 to 9 in the 6-point chart.
				varArray = New Object() {EnumSurface.opDB, EnumSurface.opB, EnumSurface.opMB, EnumSurface.opDL, EnumSurface.opL, EnumSurface.opML}
				intNoOfSurfaces = 6
		End Select

		Exit Sub
ErrorHandler:
		ShowMessage(Err, "GetNoOfEachUsedSurface")
	End Sub
End Class
