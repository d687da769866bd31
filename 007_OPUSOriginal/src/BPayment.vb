' Holds one payment's OCR reference and amount as plain get/set properties, with no checks or
' conversion.
Option Strict Off
Option Explicit On
<System.Runtime.InteropServices.ProgId("BPayment_NET.BPayment")> Public Class BPayment
	
	' ************************************************************************************************
	' ** Dette er en mellomlagringsklasse for betalinger som ledd ved lagring til og fra autoleser
	' ************************************************************************************************
	
	Private mstrOCR As String
	Public Property OCR() As String
		Get
			OCR = mstrOCR
		End Get
		Set(ByVal Value As String)
			mstrOCR = Value
		End Set
	End Property
	
	''' <summary>
	''' A Double stores the amount in binary floating point, so decimal fractions such as cents may
	''' not be held exactly.
	''' </summary>
	Private mdblAmount As Double
	Public Property Amount() As Double
		Get
			Amount = mdblAmount
		End Get
		Set(ByVal Value As Double)
			mdblAmount = Value
		End Set
	End Property
	
	
End Class
