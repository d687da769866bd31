' Picks the accounts to show for this setup according to the country in _opusCountry, pairs each
' with its label text from ProjectResources, and passes both to AddColumnsForSieXml. The account
' array and the label table are built by two separate country checks, so they must be kept in step
' by hand. Norway gets HonRedGrpG and no Swish; every other country gets Swish and no HonRedGrpG.
' Both branches end up with 18 accounts and 18 labels.
Option Explicit On
Option Strict On

Imports OPUS.Main

Partial Public Class frmCfgAccLink
    Inherits OPUS.UI.General.frmBase


    ''' <summary>
    ''' Builds its result only in locals, so calling it more than once rebuilds the same inputs each
    ''' time.
    ''' </summary>
    Private Sub SetAccountsForBellaren()

        ' The array fixes which accounts are passed on and in what order; the hashtable below only
        ' supplies their labels.
        Dim accs As EconomiAccountInternNo()

        ' Norway's list puts HonRedGrpG between County and Outstanding. The other list drops it
        ' and puts Swish between Card and Post; the remaining 17 entries are shared and in the
        ' same order.
        If _opusCountry = OpusCountry.Norway Then
            accs = New EconomiAccountInternNo() { _
                EconomiAccountInternNo.DFacc_Fee, _
                EconomiAccountInternNo.DFacc_Technician, _
                EconomiAccountInternNo.DFacc_County, _
                EconomiAccountInternNo.DFacc_HonRedGrpG, _
                EconomiAccountInternNo.DFacc_Outstanding, _
                EconomiAccountInternNo.DFacc_Cash, _
                EconomiAccountInternNo.DFacc_Card, _
                EconomiAccountInternNo.DFacc_Post, _
                EconomiAccountInternNo.DFacc_Bank, _
                EconomiAccountInternNo.DFacc_Sales, _
                EconomiAccountInternNo.DFacc_Sales12, _
                EconomiAccountInternNo.DFacc_Sales25, _
                EconomiAccountInternNo.DFacc_Loss, _
                EconomiAccountInternNo.DFacc_Loss12, _
                EconomiAccountInternNo.DFacc_Loss25, _
                EconomiAccountInternNo.DFacc_Interest, _
                EconomiAccountInternNo.DFacc_FinanceInc, _
                EconomiAccountInternNo.DFacc_Discount _
                }

        Else
            accs = New EconomiAccountInternNo() { _
              EconomiAccountInternNo.DFacc_Fee, _
              EconomiAccountInternNo.DFacc_Technician, _
              EconomiAccountInternNo.DFacc_County, _
              EconomiAccountInternNo.DFacc_Outstanding, _
              EconomiAccountInternNo.DFacc_Cash, _
              EconomiAccountInternNo.DFacc_Card, _
              EconomiAccountInternNo.DFacc_Swish, _
              EconomiAccountInternNo.DFacc_Post, _
              EconomiAccountInternNo.DFacc_Bank, _
              EconomiAccountInternNo.DFacc_Sales, _
              EconomiAccountInternNo.DFacc_Sales12, _
              EconomiAccountInternNo.DFacc_Sales25, _
              EconomiAccountInternNo.DFacc_Loss, _
              EconomiAccountInternNo.DFacc_Loss12, _
              EconomiAccountInternNo.DFacc_Loss25, _
              EconomiAccountInternNo.DFacc_Interest, _
              EconomiAccountInternNo.DFacc_FinanceInc, _
              EconomiAccountInternNo.DFacc_Discount _
             }

        End If

        ' Keys are the enum values and values are the resource strings. Hashtable.Add throws
        ' ArgumentException on a repeated key, so each account may be added only once.
        Dim ht As New Hashtable

        ht.Add(EconomiAccountInternNo.DFacc_Fee, ProjectResources.ACCLINK_DF_Fee)
        ht.Add(EconomiAccountInternNo.DFacc_Technician, ProjectResources.ACCLINK_DF_Technician)
        ht.Add(EconomiAccountInternNo.DFacc_County, ProjectResources.ACCLINK_DF_County)
        ' This is the same condition as the array branch above, so HonRedGrpG gets a label exactly
        ' when it is in accs.
        If _opusCountry = OpusCountry.Norway Then
            ht.Add(EconomiAccountInternNo.DFacc_HonRedGrpG, ProjectResources.ACCLINK_DF_HonRedGrpG)
        End If
        ht.Add(EconomiAccountInternNo.DFacc_Outstanding, ProjectResources.ACCLINK_DF_Outstanding)
        ht.Add(EconomiAccountInternNo.DFacc_Cash, ProjectResources.ACCLINK_DF_Cash)
        ht.Add(EconomiAccountInternNo.DFacc_Card, ProjectResources.ACCLINK_DF_Card)
        If _opusCountry <> OpusCountry.Norway Then
            ' Swish is labelled for every country but Norway. Its text comes from FAKTKVIT_Swish, not from an
            ' ACCLINK_DF resource.
            ht.Add(EconomiAccountInternNo.DFacc_Swish, ProjectResources.FAKTKVIT_Swish)
        End If
        ht.Add(EconomiAccountInternNo.DFacc_Post, ProjectResources.ACCLINK_DF_Post)
        ht.Add(EconomiAccountInternNo.DFacc_Bank, ProjectResources.ACCLINK_DF_Bank)
        ht.Add(EconomiAccountInternNo.DFacc_Sales, ProjectResources.ACCLINK_DF_Sales)
        ht.Add(EconomiAccountInternNo.DFacc_Sales12, ProjectResources.ACCLINK_DF_Sales12)
        ht.Add(EconomiAccountInternNo.DFacc_Sales25, ProjectResources.ACCLINK_DF_Sales25)
        ht.Add(EconomiAccountInternNo.DFacc_Loss, ProjectResources.ACCLINK_DF_Loss)
        ht.Add(EconomiAccountInternNo.DFacc_Loss12, ProjectResources.ACCLINK_DF_Loss12)
        ht.Add(EconomiAccountInternNo.DFacc_Loss25, ProjectResources.ACCLINK_DF_Loss25)
        ht.Add(EconomiAccountInternNo.DFacc_Interest, ProjectResources.ACCLINK_DF_Interest)
        ht.Add(EconomiAccountInternNo.DFacc_FinanceInc, ProjectResources.ACCLINK_DF_FinanceInc)
        ht.Add(EconomiAccountInternNo.DFacc_Discount, ProjectResources.ACCLINK_DF_Discount)

        ' Any account added to accs without a matching ht.Add here has no label in the table.
        AddColumnsForSieXml(accs, ht)

    End Sub
End Class
