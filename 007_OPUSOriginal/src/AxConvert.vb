''' <summary>
''' Converts images and fonts in both directions between System.Drawing objects and the stdole OLE
''' picture and font types. AxHost's conversion helpers are protected shared members, so only a
''' subclass can reach them, and deriving from AxHost is what lets these public shared wrappers call
''' them. Each function calls one helper and casts the Object it returns to the wanted type. The
''' constructor only forwards its GUID string to AxHost, and none of the shared functions need an
''' instance.
''' </summary>
Friend Class AxConvert
	Inherits System.Windows.Forms.AxHost
	
	Public Sub New(ByVal pGUID As String)
		MyBase.New(pGUID)
	End Sub
	
	Public Shared Function ToOLE_Picture(ByVal i As System.Drawing.Image) As stdole.StdPicture
		Return CType(System.Windows.Forms.AxHost.GetIPictureFromPicture(i), stdole.StdPicture)
	End Function
	
	Public Shared Function ToOLE_IPictureDisp(ByVal i As System.Drawing.Image) As stdole.IPictureDisp
		Return CType(System.Windows.Forms.AxHost.GetIPictureDispFromPicture(i), stdole.IPictureDisp)
	End Function
	
	Public Shared Function ToOLE_Font(ByVal f As System.Drawing.Font) As stdole.StdFont
		Return CType(System.Windows.Forms.AxHost.GetIFontFromFont(f), stdole.StdFont)
	End Function
	
	Public Shared Function ToOLE_IFontDisp(ByVal f As System.Drawing.Font) As stdole.IFontDisp
		Return CType(System.Windows.Forms.AxHost.GetIFontDispFromFont(f), stdole.IFontDisp)
	End Function
	
	Public Shared Function FromOLE_Picture(ByVal p As stdole.StdPicture) As System.Drawing.Image
		Return CType(System.Windows.Forms.AxHost.GetPictureFromIPicture(p), System.Drawing.Image)
	End Function
	
	Public Shared Function FromOLE_IPictureDisp(ByRef p As stdole.IPictureDisp) As System.Drawing.Image
		Return CType(System.Windows.Forms.AxHost.GetPictureFromIPictureDisp(p), System.Drawing.Image)
	End Function
	
	Public Shared Function FromOLE_Font(ByVal f As stdole.StdFont) As System.Drawing.Font
		Return CType(System.Windows.Forms.AxHost.GetFontFromIFont(f), System.Drawing.Font)
	End Function
	
	Public Shared Function FromOLE_IFontDisp(ByVal f As stdole.IFontDisp) As System.Drawing.Font
		Return CType(System.Windows.Forms.AxHost.GetFontFromIFontDisp(f), System.Drawing.Font)
	End Function
End Class
