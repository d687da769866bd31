' Handles menu, popup and keyboard events for the Journal form, and exports the current invoice to
' XML in several formats. Several menu handlers only store a numeric code in the shared GLBLong
' field. Each export reads FaktID, FaktHon and Dato from the current row of objJr.rs and asks
' DentalWebService.ExportReceiptsToFile for a DataSet. It then passes that DataSet to an XML
' generator and reports one of three outcomes to the user. CheckZoom keeps exactly one zoom item
' checked, and mnuZoom_Click later reads that item's name to get a zoom factor. The grid popup
' enables or disables row actions from the row's Kode and Status values and the user's
' permissions.
Imports ActiveReports
Imports ActiveReports.Export.Pdf
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinGrid
Imports Rallavik.ERecept
Imports OPUS.Data.Main
Imports OPUS.Data
Imports OPUS.Main
Imports OPUS.UI
Imports OPUS.UI.General
Imports OPUS.Global
Imports OPUS.Kassa
Imports OPUS.Data.Specialty
Imports System.IO

Imports OPUS.Helfo

Partial Public Class Journal
    Inherits OPUS.UI.General.frmBase

#Region "private declarations"

#End Region


    ''' <summary>
    ''' Each handler in this group does no work beyond writing a distinct code into GLBLong: 2
    ''' through 9 here, and 150 and 151 for the Helfo items further down.
    ''' </summary>
    Private Sub mnuChangeRefHon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuChangeRefHon.Click
        GLBLong = 2
    End Sub

    Private Sub mnuUpdateFKHon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUpdateFKHon.Click
        GLBLong = 3
    End Sub

    Private Sub mnuChangeBehDato_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuChangeBehDato.Click
        GLBLong = 4
    End Sub

    Private Sub mnuChangeSTB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuChangeSTB.Click
        GLBLong = 5
    End Sub

    Private Sub mEndreTK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mEndreTK.Click
        GLBLong = 6
    End Sub

    Private Sub mnuUpdateFKHon2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUpdateFKHon2.Click
        GLBLong = 7
    End Sub

    Private Sub mnuChangeToNormalHon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuChangeToNormalHon.Click
        GLBLong = 8
    End Sub

    Private Sub mnuChgToSpecRefPrice_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuChgToSpecRefPrice.Click
        GLBLong = 9
    End Sub


