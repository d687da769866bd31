Imports OPUS.BusinessLogic.Entities
Imports OPUS.BusinessLogic.Helpers
Imports OPUS.BusinessLogic.DA.ADO
Imports OPUS.Kassa
Imports OPUS.Data.Main
Imports OPUS.BusinessLogic.Interfaces
Imports OPUS.General
Imports OPUS.UI.General
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Public Class frmJrLinje
    Inherits OPUS.UI.General.frmBase

#Region "HSN_NYJRREG_09 - 行1-14"
    'INSERT STA
#End Region
    'INSERT END

    Private _referencePriceListLoaded As Boolean
#Region "TVR 2008 Refvisning Changes"
    'OPUS-2046 Storing dataset loaded whole in memory at selection at Treatment Plan, Make use respective stored procedures for information in DB call.
    Private dsReferencePriceList As DataSet
    'OPUS-2046 Change name, using typo in name.
#End Region

    'OPUS-2046 Change name, remove unneccessary coupling to ProKundType for SeTvr2008.

#Region "OPUS-2364 TVR 2009"

#End Region

    Private _coverageLockIdStatus As EeaIdStatus?
    Private _coverageLockDocuments As IList(Of EeaDocument)
    Private _coverageBannerShift As Integer

#Region "HSN_NYJRREG_02 - 行1-7"
#End Region
#Region "TVR 2008 Refvisning Changes"
    'OPUS-2046 Change name of frame for better reading of code.
    'OPUS-2437 Use a combo to be able to filter by this in SE reference pricelist.
#End Region

#Region "HSN_NYJRREG_02 - 行8-86"



    ' Keep the event handler handle to avoid compilation problems caused by design-time view of the form in the code editor of the IDE.
#End Region













#Region "HSN_NYJRREG_04 - 行1-5"
#End Region

#Region "TVR 2008 Refvisning Changes"
#End Region

#Region "TVR 2008 Refvisning Changes"
#End Region

End Class
