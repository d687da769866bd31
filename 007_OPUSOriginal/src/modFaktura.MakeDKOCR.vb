' Builds a payment line "+71< " or "+75< ", followed by an OCR reference, "+", the giro number and
' "<". When no reference is supplied, one is built from a prefix and the invoice number and ended
' with a weighted mod-10 check digit.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports OPUS.UI.General.SQL
Imports database = OPUS.UI.General.SQL.SQLHandler
Imports ActiveReports
Imports ActiveReports.Document
Imports Microsoft.VisualBasic.Compatibility.VB6
Imports OPUS.UI.General
Imports log4net

Partial Module modFaktura

    ''' <summary>
    ''' strGiro is returned to the caller without spaces and hyphens, and strOCRID is cut to five
    ''' characters when a reference is built.
    ''' </summary>
    Public Function MakeDKOCR(ByRef strOCRID As String, ByRef strFakt As String, ByRef strGiro As String, Optional ByRef strOCR As String = "", Optional ByVal InvoiceType As InvoiceDesignType = InvoiceDesignType.OpusDK71) As String
        Dim strDummy As String = ""
        Dim i As Short
        Dim intVekt As Short
        Dim intSum As Short
        Dim CTRL As Short
        Dim Multiplikator As String = ""

        ' Every design type except 75 yields "71".
        Select Case InvoiceType
            Case InvoiceDesignType.OpusDK75
                Multiplikator = "75"
                Exit Select
            Case Else
                Multiplikator = "71"
                Exit Select
        End Select

        strGiro = Replace(strGiro, " ", "")
        strGiro = Replace(strGiro, "-", "")
        If Len(strOCR) = 0 Then
            strOCRID = Left(strOCRID, 5)
            ' The five-character prefix plus the invoice number padded to nine digits (ten for
            ' type 75), e.g. "12345" & "000000042".
            strDummy = strOCRID & VB6.Format(strFakt, If(Multiplikator = "75", "0000000000", "000000000"))

            intVekt = 2

            ' From the rightmost digit, weights alternate 2,1; a two-digit product becomes its
            ' digit sum, e.g. 7*2=14 gives 5.
            For i = Len(strDummy) To 1 Step -1
                CTRL = Val(Mid(strDummy, i, 1))
                CTRL = CTRL * intVekt
                If Len(CStr(CTRL)) = 2 Then
                    CTRL = Val(Mid(CStr(CTRL), 1, 1)) + Val(Mid(CStr(CTRL), 2, 1))
                End If
                Select Case intVekt
                    Case 1
                        intVekt = 2
                    Case 2
                        intVekt = 1
                End Select
                intSum = intSum + Val(CStr(CTRL))
            Next

            ' A sum of 37 gives check digit 3; a sum of 40 gives 0.
            CTRL = CStr((10 - (intSum Mod 10)) Mod 10)
            MakeDKOCR = "+" & Multiplikator & "< " & strDummy & CTRL & "+" & strGiro & "<"
        Else
            ' A supplied reference is used as is, with no check digit added.
            MakeDKOCR = "+" & Multiplikator & "< " & strOCR & "+" & strGiro & "<"
        End If

    End Function

End Module
