Option Strict Off
Option Explicit On
' Enums that the Journal pieces use and no file holds, written from their callers (names and members as called).
Partial Public Class Journal

    ''' <summary>The marking colour SetColor gives the selected journal lines (Journal.17, Journal.11).</summary>
    Private Enum eColor
        None
        Red
        Green
        Blue
    End Enum

    ''' <summary>The answer of DoDeleteCardPaymentByPayTerminal (Journal.8): whether a card payment line may be deleted.</summary>
    Private Enum DeleteCardPaymentByPayTerminal
        none
        yesDelete
        noDoNotDelete
    End Enum

End Class
