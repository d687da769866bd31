Imports OPUS.UI.General
Imports OPUS.UI.Main
Imports OPUS.Rome.Service
Imports System.ComponentModel
Imports System.Xml.XPath

Partial Friend Class Kostnadsoverslag
    Inherits OPUS.UI.General.frmBase

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblInsuranceStartValue2 As OPUS.UI.General.OpusLabel

#Region "Auto-generated variables"

    'Grid columns
    Private Const colID As Short = 0
    ''' <summary>
    ''' Grid columns 0 to 8 have fixed positions.
    ''' </summary>
    Private Const colTn As Short = 1
    Private Const colFlate As Short = 2
    Private Const colTakst As Short = 3
    Private Const colT As Short = 4
    Private Const colMin As Short = 5
    Private Const colAntal As Short = 6
    Private Const colTekst As Short = 7
    Private Const colInsurance1 As Short = 8

    Private ATBRowIndex As Short
    Private EstimatedCostRowIndex As Short

    Private selectedATBAmount As Integer

#End Region
#Region "Queries"
    ''' <summary>
    ''' Callers append their own conditions after the trailing space. The left join keeps journal
    ''' rows with no matching reference price, and their reference columns come back as NULL.
    ''' KodeSortOrder is 0 for Kode 1402 or 21000 and 1 for every other code. Casting Tekst to
    ''' varchar(8000) lets DISTINCT compare it, and any text beyond 8000 characters is cut off.
    ''' </summary>
    Private Const SwedishCostCalculationQuery1 As String = _
       "SELECT DISTINCT SeReferencePriceList.DiagnosisName, FKHon AS ReferencePrice, InsuranceSystem, ID," & _
       "TVR99,Kode, case when (Kode= 1402 or Kode = 21000) then 0 else 1 end as KodeSortOrder, RefHon, OrgKode, CodeX, Fordeling," & _
       "Debitering,FKHon,FKHon1,FKHon2,ForhojdErs,TakstID,TakstIDText,Tann,FL1,FL2,FL3,FL4,FL5,Takst,TidsDebTid," & _
       "Cast(Tekst as varchar(8000)) as Tekst,UtskTekst,RefHon,Hon,Dato,SUBID, MvaSats, Status " & _
       "From Journal left join SeReferencePricelist on SeReferencePriceList.DiagnosisCode = Journal.DiagnosisCode " & _
       "AND SeReferencePriceList.TreatmentCode = Journal.TakstID AND SeReferencePriceList.PriceList_GUID = Journal.InsuranceList_GUID "
#End Region

    ''' <summary>
    ''' The designer components are released only on an explicit Dispose, when Disposing is True.
    ''' The base form is disposed in every case.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(Disposing)
    End Sub

End Class
