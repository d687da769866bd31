Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Partial Friend Class FKassen
	Inherits OPUS.UI.General.frmBase
	
	''' <summary>
	''' A blank or non-numeric box skips its field, so that field keeps whatever value rs already
	''' holds.
	''' </summary>
	Private Sub TVRSkrivDatabaseBunn99(ByRef rs As ADODB.Recordset)
		' The memo is copied without any check, so an empty box clears dMemo. Only the current row
		' of rs is changed, and nothing here calls Update, so the caller must save the row.
		rs.Fields("dMemo").Value = dOpplysninger.Item(1).Text
		
		' Each box maps to the field with the same index, e.g. P.Item(2) feeds p_2, and CDec
		' stores the text as a Decimal.
		If IsNumeric(P.Item(0).Text) Then
			rs.Fields("p_0").Value = CDec(P.Item(0).Text)
		End If
		If IsNumeric(P.Item(1).Text) Then
			rs.Fields("p_1").Value = CDec(P.Item(1).Text)
		End If
		If IsNumeric(P.Item(2).Text) Then
			rs.Fields("p_2").Value = CDec(P.Item(2).Text)
		End If
		If IsNumeric(P.Item(3).Text) Then
			rs.Fields("p_3").Value = CDec(P.Item(3).Text)
		End If
		' Only the first FK1 box is written.
		If IsNumeric(FK1.Item(0).Text) Then
			rs.Fields("FK1_0").Value = CDec(FK1.Item(0).Text)
		End If
		
		' FK2 boxes 0 to 4 fill FK2_0 to FK2_4 in order.
		If IsNumeric(FK2.Item(0).Text) Then
			rs.Fields("FK2_0").Value = CDec(FK2.Item(0).Text)
		End If
		If IsNumeric(FK2.Item(1).Text) Then
			rs.Fields("FK2_1").Value = CDec(FK2.Item(1).Text)
		End If
		If IsNumeric(FK2.Item(2).Text) Then
			rs.Fields("FK2_2").Value = CDec(FK2.Item(2).Text)
		End If
		If IsNumeric(FK2.Item(3).Text) Then
			rs.Fields("FK2_3").Value = CDec(FK2.Item(3).Text)
		End If
		If IsNumeric(FK2.Item(4).Text) Then
			rs.Fields("FK2_4").Value = CDec(FK2.Item(4).Text)
		End If
	End Sub
	
End Class