#Region "Export to file"

    ''' <summary>
    ''' Exports the invoice
    ''' </summary>
    Private Sub ExportToFile()
        ' The invoice number goes into the file name, is passed to the generator and appears in
        ' every message caption.
        Dim id As Integer = GetInvoiceID()
        Dim fileExtension As String = ".xml"

        ' Worked example: CompanyName "Demo", id 42, month 3 and day 5 give
        ' "Demo_Faktura_42_<year>0305.xml". Month and day are padded to two digits so the suffix
        ' always has the fixed yyyyMMdd width.
        SaveDialogExportFile.FileName = CType(OpusGlobal.Instance.ActiveBusiness, MainActor).CompanyName & "_Faktura_" & id.ToString() & "_" & DateTime.Now.Year().ToString() & DateTime.Now.Month().ToString().PadLeft(2, "0"c) & DateTime.Now.Day().ToString().PadLeft(2, "0"c) & fileExtension

        ' If the user cancels, nothing is fetched or written and no message is shown.
        Dim saveResult As DialogResult = SaveDialogExportFile.ShowDialog()
        If (saveResult.Equals(DialogResult.OK)) Then
            ' The last argument is False for this export, Galbera and Munter, and True for the
            ' Symfoni exports; keep it matched to the format being written.
            Dim data As DataSet = OpusGlobal.Instance.DentalWebService.ExportReceiptsToFile(DataKonv.IkkeNullTall(objJr.rs.Fields("FaktID").Value), DataKonv.IkkeNullTall(objJr.rs.Fields("FaktHon").Value), DataKonv.IkkeNullDato(objJr.rs.Fields("Dato").Value), False)
            ' After OK, the dialog's FileName holds the path the user confirmed rather than the
            ' preset name, so the generator writes to the chosen location.
            Dim XML As OPUS.General.Xml.InvoiceXMLGenerator = New OPUS.General.Xml.InvoiceXMLGenerator(data, SaveDialogExportFile.FileName, "OralCareV2", id, "OPUS.General.Xml.Schemas")

            ' Write is called through the OpusXmlGenerator base type. False means no valid file
            ' was produced. True can still come with recorded ErrorCodes.
            Dim result As Boolean = CType(XML, OPUS.General.Xml.OpusXmlGenerator).Write(False)

            ' There are three outcomes. A failure shows an error icon with the generator's errors.
            ' A file written with error codes shows an information box with a warning text and the
            ' list. A clean run shows a plain confirmation.
            If result.Equals(False) Then
                Windows.Forms.MessageBox.Show(XML.ErrorsAsString(), String.Format("Ett fel inträffade vid export av faktura nr. {0} ", id), MessageBoxButtons.OK, MessageBoxIcon.Error)
            ElseIf XML.ErrorCodes().Count > 0 Then
                Windows.Forms.MessageBox.Show("Fakturan har exporterats till fil men kan innehålla felaktig information. " & vbCrLf & "Kontrollera följande information." & vbCrLf & vbCrLf & XML.ErrorsAsString(), String.Format("Export av faktura nr. {0} ", id), MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                Windows.Forms.MessageBox.Show("Fakturan har exporterats till fil." & vbCrLf, String.Format("Export av faktura nr. {0} ", id), MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same flow as ExportToFile, but with the Galbera generator and the "GalberaInvoice" schema.
    ''' </summary>
    Private Sub ExportToFileGalbera()
        ' Only the generator class and the "GalberaInvoice" schema name differ from ExportToFile.
        ' The data fetch and the messages are identical.
        Dim id As Integer = GetInvoiceID()
        Dim fileExtension As String = ".xml"

        SaveDialogExportFile.FileName = CType(OpusGlobal.Instance.ActiveBusiness, MainActor).CompanyName & "_Faktura_" & id.ToString() & "_" & DateTime.Now.Year().ToString() & DateTime.Now.Month().ToString().PadLeft(2, "0"c) & DateTime.Now.Day().ToString().PadLeft(2, "0"c) & fileExtension

        Dim saveResult As DialogResult = SaveDialogExportFile.ShowDialog()
        If (saveResult.Equals(DialogResult.OK)) Then
            ' False is passed as the last argument, the same as in ExportToFile.
            Dim data As DataSet = OpusGlobal.Instance.DentalWebService.ExportReceiptsToFile(DataKonv.IkkeNullTall(objJr.rs.Fields("FaktID").Value), DataKonv.IkkeNullTall(objJr.rs.Fields("FaktHon").Value), DataKonv.IkkeNullDato(objJr.rs.Fields("Dato").Value), False)
            Dim XML As OPUS.General.Xml.GalberaInvoiceXMLGenerator = New OPUS.General.Xml.GalberaInvoiceXMLGenerator(data, SaveDialogExportFile.FileName, "GalberaInvoice", id, "OPUS.General.Xml.Schemas")

            Dim result As Boolean = CType(XML, OPUS.General.Xml.OpusXmlGenerator).Write(False)

            If result.Equals(False) Then
                Windows.Forms.MessageBox.Show(XML.ErrorsAsString(), String.Format("Ett fel inträffade vid export av faktura nr. {0} ", id), MessageBoxButtons.OK, MessageBoxIcon.Error)
            ElseIf XML.ErrorCodes().Count > 0 Then
                Windows.Forms.MessageBox.Show("Fakturan har exporterats till fil men kan innehålla felaktig information. " & vbCrLf & "Kontrollera följande information." & vbCrLf & vbCrLf & XML.ErrorsAsString(), String.Format("Export av faktura nr. {0} ", id), MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                Windows.Forms.MessageBox.Show("Fakturan har exporterats till fil." & vbCrLf, String.Format("Export av faktura nr. {0} ", id), MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Exports the invoice to XML file, SYMFONI format.
    ''' </summary>
    Private Sub ExportToFileSymfoni()

        Dim id As Integer = GetInvoiceID()
        ' GetDefaultExportFileName returns the same name as the inline expression used in
        ' ExportToFile, so a Symfoni export of the same invoice on the same day gets an identical
        ' name.
        SaveDialogExportFile.FileName = GetDefaultExportFileName(id)

        Dim saveResult As DialogResult = SaveDialogExportFile.ShowDialog()

        If (saveResult.Equals(DialogResult.OK)) Then

            Dim DTSymfoni2Format As String

            ' The county setting IncludeHsaID chooses between the V2 and the plain Symfoni schema
            ' name. Both schemas go to the same generator class.
            If _opusGlobal.ActiveCustomer.CountySetting.IncludeHsaID Then
                DTSymfoni2Format = "SymfoniInvoiceV2"
            Else
                DTSymfoni2Format = "SymfoniInvoice"
            End If

            ' Every Symfoni variant passes True as the last argument, unlike ExportToFile,
            ' ExportToFileGalbera and ExportToFileMunter.
            Dim data As DataSet = OpusGlobal.Instance.DentalWebService.ExportReceiptsToFile(DataKonv.IkkeNullTall(objJr.rs.Fields("FaktID").Value), DataKonv.IkkeNullTall(objJr.rs.Fields("FaktHon").Value), DataKonv.IkkeNullDato(objJr.rs.Fields("Dato").Value), True)
            Dim XML As OPUS.General.Xml.SymfoniInvoiceXMLGenerator = New OPUS.General.Xml.SymfoniInvoiceXMLGenerator(data, SaveDialogExportFile.FileName, DTSymfoni2Format, id, "OPUS.General.Xml.Schemas")

            Dim result As Boolean = CType(XML, OPUS.General.Xml.OpusXmlGenerator).Write(False)

            ' In the warning case this method shows only the error list, without the explanatory
            ' prefix that ExportToFile adds.
            If result.Equals(False) Then
                ' An error occured when generating the XML file due to a programming error. Inform the user of the error details...
                Windows.Forms.MessageBox.Show(XML.ErrorsAsString(), String.Format("Ett fel inträffade vid export av faktura nr. {0} ", id), MessageBoxButtons.OK, MessageBoxIcon.Error)
            ElseIf XML.ErrorCodes().Count > 0 Then
                ' The XML file was generated but invalid data was supplied in order to write the XML file. Inform about the invalid data...
                Windows.Forms.MessageBox.Show(XML.ErrorsAsString(), String.Format("Export av faktura nr. {0} ", id), MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                ' Yay the file was generated without errors...
                Windows.Forms.MessageBox.Show("Fakturan har exporterats till fil." & vbCrLf, String.Format("Export av faktura nr. {0} ", id), MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Exports the invoice to XML file, SYMFONI format.
    ''' </summary>
    Private Sub ExportToFileSymfoniOsterbrilato()

        Dim id As Integer = GetInvoiceID()
        ' The same flow as ExportToFileSymfoni, except that the schema name is fixed.
        SaveDialogExportFile.FileName = GetDefaultExportFileName(id)

        Dim saveResult As DialogResult = SaveDialogExportFile.ShowDialog()

        If (saveResult = System.Windows.Forms.DialogResult.OK) Then
            Dim data As DataSet = _opusGlobal.DentalWebService.ExportReceiptsToFile(DataKonv.IkkeNullTall(objJr.rs.Fields("FaktID").Value), DataKonv.IkkeNullTall(objJr.rs.Fields("FaktHon").Value), DataKonv.IkkeNullDato(objJr.rs.Fields("Dato").Value), True)
            ' "SymfoniInvoiceOsterbrilatoV2" is always used; IncludeHsaID is not consulted here.
            Dim XML As OPUS.General.Xml.SymfoniInvoiceXMLGenerator = New OPUS.General.Xml.SymfoniInvoiceXMLGenerator(data, SaveDialogExportFile.FileName, "SymfoniInvoiceOsterbrilatoV2", id, "OPUS.General.Xml.Schemas")

            Dim result As Boolean = CType(XML, OPUS.General.Xml.OpusXmlGenerator).Write(False)

            If (result = False) Then
                ' An error occured when generating the XML file due to a programming error. Inform the user of the error details...
                Windows.Forms.MessageBox.Show(XML.ErrorsAsString(), String.Format("Ett fel inträffade vid export av faktura nr. {0} ", id), MessageBoxButtons.OK, MessageBoxIcon.Error)
            ElseIf (XML.ErrorCodes().Count > 0) Then
                ' The XML file was generated but invalid data was supplied in order to write the XML file. Inform about the invalid data...
                Windows.Forms.MessageBox.Show(XML.ErrorsAsString(), String.Format("Export av faktura nr. {0} ", id), MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                ' Yay the file was generated without errors...
                Windows.Forms.MessageBox.Show("Fakturan har exporterats till fil." & vbCrLf, String.Format("Export av faktura nr. {0} ", id), MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Exports the invoice to XML file, SYMFONI format.
    ''' </summary>
    Private Sub ExportToFileSymfoniVastmanland()

        Dim id As Integer = GetInvoiceID()
        SaveDialogExportFile.FileName = GetDefaultExportFileName(id)

        Dim saveResult As DialogResult = SaveDialogExportFile.ShowDialog()

        If (saveResult = System.Windows.Forms.DialogResult.OK) Then
            Dim data As DataSet = _opusGlobal.DentalWebService.ExportReceiptsToFile(DataKonv.IkkeNullTall(objJr.rs.Fields("FaktID").Value), DataKonv.IkkeNullTall(objJr.rs.Fields("FaktHon").Value), DataKonv.IkkeNullDato(objJr.rs.Fields("Dato").Value), True)
            ' "SymfoniInvoiceVastmanland" is fixed and has no V2 alternative, so no county setting
            ' is checked.
            Dim XML As OPUS.General.Xml.SymfoniInvoiceXMLGenerator = New OPUS.General.Xml.SymfoniInvoiceXMLGenerator(data, SaveDialogExportFile.FileName, "SymfoniInvoiceVastmanland", id, "OPUS.General.Xml.Schemas")

            Dim result As Boolean = CType(XML, OPUS.General.Xml.OpusXmlGenerator).Write(False)

            If (result = False) Then
                ' An error occured when generating the XML file due to a programming error. Inform the user of the error details...
                Windows.Forms.MessageBox.Show(XML.ErrorsAsString(), String.Format("Ett fel inträffade vid export av faktura nr. {0} ", id), MessageBoxButtons.OK, MessageBoxIcon.Error)
            ElseIf (XML.ErrorCodes().Count > 0) Then
                ' The XML file was generated but invalid data was supplied in order to write the XML file. Inform about the invalid data...
                Windows.Forms.MessageBox.Show(XML.ErrorsAsString(), String.Format("Export av faktura nr. {0} ", id), MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                ' Yay the file was generated without errors...
                Windows.Forms.MessageBox.Show("Fakturan har exporterats till fil." & vbCrLf, String.Format("Export av faktura nr. {0} ", id), MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds the same name as the inline code in ExportToFile, ExportToFileGalbera and
    ''' ExportToFileMunter; change them together so all exports keep one naming format.
    ''' </summary>
    Private Function GetDefaultExportFileName(ByVal invoiceID As Integer) As String

        ' Example: invoice 7 for CompanyName "Demo" in month 11, day 9 returns
        ' "Demo_Faktura_7_<year>1109.xml". The expression must stay in step with the inline copies
        ' in the other exports.
        Return CType(OpusGlobal.Instance.ActiveBusiness, MainActor).CompanyName & "_Faktura_" & invoiceID.ToString() & "_" & DateTime.Now.Year().ToString() & DateTime.Now.Month().ToString().PadLeft(2, "0"c) & DateTime.Now.Day().ToString().PadLeft(2, "0"c) & ".xml"
    End Function

    ''' <summary>
    ''' Exports the invoice, 1177-CareConnect format
    ''' </summary>
    Private Sub ExportToFileMunter()

        ' Only this export wraps its work in Try. Any exception, including one from the web
        ' service call or the file write, is reported through ErrMod.VisErr under the method name
        ' and does not reach the caller.
        Try
            Dim id As Integer = GetInvoiceID()

            SaveDialogExportFile.FileName = CType(OpusGlobal.Instance.ActiveBusiness, MainActor).CompanyName & "_Faktura_" & id.ToString() & "_" &
                DateTime.Now.Year().ToString() & DateTime.Now.Month().ToString().PadLeft(2, "0"c) &
                DateTime.Now.Day().ToString().PadLeft(2, "0"c) & ".xml"

            If (SaveDialogExportFile.ShowDialog() = System.Windows.Forms.DialogResult.OK) Then
                ' The data fetch uses False as the last argument, as ExportToFile does.
                Dim data As DataSet = CType(OpusGlobal.Instance.DentalWebService.ExportReceiptsToFile(DataKonv.IkkeNullTall(objJr.rs.Fields("FaktID").Value), DataKonv.IkkeNullTall(objJr.rs.Fields("FaktHon").Value), DataKonv.IkkeNullDato(objJr.rs.Fields("Dato").Value), False), DataSet)

                ' This generator returns the XML as a string and leaves file writing to this
                ' method, so a failure is detected before anything touches the disk.
                Dim xmlGenerator = New OPUS.General.Xml.MunterXmlGenerator(data)
                Dim xmlData As String = xmlGenerator.GenerateXml()
                ' On failure no file is created. The user sees the resource text followed by the
                ' generator's ErrorMessage.
                If (xmlGenerator.XmlGenerationFailed()) Then
                    OPUS.UI.General.UserMessage.ShowInformation(Me, ProjectResources.frmJournal_InvoiceExportFailed + vbCrLf + xmlGenerator.ErrorMessage())
                Else
                    ' File.CreateText creates the chosen file, or overwrites it if it exists, as
                    ' UTF-8 text. The Using block disposes the writer even if Write throws.
                    Using sw As StreamWriter = System.IO.File.CreateText(SaveDialogExportFile.FileName)
                        sw.Write(xmlData)
                        sw.Close()
                    End Using
                    ' The success text comes from a resource string with the invoice id filled in.
                    OPUS.UI.General.UserMessage.ShowInformation(Me, String.Format(ProjectResources.frmJournal_InvoiceExportSuccessful, id))
                End If
            End If

        Catch ex As System.Exception
            Call ErrMod.VisErr(Me, ex, "ExportToFileMunter")
        End Try
    End Sub
#End Region








    ''' <summary>
    ''' Every zoom item's Click handler only forwards to CheckZoom. The zoom level itself is applied
    ''' later in mnuZoom_Click, from whichever item is checked.
    ''' </summary>
    Private Sub ToolStripMenuItem6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuZoom25.Click
        CheckZoom(sender)
    End Sub

    Private Sub mnuZoom5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuZoom5.Click
        CheckZoom(sender)
    End Sub
    ''' <summary>
    ''' Gives the drop-down radio-button behaviour, with the clicked item as its only checked entry.
    ''' The implicit conversion of sender throws if it is not a ToolStripMenuItem, and HandleError
    ''' then reports it.
    ''' </summary>
    Private Sub CheckZoom(ByVal sender As Object)
        Dim mnu As ToolStripMenuItem
        Try
            mnu = sender

            ' All items are unchecked first and the clicked one is checked afterwards. In the
            ' reverse order the clicked item would end up unchecked as well. An item in
            ' DropDownItems that is not a ToolStripMenuItem makes this loop throw into
            ' HandleError.
            For Each menuItem As ToolStripMenuItem In mnuZoom.DropDownItems
                menuItem.Checked = False
            Next

            mnu.Checked = True
        Catch ex As Exception
            HandleError(ex)
        End Try
    End Sub


    Private Sub mnuZoom10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuZoom10.Click
        CheckZoom(sender)
    End Sub

    Private Sub mnuZoom15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuZoom15.Click
        CheckZoom(sender)
    End Sub

    Private Sub mnuZoom20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuZoom20.Click
        CheckZoom(sender)
    End Sub


    Private Sub mnuZoom50_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuZoom50.Click
        CheckZoom(sender)
    End Sub

    Private Sub mnuZoom100_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuZoom100.Click
        CheckZoom(sender)
    End Sub

    Private Sub mnuZoom125_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuZoom125.Click
        CheckZoom(sender)
    End Sub

    Private Sub mnuZoom150_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuZoom150.Click
        CheckZoom(sender)
    End Sub

    Private Sub mnuZoom200_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuZoom200.Click
        CheckZoom(sender)
    End Sub

    Private Sub mnuZoom175_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuZoom175.Click
        CheckZoom(sender)
    End Sub

    Private Sub mnuZoom250_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuZoom250.Click
        CheckZoom(sender)
    End Sub

    Private Sub mnuZoom300_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuZoom300.Click
        CheckZoom(sender)
    End Sub

    Private Sub mnuZoom400_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuZoom400.Click
        CheckZoom(sender)
    End Sub

    Private Sub mnuZoom500_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuZoom500.Click
        CheckZoom(sender)
    End Sub


    ''' <summary>
    ''' The Helfo codes 150 and 151 lie well apart from the 2–9 range set by the change-menu
    ''' handlers above.
    ''' </summary>
    Private Sub mnuHelfoXML_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelfoXML.Click
        GLBLong = 150
    End Sub

    Private Sub mnuHelfoEDI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelfoEDI.Click
        GLBLong = 151
    End Sub

    ''' <summary>
    ''' Hiding reuses btnClear_Click with the same sender and arguments, and any exception goes to
    ''' HandleError.
    ''' </summary>
    Private Sub mnuHide_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuHide.Click
        Try
            btnClear_Click(sender, e)
        Catch ex As Exception
            HandleError(ex)
        End Try
    End Sub


    '''*****************************************************************
    '''* Procedure: mnuZoom_Click
    '''*****************************************************************
    Private Sub mnuZoom_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuZoom.Click
        ' The first flag wins if both imaging flags are set. If neither is set, the click does
        ' nothing.
        If bShickImaging Then
            CDR.ZoomPicture(currentImage)
        ElseIf bDimaxisImaging Then
            ' This relies on CheckZoom having left a single checked item. If several items were
            ' checked, btnViewer_Click would run once for each of them.
            For Each item As ToolStripMenuItem In mnuZoom.DropDownItems
                If item.Checked Then
                    ' The factor comes from the item's name: mnuZoom150 gives "150", which becomes
                    ' 1.5. mnuZoom5 gives 0.05 and mnuZoom25 gives 0.25. A name that does not end
                    ' in a number makes Double.Parse throw.
                    Dim zoom As Double = Double.Parse(item.Name.Replace("mnuZoom", "")) / 100
                    ' This passes the computed factor and True as the last argument. mnuShow_Click
                    ' and the tree double-click pass a factor of 1 and False.
                    btnViewer_Click(sender, e, True, zoom, True)
                End If
            Next
        End If
    End Sub

    Private Sub tvImgByType_NodeMouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles tvImgByType.NodeMouseDoubleClick
        ' A double-click opens the viewer at factor 1 only when currentTab is above zero; on tab 0
        ' it is ignored.
        If currentTab > 0 Then btnViewer_Click(sender, e, True, 1, False)
    End Sub

    Private Sub mnuShow_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuShow.Click
        Try
            ' This is the same call the tree double-click makes, at factor 1, but exceptions here
            ' go to HandleError.
            btnViewer_Click(sender, e, True, 1, False)
        Catch ex As Exception
            HandleError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Runs each time the grid's context menu opens. It sets the enabled state of the delete,
    ''' change and restore items for the current journal row.
    ''' </summary>
    Private Sub mJrGrid_Popup(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mJrGrid.Popup

        Dim accessType As Integer
        Dim specialistStatus As String

        ' A row whose Kode reads as zero through DataKonv.IkkeNullTall leaves every item in
        ' whatever enabled state it already had.
        If (DataKonv.IkkeNullTall(objJr.rs.Fields("Kode").Value) <> 0) Then
            accessType = objJr.rs.Fields("Kode").Value
            specialistStatus = objJr.rs.Fields("Status").Value
            ' All three flags start as True. A Kode and Status combination that matches no branch
            ' below therefore keeps delete, change and restore allowed.
            Dim bDeleteEntry As Boolean = True, bChangeEntry As Boolean = True, bRestoreEntry As Boolean = True
            ' Example: Status "D" with Kode 11000 takes delete and change rights from
            ' File_06_01_EkspTransReada. Status "D" with Kode 25000 enters the range branch
            ' further down, but no inner case matches it, so the defaults stay True.
            If specialistStatus = "D" AndAlso accessType >= 10000 _
                    AndAlso accessType <= 12999 Then
                ' Each branch takes its delete and change rights from its own entity, but restore
                ' always comes from File_11_06_TollMedBehReada2 with Execute.
                bDeleteEntry = PermissionProvider.HasAccess(OpusGlobal.Instance.Permission, Entity.File_06_01_EkspTransReada, Permission.Delete)
                bChangeEntry = PermissionProvider.HasAccess(OpusGlobal.Instance.Permission, Entity.File_06_01_EkspTransReada, Permission.Change)
                bRestoreEntry = PermissionProvider.HasAccess(OpusGlobal.Instance.Permission, Entity.File_11_06_TollMedBehReada2, Permission.Execute)
            ElseIf specialistStatus = "PSD" AndAlso accessType _
                = 12700 Then
                ' "PSD" is honoured only for exactly Kode 12700. "PSD" with any other Kode keeps
                ' the defaults.
                bDeleteEntry = PermissionProvider.HasAccess(OpusGlobal.Instance.Permission, Entity.File_10_01_Psd_trans, Permission.Delete)
                bChangeEntry = PermissionProvider.HasAccess(OpusGlobal.Instance.Permission, Entity.File_10_01_Psd_trans, Permission.Change)
                bRestoreEntry = PermissionProvider.HasAccess(OpusGlobal.Instance.Permission, Entity.File_11_06_TollMedBehReada2, Permission.Execute)
            ElseIf accessType >= 24000 AndAlso accessType <= 29999 Then
                If specialistStatus = "P" Then
                    bDeleteEntry = PermissionProvider.HasAccess(OpusGlobal.Instance.Permission, Entity.File_08_01_Pribeh_trans, Permission.Delete)
                    bChangeEntry = PermissionProvider.HasAccess(OpusGlobal.Instance.Permission, Entity.File_08_01_Pribeh_trans, Permission.Change)
                    bRestoreEntry = PermissionProvider.HasAccess(OpusGlobal.Instance.Permission, Entity.File_11_06_TollMedBehReada2, Permission.Execute)
                ElseIf specialistStatus = "PSP" AndAlso accessType _
                    = 29500 Then
                    bDeleteEntry = PermissionProvider.HasAccess(OpusGlobal.Instance.Permission, Entity.File_10_03_PsSpecBeh_trans, Permission.Delete)
                    bChangeEntry = PermissionProvider.HasAccess(OpusGlobal.Instance.Permission, Entity.File_10_03_PsSpecBeh_trans, Permission.Change)
                    bRestoreEntry = PermissionProvider.HasAccess(OpusGlobal.Instance.Permission, Entity.File_11_06_TollMedBehReada2, Permission.Execute)
                ElseIf specialistStatus = "U" Then
                    bDeleteEntry = PermissionProvider.HasAccess(OpusGlobal.Instance.Permission, Entity.File_07_01_Ureda_trans, Permission.Delete)
                    bChangeEntry = PermissionProvider.HasAccess(OpusGlobal.Instance.Permission, Entity.File_07_01_Ureda_trans, Permission.Change)
                    bRestoreEntry = PermissionProvider.HasAccess(OpusGlobal.Instance.Permission, Entity.File_11_06_TollMedBehReada2, Permission.Execute)
                ElseIf specialistStatus = "PSU" AndAlso accessType _
                    = 29500 Then
                    bDeleteEntry = PermissionProvider.HasAccess(OpusGlobal.Instance.Permission, Entity.File_10_04_PsSpecUred_trans, Permission.Delete)
                    bChangeEntry = PermissionProvider.HasAccess(OpusGlobal.Instance.Permission, Entity.File_10_04_PsSpecUred_trans, Permission.Change)
                    bRestoreEntry = PermissionProvider.HasAccess(OpusGlobal.Instance.Permission, Entity.File_11_06_TollMedBehReada2, Permission.Execute)
                End If
            End If

            ' Whenever Kode is non-zero, the delete item follows the flag.
            mSlett.Enabled = bDeleteEntry

            ' For Kode 32000 and 32001 the change items are not touched and keep their previous
            ' state. The restore item below is still recomputed.
            If Not accessType = 32000 And Not accessType = 32001 Then
                mAEndreTekst.Enabled = bChangeEntry
                mAEndreFlater.Enabled = bChangeEntry
                mAEndreBehTid.Enabled = bChangeEntry
                mEndreBeh.Enabled = bChangeEntry

                mAEndreBel.Enabled = bChangeEntry
                mAEndre.Enabled = bChangeEntry
            End If

            ' With OpusLang 0, a ContactType of -32000 together with Kode 2400 forbids restore
            ' whatever the permissions say.
            If OpusLang = 0 Then
                If objPas.ContactType = -32000 AndAlso accessType = 2400 Then
                    bRestoreEntry = False
                End If
            End If
            ' Restore is enabled only when both restore and change are allowed. A user with
            ' restore rights but no change rights gets a disabled item.
            If bRestoreEntry And bChangeEntry Then
                mnuAterforJournal.Enabled = True
            Else
                mnuAterforJournal.Enabled = False
            End If
        End If
    End Sub


    Private Sub mnuNav0807_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNav0807.Click
        Call Norsk.StartNAV0807(0, 2019)
    End Sub

    ''' <summary>
    ''' The menu item's Tag carries the ID of the journal row to use. This overload resolves that
    ''' row and forwards to the three-integer overload.
    ''' </summary>
    Private Sub CreateSeDentalCareContractSTBRecord(ByVal sender As System.Object, ByVal e As System.EventArgs)


        Try

            ' sender must be a MenuItem. Any other type fails the conversion, and the error is
            ' reported through ErrMod.VisErr.
            Dim mnu As MenuItem = sender

            ' EOF and BOF are both true only for an empty recordset, in which case the search is
            ' skipped. MoveFirst comes first so the search starts at the top instead of at
            ' whatever row is current.
            If Not (objJr.rs.EOF And objJr.rs.BOF) Then
                objJr.rs.MoveFirst()
                objJr.rs.Find("ID=" & CInt(mnu.Tag))
            End If

            ' When no row matches, Find leaves the cursor at EOF, so this check covers both a
            ' missing ID and an empty recordset. The user sees resource string 4090.
            If objJr.rs.EOF Then
                Call OPUS.UI.General.UserMessage.ShowError(Me, LoadResString(4090))
                Exit Sub
            End If

            ' The row's AID value is used twice: it is passed on directly, and it is first turned
            ' into the contract type by Svensk.GetSeDentalCareContractID. GLBPID is used exactly
            ' as currently stored.
            Dim NewPid As Integer = GLBPID
            Dim NewentitlementType As Integer = Svensk.GetSeDentalCareContractID(CInt(objJr.rs.Fields("AID").Value))
            Dim NewPersonEntitledToCareStateAid As Integer = CInt(objJr.rs.Fields("AID").Value)

            ' After this call the cursor of objJr.rs stays on the found row, so the search's side
            ' effect outlasts the handler.
            Call CreateSeDentalCareContractSTBRecord(NewPid, NewentitlementType, NewPersonEntitledToCareStateAid)

        Catch ex As Exception

            Call ErrMod.VisErr(Me, ex, "Journal.CreateDentalCareContractSTBRecord")

        End Try

    End Sub

    ''' <summary>
    ''' F2 runs the mSurgeryEpicrisis_Click handler with this sender and the key arguments. Other
    ''' keys are ignored, and exceptions are reported under the given label.
    ''' </summary>
    Private Sub Journal_KeyUp(sender As System.Object, e As System.Windows.Forms.KeyEventArgs)
        Try
            Select Case e.KeyCode
                Case Keys.F2
                    mSurgeryEpicrisis_Click(sender, e)
            End Select
        Catch ex As Exception
            Call ErrMod.VisErr(Me, ex, "Journal.Journal_KeyUp")
        End Try
    End Sub
End Class
