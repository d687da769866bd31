Option Strict Off
Option Explicit On
' Enums that the Journal pieces use (names and members as called).
Partial Public Class Journal

    ''' <summary>The marking colour SetColor gives the selected journal lines (Journal.MarkingAndMacros, Journal.ProcessJournalRow).</summary>
    Private Enum eColor
        None
        Red
        Green
        Blue
    End Enum

    ''' <summary>The answer of DoDeleteCardPaymentByPayTerminal (Journal.RefPriceAndLayout): whether a card payment line may be deleted.</summary>
    Private Enum DeleteCardPaymentByPayTerminal
        none
        yesDelete
        noDoNotDelete
    End Enum

    ''' <summary>The Norwegian e-prescription's state that eReseptStatus reads (EprescriptionNorway.ExternalPrescriptionStatus
    ''' of the journal row), whose icon ProcessJournalRow shows in the Files column (Journal.ProcessJournalRow). Each value is the number
    ''' of the icon the caller gives it (EPrescriptionNorway_status_1_er_ready_to_send ... _status_8_er_rf_status_T_seponering,
    ''' Numbers_9); the numbering is read from those names.</summary>
    ' new: no file holds this enum; its values are read from the icon numbers above.
    Private Enum eReseptRecStatus
        RD_ReadyToSend = 1
        RD_Sent = 2
        RD_Printed = 3
        RD_Faxed = 4
        RD_Phoned = 5
        RD_Unknown = 6
        RD_Local = 7
        R3_LocalReplaced = 8
        RD_Signed = 9
    End Enum

End Class
