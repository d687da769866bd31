Partial Class frmIsTrygdSoknad
    Inherits OPUS.UI.General.frmBase

#Region "Private properties"
    ''' <summary>
    ''' The first two positions, ID and include, are read by index in TDBGrid_DoubleClick as
    ''' Columns(0) and Columns(1). Their order must match in all three layouts.
    ''' </summary>
    Private Enum Cols1 As Integer
        colID
        colInclude
        colStat
        colBehNr
        colDato
        colTann
        colTakstnr
        colTimesats
        colTidsforbruk
        colStykkpris
        colAntall
        colBehandling
        colHonorar
    End Enum

    Private Enum Cols2 As Integer
        colID
        colInclude
        colStat
        colBehNr
        colDato
        colBehandling
        colTakstnr
        colTimesats
        colTidsforbruk
        colStykkpris
        colAntall
        colMateriale
        colLabTekn
        colHonorar
    End Enum

    Private Enum Cols3 As Integer
        colID
        colInclude
        colStat
        colBehNr
        colDato
        colTann
        colTidsforbruk
        colTakstnr
        colBehandling
        colHonTakst
        colRefusjon
        colEgenandel
    End Enum
#End Region



    ''' <summary>
    ''' Joins items with commas and no spaces, for example {3, 7, 12} gives "3,7,12". An empty
    ''' collection gives "".
    ''' </summary>
    Private Function CSVFromCol(ByVal Col As Collection) As String
        Dim RetVal As String = ""
        Dim Item As Object
        Dim FørsteGang As Boolean
        For Each Item In Col
            ' The flag stays False until the first item is written, so no comma goes before it.
            If FørsteGang Then
                RetVal &= "," & CStr(Item)
            Else
                RetVal &= CStr(Item)
                FørsteGang = True
            End If
        Next
        Return RetVal
    End Function

    ''' <summary>
    ''' The collection key is CStr(ID), so each ID is held at most once. True adds the ID to the
    ''' exclusion list and False removes it.
    ''' </summary>
    Private Sub OppdaterIkkeTaMed(ByVal ID As Integer, ByVal Add_Renamed As Boolean)
        On Error GoTo ErrorHandler
        If Add_Renamed Then ' Legg til
            m_IkkeTaMed.Add(ID, CStr(ID))
        Else
            m_IkkeTaMed.Remove(CStr(ID))
        End If
        Exit Sub
ErrorHandler:
        Dim ErrorNumber As Integer = Err.Number
        Select Case ErrorNumber
            ' Adding an ID that is already present raises 457 and is ignored. Every other error,
            ' including removing an absent ID, is ignored too.
            Case 457 ' Elementnøkkelen er allerede i samlingen.
            Case Else
        End Select
        Exit Sub
    End Sub

End Class
