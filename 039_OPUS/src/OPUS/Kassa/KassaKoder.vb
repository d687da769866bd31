' The Kod and account-type names that frmMain, frmAvstämning and frmRegistervård use.
' Values from the part's own code where it writes them as numbers: the
' reconciliation codes 7001-7005, the difference codes 10001-10005 and the counter-entry codes 8001-8005 as the
' other copy of frmAvstämning (frmAvstamning.Competing.vb) writes them, per payment method; account types as the Account rows
' the code inserts (3 revenue in Evlevan.Main, 4 costs in 070's OpusConvert, 1 and 2 the payment accounts
' frmRegistrera lists).

Namespace OPUS.Kassa

    Friend Class util
        ''' <summary>
        ''' Reconciliation Kod per payment method (frmAvstamning.Competing.vb: kontant 7001, betalkort 7002, cashkort 7003,
        ''' bankgiro 7004, postgiro 7005).
        ''' </summary>
        Public Enum PaymentType
            Cash = 7001
            AutoGiro = 7002
            CashCard = 7003
            BankGiro = 7004
            Giro = 7005
        End Enum
    End Class

    Friend Enum AvstamningsKonto
        Kassadifferens = 10001
        KassadifferensAutogiro = 10002
        KassadifferensCashkort = 10003
        KassadifferensBankgiro = 10004
        KassadifferensPostgiro = 10005
        Pluskassan = 8001
        Autogiro = 8002
        Cashkort = 8003
        Bankgiro = 8004
        Postgiro = 8005
    End Enum

    Friend Enum ButtonEnum
        avstamning = util.PaymentType.Cash
        avstamningsdifferensKontant = AvstamningsKonto.Kassadifferens
        AvstamningsDifferensBankgiro = AvstamningsKonto.KassadifferensBankgiro
        ' No code of the part writes a currency-difference row: values new.
        avstamningvalkursskillnadKONTANT = 15001
        avstamningvalkursskillnadBankgiro = 15004
    End Enum

    ''' <summary>
    ''' The codes frmMain lists for deposits and withdrawals outside Norway. No code of the part writes them: values new.
    ''' </summary>
    Friend Enum KontoKod
        AutoTransferIn = 16001
        WithdrawCash = 16002
        WithdrawAccount = 16003
        ReceiptCopy = 16004
        BuyCheck = 16005
    End Enum

    Friend Enum AccountTypeEnum
        None = 0
        Asset = 1
        Debt = 2
        Revenue = 3
        Expense = 4
    End Enum

End Namespace
