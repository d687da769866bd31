Option Strict Off
Option Explicit On

Imports OPUS.Original
Imports ADODB
Imports OPUS.UI.General
Imports RALLAVIK.Original

Namespace Global.OPUS.Original
Partial Module mod_Print
	''' <summary>
	''' Each page kind maps to its own page code and form type in GetBarcode2.
	''' </summary>
	Private Enum PageType
		A
		B
		C
		D
	End Enum



	''' <summary>
	''' Five lines: employee name, company, address, postal code with city, and work phone.
	''' </summary>
	Private Function GetProviderText() As String
		Dim ls As String

		Dim c As OPUS.[Global].OpusGlobal
		c = OPUS.[Global].OpusGlobal.Instance()
		ls = c.ActiveEmployee.DisplayedTitleFirstNameLastName
		ls = ls & vbNewLine & c.ActiveBusiness.CompanyName
		ls = ls & vbNewLine & c.ActiveBusiness.Address1
		ls = ls & vbNewLine & c.ActiveBusiness.PostalCode & " " & c.ActiveBusiness.City
		ls = ls & vbNewLine & c.ActiveBusiness.PhoneWork

		Return ls
	End Function

	''' <summary>
	''' The result is ssn followed by a 6-digit page code and a 4-digit form type, so it is 10
	''' characters longer than ssn. PageType.D and any other value take the last branch.
	''' </summary>
	Private Function GetBarcode2(ByVal ssn As String, ByVal pageKind As PageType) As String
		Dim pCode As String
		Dim pFormType As String
		Select Case pageKind
			Case PageType.A
				pCode = "900011"
				pFormType = "1411"
			Case PageType.B
				pCode = "900012"
				pFormType = "2222"
			Case PageType.C
				pCode = "900013"
				pFormType = "3333"
			Case Else
				pCode = "900014"
				pFormType = "1412"
		End Select

		Return ssn & pCode & pFormType
	End Function
End Module
End Namespace
