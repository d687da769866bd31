Option Strict Off
Option Explicit On
' JOURNAL1's members that its pieces call and no file holds (issue 37), written from their callers.
Partial Public Module JOURNAL1

    ''' <summary>
    ''' The journal codes DeletePartialInvoice treats apart on a part invoice: an external settlement row (which owns
    ''' its own Betaling row) and an advance payment. The first commit gives them no number: the next free codes after
    ''' the payment rows (2000-2700; 2600 is the rounding row).
    ''' </summary>
    Public Const EKSTERN_AVREGNING As Short = 2800 ' new
    Public Const FORSKUDDSBETALING As Short = 2900 ' new

    ''' <summary>
    ''' The membership fee's main and three additional tariff codes (Journal.RevInfridd sums them with code 3200, the
    ''' fee, when a paid invoice is reopened). The first commit gives them no number: the codes following 3200.
    ''' </summary>
    Public Const PUB_HTARIF As Short = 3201 ' new
    Public Const PUB_TTARIF_1 As Short = 3202 ' new
    Public Const PUB_TTARIF_2 As Short = 3203 ' new
    Public Const PUB_TTARIF_3 As Short = 3204 ' new

End Module
