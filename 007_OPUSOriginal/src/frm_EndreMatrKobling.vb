' Lets the user edit the materials linked to one dental record entry in a grid. Each grid row is
' one material line, and each lookup column stores a value picked from a drop-down of catalog
' items. On load, LoadForm fills the drop-downs from a web-service DataSet chosen by GrpCode.
' ShowMaterialCombos then builds and lays out the grid and adds its first blank row, and the
' stored MaterialItem rows are read back per LineNo and matched to drop-down entries by name. On
' OK, all stored items for the record are deleted, a readable summary is written to the journal,
' and each non-empty row is saved again through the web service.
Imports OPUS.[Global]
Imports OPUS.Main

Public Class frm_EndreMatrKobling


    ''' <summary>
    ''' Group code set by the caller before the form loads. LoadForm uses it to pick which catalog
    ''' tables the web service returns. ShowMaterialCombos uses it to choose visible columns: Color
    ''' for a fixed set of codes, Amount and Measurement only for 24200, and the
    ''' System/Irrigation/TopFilling layout only for 29400.
    ''' </summary>
    Public GrpCode As Short
    ''' <summary>
    ''' Record key set by the caller before loading. It filters every MaterialItem query and delete
    ''' as DentalRecord_ID and picks the Journal row whose MaterialText is updated. Being a Long, it
    ''' always renders as a plain number in the concatenated SQL.
    ''' </summary>
    Public ID As Long

    ''' <summary>
    ''' Each drop-down becomes the ValueList of one grid column. That column stores the hidden GUID
    ''' (or ID) value while showing the name. So loading must turn stored names back into those
    ''' values, and saving reads the values.
    ''' </summary>
    Private materialDropDown As New Infragistics.Win.UltraWinGrid.UltraDropDown
    Private linerDropDown As New Infragistics.Win.UltraWinGrid.UltraDropDown
    Private bondingDropDown As New Infragistics.Win.UltraWinGrid.UltraDropDown
    Private etchDropDown As New Infragistics.Win.UltraWinGrid.UltraDropDown
    ''' <summary>
    ''' Colour lookup: the grid value is TreatmentColourID and the display is ColourName, but the
    ''' load path matches stored items on ColourCode instead of the name.
    ''' </summary>
    Private colorDropDown As New Infragistics.Win.UltraWinGrid.UltraDropDown
    ''' <summary>
    ''' Measurement lookup: the value is MeasurementID and the display is MeasurementName. Stored
    ''' measurement strings are compared with the ID's text, not with the name.
    ''' </summary>
    Private measurementDropDown As New Infragistics.Win.UltraWinGrid.UltraDropDown
    Private cementDropDown As New Infragistics.Win.UltraWinGrid.UltraDropDown
    ''' <summary>
    ''' The system, irrigation and top-filling lists back columns that ShowMaterialCombos hides
    ''' unless GrpCode is 29400.
    ''' </summary>
    Private _systemDropDown As New Infragistics.Win.UltraWinGrid.UltraDropDown
    Private _irrigationDropDown As New Infragistics.Win.UltraWinGrid.UltraDropDown
    Private _topFillingDropDown As New Infragistics.Win.UltraWinGrid.UltraDropDown


    ''' <summary>
    ''' Runs LoadForm, Translate and ShowMaterialCombos in that order. ShowMaterialCombos attaches
    ''' the drop-downs LoadForm filled and leaves one blank row, which this method fills first. It
    ''' then rebuilds one grid row per distinct LineNo of the record's MaterialItem rows. For each
    ''' item in a line, it writes the lookup value whose display name matches the stored
    ''' ArticleName. Any exception is reported through VisErr, and the Finally block closes whatever
    ''' recordset is still open.
    ''' </summary>
    Private Sub frm_EndreMatrKobling_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim rsLineNo As ADODB.Recordset = Nothing
        Dim rsMaterial As ADODB.Recordset = Nothing
        Try
            LoadForm()
            Translate()
            ShowMaterialCombos()

            rsLineNo = New ADODB.Recordset
            ' Distinct line numbers for the record. The keyset cursor lets the recordset be walked
            ' once to add rows and then rewound with MoveFirst for the real pass.
            rsLineNo.Open("Select [LineNo] From MaterialItem where DentalRecord_ID=" & ID & " Group By [Lineno]", UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)


            ' With no stored lines the grid keeps only the blank row from ShowMaterialCombos, and
            ' nothing else is read.
            If rsLineNo.EOF = False Then

                ' The first line number reuses the blank row already present, so rows are added
                ' only for the second and later lines. Example: line numbers 1, 2 and 5 give the
                ' existing row plus two added ones, three rows in all, filled at index 0, 1 and 2
                ' in the order the query returns.
                rsLineNo.MoveNext()
                While rsLineNo.EOF = False

                    grdTTekst.Rows.Band.AddNew()

                    rsLineNo.MoveNext()
                End While
                rsLineNo.MoveFirst()
                ' Grid row index for the current line number. It advances once per LineNo, not
                ' once per item, so all items sharing a line number land in the same grid row.
                Dim index As Short = 0
                While rsLineNo.EOF = False
                    rsMaterial = New ADODB.Recordset
                    ' All items of one line, ordered by OpusArticleType so the type branches run
                    ' in a fixed order. Each item fills only the column of its own type, so when a
                    ' line holds two items of the same type, the later one's value ends up in the
                    ' cell.
                    rsMaterial.Open("Select * From MaterialItem Where DentalRecord_ID=" & ID & " And [LineNo]=" & rsLineNo.Fields("LineNo").Value & " Order By OpusArticleType", UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

                    While rsMaterial.EOF = False
                        Dim _color As Integer = 0
                        Dim _measurement As Integer = 0
                        Dim articleId As String = rsMaterial.Fields("ArticleID").Value.ToString
                        Dim articleName As String = rsMaterial.Fields("ArticleName").Value.ToString
                        Dim articleNumber As String = rsMaterial.Fields("ArticleNumber").Value.ToString
                        Dim batchId As String = rsMaterial.Fields("BatchID").Value.ToString
                        Dim manufacturer As String = rsMaterial.Fields("Manufacturer").Value.ToString
                        Dim colorCode As String = rsMaterial.Fields("ColourCode").Value.ToString
                        Dim measurement As String = rsMaterial.Fields("Measurement").Value.ToString
                        ' OpusArticleType selects the target column: 1 Material, 2 Liner, 3
                        ' Bonding, 4 Etch, 5 Cement, 6 System, 7 Irrigation, 8 TopFilling. Any
                        ' other value sets no lookup column, but the item still goes through the
                        ' colour, amount and measurement steps below.
                        Dim articleType As Double = BNum(rsMaterial.Fields("OpusArticleType").Value)

                        ' Each branch scans its drop-down's rows for a display name equal to the
                        ' stored ArticleName and writes that row's GUID into the matching grid
                        ' column. If no name matches, the column stays empty; if a name appears
                        ' twice, the last match wins.
                        If articleType = 1 Then

                            Dim ugr As Infragistics.Win.UltraWinGrid.UltraGridRow
                            Dim _id As Guid

                            For Each ugr In Me.materialDropDown.Rows

                                ' Matching is by display text, not by article ID or GUID, so a
                                ' catalog entry whose name has changed no longer finds its stored
                                ' item.
                                If ugr.Cells("MaterialName").Text.ToString() = articleName Then
                                    _id = CType(ugr.Cells("MaterialGUID").Value, Guid)
                                End If

                                If _id <> Guid.Empty Then
                                    Me.grdTTekst.Rows(index).Cells("Material").Value = _id
                                End If

                                ' Clearing _id after each drop-down row means a later row writes
                                ' the cell only if its own name matched.
                                _id = Guid.Empty

                            Next
                        ElseIf articleType = 3 Then

                            Dim ugr As Infragistics.Win.UltraWinGrid.UltraGridRow
                            Dim _id As Guid

                            For Each ugr In Me.bondingDropDown.Rows

                                If ugr.Cells("BondingName").Text = articleName Then
                                    _id = CType(ugr.Cells("BondingGUID").Value, Guid)
                                End If

                                If _id <> Guid.Empty Then
                                    Me.grdTTekst.Rows(index).Cells("Bonding").Value = _id
                                End If

                            Next

                        ElseIf articleType = 4 Then

                            Dim ugr As Infragistics.Win.UltraWinGrid.UltraGridRow
                            Dim _id As Guid

                            For Each ugr In Me.etchDropDown.Rows

                                If ugr.Cells("EtchName").Text = articleName Then
                                    _id = CType(ugr.Cells("EtchGUID").Value, Guid)
                                End If

                                If _id <> Guid.Empty Then
                                    Me.grdTTekst.Rows(index).Cells("Etch").Value = _id
                                End If

                            Next


                        ElseIf articleType = 2 Then

                            Dim ugr As Infragistics.Win.UltraWinGrid.UltraGridRow
                            Dim _id As Guid

                            For Each ugr In Me.linerDropDown.Rows

                                If ugr.Cells("LinerName").Text = articleName Then
                                    _id = CType(ugr.Cells("LinerGUID").Value, Guid)
                                End If

                                If _id <> Guid.Empty Then
                                    Me.grdTTekst.Rows(index).Cells("Liner").Value = _id
                                End If

                            Next


                        ElseIf articleType = 5 Then
                            Dim ugr As Infragistics.Win.UltraWinGrid.UltraGridRow
                            Dim _id As Guid

                            For Each ugr In Me.cementDropDown.Rows

                                If ugr.Cells("CementName").Text = articleName Then
                                    _id = CType(ugr.Cells("CementGUID").Value, Guid)
                                End If

                                If _id <> Guid.Empty Then
                                    Me.grdTTekst.Rows(index).Cells("Cement").Value = _id
                                End If

                            Next

                        ElseIf articleType = 6 Then

                            Dim ugr As Infragistics.Win.UltraWinGrid.UltraGridRow
                            Dim _id As Guid

                            For Each ugr In Me._systemDropDown.Rows

                                If ugr.Cells("SystemName").Text = articleName Then
                                    _id = CType(ugr.Cells("SystemGUID").Value, Guid)
                                End If

                                If _id <> Guid.Empty Then
                                    Me.grdTTekst.Rows(index).Cells("System").Value = _id
                                End If

                            Next

                        ElseIf articleType = 7 Then

                            Dim ugr As Infragistics.Win.UltraWinGrid.UltraGridRow
                            Dim _id As Guid

                            For Each ugr In Me._irrigationDropDown.Rows

                                If ugr.Cells("IrrigationName").Text = articleName Then
                                    _id = CType(ugr.Cells("IrrigationGUID").Value, Guid)
                                End If

                                If _id <> Guid.Empty Then
                                    Me.grdTTekst.Rows(index).Cells("Irrigation").Value = _id
                                End If

                            Next

                        ElseIf articleType = 8 Then

                            Dim ugr As Infragistics.Win.UltraWinGrid.UltraGridRow
                            Dim _id As Guid

                            For Each ugr In Me._topFillingDropDown.Rows

                                If ugr.Cells("TopFillingName").Text = articleName Then
                                    _id = CType(ugr.Cells("TopFillingGUID").Value, Guid)
                                End If

                                If _id <> Guid.Empty Then
                                    Me.grdTTekst.Rows(index).Cells("TopFilling").Value = _id
                                End If

                            Next

                        End If

                        ' Finds the colour whose ColourCode equals the stored code and writes its
                        ' TreatmentColourID into the Color cell. An Integer compared with Nothing
                        ' is compared with 0, so a colour with ID 0 is never written and the cell
                        ' stays empty.
                        Dim uiGridRowColor As Infragistics.Win.UltraWinGrid.UltraGridRow
                        For Each uiGridRowColor In colorDropDown.Rows

                            If uiGridRowColor.Cells("ColourCode").Text = colorCode Then
                                _color = uiGridRowColor.Cells("TreatmentColourID").Value
                            End If

                            If Not _color = Nothing Then
                                Me.grdTTekst.Rows(index).Cells("Color").Value = _color
                            End If

                        Next

                        ' Amount is copied as text for every item of the line, so the line's last
                        ' item, by OpusArticleType order, decides the value shown.
                        Me.grdTTekst.Rows(index).Cells("Amount").Value = rsMaterial.Fields("Amount").Value.ToString

                        ' The stored Measurement string is matched against the MeasurementID text,
                        ' and the numeric ID is written back. As with colour, an ID of 0 is never
                        ' written because it equals Nothing.
                        Dim uiGridRowMeasurement As Infragistics.Win.UltraWinGrid.UltraGridRow
                        For Each uiGridRowMeasurement In measurementDropDown.Rows

                            If uiGridRowMeasurement.Cells("MeasurementID").Text = measurement Then
                                _measurement = uiGridRowMeasurement.Cells("MeasurementID").Value
                            End If

                            If Not _measurement = Nothing Then
                                Me.grdTTekst.Rows(index).Cells("Measurement").Value = _measurement
                            End If

                        Next

                        rsMaterial.MoveNext()

                    End While
                    rsMaterial.Close()
                    ' Moves to the next grid row only after every item of this line number has
                    ' been applied.
                    index += 1
                    rsLineNo.MoveNext()
                End While

            End If
        Catch ex As Exception
            VisErr(Me, ex, "frm_EndreMatrKobling_Load")
        Finally
            ' Closing here covers an exception thrown mid-loop, when a recordset can still be
            ' open. The State check skips a recordset the normal path has already closed.
            If rsMaterial IsNot Nothing AndAlso rsMaterial.State = ADODB.ObjectStateEnum.adStateOpen Then
                rsMaterial.Close()
            End If
            If rsLineNo IsNot Nothing AndAlso rsLineNo.State = ADODB.ObjectStateEnum.adStateOpen Then
                rsLineNo.Close()
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Fetches one DataSet for GrpCode from the main web service and binds each named table to its
    ''' drop-down. It hides the key and bookkeeping columns and captions the rest from resources. It
    ''' then reads a user setting as a bit mask that hides catalog columns in all eight article
    ''' drop-downs at once. The table and column names used here must exist in the returned DataSet.
    ''' </summary>
    Private Sub LoadForm()
        Dim ds As DataSet = OpusGlobal.Instance.MainWebService.GetMaterialLinerByOCode(GrpCode)

        ' DisplayMember is what a grid cell shows and ValueMember what it stores. So Material
        ' cells hold MaterialGUID values while showing MaterialName, and both the load matching
        ' and the save path rely on this split.
        materialDropDown.DataSource = ds.Tables("Material")
        materialDropDown.DisplayMember = "MaterialName"
        materialDropDown.ValueMember = "MaterialGUID"
        materialDropDown.DisplayLayout.Bands(0).Columns("TS_Material").Hidden = True
        materialDropDown.DisplayLayout.Bands(0).Columns("PrintoutText").Hidden = True
        materialDropDown.DisplayLayout.Bands(0).Columns("TreatmentCode_ID").Hidden = True
        materialDropDown.DisplayLayout.Bands(0).Columns("MaterialGUID").Hidden = True


        materialDropDown.DisplayLayout.Bands(0).Columns("ArticleID").Header.Caption = UpgradeSupport.LoadResString("strMatArticleIDHeader")
        materialDropDown.DisplayLayout.Bands(0).Columns("ArticleNumber").Header.Caption = UpgradeSupport.LoadResString("strMatArticleNumberHeader")
        materialDropDown.DisplayLayout.Bands(0).Columns("MaterialName").Header.Caption = UpgradeSupport.LoadResString("strMaterialHeader")
        materialDropDown.DisplayLayout.Bands(0).Columns("BatchID").Header.Caption = UpgradeSupport.LoadResString("strMatBatchIDHeader")
        materialDropDown.DisplayLayout.Bands(0).Columns("Manufacturer").Header.Caption = UpgradeSupport.LoadResString("strMatManufacturer")
        materialDropDown.DisplayLayout.Bands(0).Columns("OpusRegDate").Header.Caption = OPUS.UI.Main.Properties.Resources.frmMaterialOpusRegDateHeader
        materialDropDown.DisplayLayout.Bands(0).Columns("ManufacturingDate").Header.Caption = OPUS.UI.Main.Properties.Resources.frmMaterialManufacturingDateHeader
        materialDropDown.DisplayLayout.Bands(0).Columns("ExpireDate").Header.Caption = OPUS.UI.Main.Properties.Resources.frmMaterialExpireDateHeader
        
        ' Bonding, etch, liner and cement are set up the same way as materials, each with its own
        ' name and GUID columns and the same shared captions.
        bondingDropDown.DataSource = ds.Tables("Bonding")
        bondingDropDown.DisplayMember = "BondingName"
        bondingDropDown.ValueMember = "BondingGUID"
        bondingDropDown.DisplayLayout.Bands(0).Columns("TS_Bonding").Hidden = True
        bondingDropDown.DisplayLayout.Bands(0).Columns("PrintoutText").Hidden = True
        bondingDropDown.DisplayLayout.Bands(0).Columns("TreatmentCode_ID").Hidden = True
        bondingDropDown.DisplayLayout.Bands(0).Columns("BondingGUID").Hidden = True

        bondingDropDown.DisplayLayout.Bands(0).Columns("ArticleID").Header.Caption = UpgradeSupport.LoadResString("strMatArticleIDHeader")
        bondingDropDown.DisplayLayout.Bands(0).Columns("ArticleNumber").Header.Caption = UpgradeSupport.LoadResString("strMatArticleNumberHeader")
        bondingDropDown.DisplayLayout.Bands(0).Columns("BondingName").Header.Caption = UpgradeSupport.LoadResString("strBondingHeader")
        bondingDropDown.DisplayLayout.Bands(0).Columns("BatchID").Header.Caption = UpgradeSupport.LoadResString("strMatBatchIDHeader")
        bondingDropDown.DisplayLayout.Bands(0).Columns("Manufacturer").Header.Caption = UpgradeSupport.LoadResString("strMatManufacturer")
        bondingDropDown.DisplayLayout.Bands(0).Columns("OpusRegDate").Header.Caption = OPUS.UI.Main.Properties.Resources.frmMaterialOpusRegDateHeader
        bondingDropDown.DisplayLayout.Bands(0).Columns("ManufacturingDate").Header.Caption = OPUS.UI.Main.Properties.Resources.frmMaterialManufacturingDateHeader
        bondingDropDown.DisplayLayout.Bands(0).Columns("ExpireDate").Header.Caption = OPUS.UI.Main.Properties.Resources.frmMaterialExpireDateHeader
        

        etchDropDown.DataSource = ds.Tables("Etch")
        etchDropDown.DisplayMember = "EtchName"
        etchDropDown.ValueMember = "EtchGUID"
        etchDropDown.DisplayLayout.Bands(0).Columns("TS_Etch").Hidden = True
        etchDropDown.DisplayLayout.Bands(0).Columns("PrintoutText").Hidden = True
        etchDropDown.DisplayLayout.Bands(0).Columns("TreatmentCode_ID").Hidden = True
        etchDropDown.DisplayLayout.Bands(0).Columns("EtchGUID").Hidden = True

        etchDropDown.DisplayLayout.Bands(0).Columns("ArticleID").Header.Caption = UpgradeSupport.LoadResString("strMatArticleIDHeader")
        etchDropDown.DisplayLayout.Bands(0).Columns("ArticleNumber").Header.Caption = UpgradeSupport.LoadResString("strMatArticleNumberHeader")
        etchDropDown.DisplayLayout.Bands(0).Columns("EtchName").Header.Caption = UpgradeSupport.LoadResString("strEtchHeader")
        etchDropDown.DisplayLayout.Bands(0).Columns("BatchID").Header.Caption = UpgradeSupport.LoadResString("strMatBatchIDHeader")
        etchDropDown.DisplayLayout.Bands(0).Columns("Manufacturer").Header.Caption = UpgradeSupport.LoadResString("strMatManufacturer")
        etchDropDown.DisplayLayout.Bands(0).Columns("OpusRegDate").Header.Caption = OPUS.UI.Main.Properties.Resources.frmMaterialOpusRegDateHeader
        etchDropDown.DisplayLayout.Bands(0).Columns("ManufacturingDate").Header.Caption = OPUS.UI.Main.Properties.Resources.frmMaterialManufacturingDateHeader
        etchDropDown.DisplayLayout.Bands(0).Columns("ExpireDate").Header.Caption = OPUS.UI.Main.Properties.Resources.frmMaterialExpireDateHeader
        

        linerDropDown.DataSource = ds.Tables("Liner")
        linerDropDown.DisplayMember = "LinerName"
        linerDropDown.ValueMember = "LinerGUID"
        linerDropDown.DisplayLayout.Bands(0).Columns("TS_Liner").Hidden = True
        linerDropDown.DisplayLayout.Bands(0).Columns("PrintoutText").Hidden = True
        linerDropDown.DisplayLayout.Bands(0).Columns("TreatmentCode_ID").Hidden = True
        linerDropDown.DisplayLayout.Bands(0).Columns("LinerGUID").Hidden = True

        linerDropDown.DisplayLayout.Bands(0).Columns("ArticleID").Header.Caption = UpgradeSupport.LoadResString("strMatArticleIDHeader")
        linerDropDown.DisplayLayout.Bands(0).Columns("ArticleNumber").Header.Caption = UpgradeSupport.LoadResString("strMatArticleNumberHeader")
        linerDropDown.DisplayLayout.Bands(0).Columns("LinerName").Header.Caption = UpgradeSupport.LoadResString("strLinerHeader")
        linerDropDown.DisplayLayout.Bands(0).Columns("BatchID").Header.Caption = UpgradeSupport.LoadResString("strMatBatchIDHeader")
        linerDropDown.DisplayLayout.Bands(0).Columns("Manufacturer").Header.Caption = UpgradeSupport.LoadResString("strMatManufacturer")
        linerDropDown.DisplayLayout.Bands(0).Columns("OpusRegDate").Header.Caption = OPUS.UI.Main.Properties.Resources.frmMaterialOpusRegDateHeader
        linerDropDown.DisplayLayout.Bands(0).Columns("ManufacturingDate").Header.Caption = OPUS.UI.Main.Properties.Resources.frmMaterialManufacturingDateHeader
        linerDropDown.DisplayLayout.Bands(0).Columns("ExpireDate").Header.Caption = OPUS.UI.Main.Properties.Resources.frmMaterialExpireDateHeader
        

        cementDropDown.DataSource = ds.Tables("Cement")
        cementDropDown.DisplayMember = "CementName"
        cementDropDown.ValueMember = "CementGUID"
        cementDropDown.DisplayLayout.Bands(0).Columns("TS_Cement").Hidden = True
        cementDropDown.DisplayLayout.Bands(0).Columns("PrintoutText").Hidden = True
        cementDropDown.DisplayLayout.Bands(0).Columns("TreatmentCode_ID").Hidden = True
        cementDropDown.DisplayLayout.Bands(0).Columns("CementGUID").Hidden = True

        cementDropDown.DisplayLayout.Bands(0).Columns("ArticleID").Header.Caption = UpgradeSupport.LoadResString("strMatArticleIDHeader")
        cementDropDown.DisplayLayout.Bands(0).Columns("ArticleNumber").Header.Caption = UpgradeSupport.LoadResString("strMatArticleNumberHeader")
        cementDropDown.DisplayLayout.Bands(0).Columns("CementName").Header.Caption = UpgradeSupport.LoadResString("strCementHeader")
        cementDropDown.DisplayLayout.Bands(0).Columns("BatchID").Header.Caption = UpgradeSupport.LoadResString("strMatBatchIDHeader")
        cementDropDown.DisplayLayout.Bands(0).Columns("Manufacturer").Header.Caption = UpgradeSupport.LoadResString("strMatManufacturer")
        cementDropDown.DisplayLayout.Bands(0).Columns("OpusRegDate").Header.Caption = OPUS.UI.Main.Properties.Resources.frmMaterialOpusRegDateHeader
        cementDropDown.DisplayLayout.Bands(0).Columns("ManufacturingDate").Header.Caption = OPUS.UI.Main.Properties.Resources.frmMaterialManufacturingDateHeader
        cementDropDown.DisplayLayout.Bands(0).Columns("ExpireDate").Header.Caption = OPUS.UI.Main.Properties.Resources.frmMaterialExpireDateHeader
        

        ' Colours are keyed by TreatmentColourID, an integer, which is why the grid's Color column
        ' is typed Integer rather than Guid in ShowMaterialCombos.
        colorDropDown.DataSource = ds.Tables("TreatmentColour")
        colorDropDown.DisplayMember = "ColourName"
        colorDropDown.ValueMember = "TreatmentColourID"
        colorDropDown.DisplayLayout.Bands(0).Columns("TreatmentColourID").Hidden = True
        colorDropDown.DisplayLayout.Bands(0).Columns("TS_TreatmentColour").Hidden = True
        colorDropDown.DisplayLayout.Bands(0).Columns("PrintoutText").Hidden = True

        colorDropDown.DisplayLayout.Bands(0).Columns("ColourCode").Header.Caption = UpgradeSupport.LoadResString("strColourCodeHeader")
        colorDropDown.DisplayLayout.Bands(0).Columns("ColourName").Header.Caption = UpgradeSupport.LoadResString("strColourNameHeader")

        ' Measurements get no captions here. Only their ID column is hidden, leaving the name and
        ' any other returned columns visible in the list.
        measurementDropDown.DataSource = ds.Tables("Measurement")
        measurementDropDown.DisplayMember = "MeasurementName"
        measurementDropDown.ValueMember = "MeasurementID"
        measurementDropDown.DisplayLayout.Bands(0).Columns("MeasurementID").Hidden = True

        ' System, irrigation and top filling reuse the material header caption for their name
        ' column instead of a caption of their own.
        _systemDropDown.DataSource = ds.Tables("System")
        _systemDropDown.DisplayMember = "SystemName"
        _systemDropDown.ValueMember = "SystemGUID"
        _systemDropDown.DisplayLayout.Bands(0).Columns("TS_System").Hidden = True
        _systemDropDown.DisplayLayout.Bands(0).Columns("PrintoutText").Hidden = True
        _systemDropDown.DisplayLayout.Bands(0).Columns("TreatmentCode_ID").Hidden = True
        _systemDropDown.DisplayLayout.Bands(0).Columns("SystemGUID").Hidden = True

        _systemDropDown.DisplayLayout.Bands(0).Columns("ArticleID").Header.Caption = UpgradeSupport.LoadResString("strMatArticleIDHeader")
        _systemDropDown.DisplayLayout.Bands(0).Columns("ArticleNumber").Header.Caption = UpgradeSupport.LoadResString("strMatArticleNumberHeader")
        _systemDropDown.DisplayLayout.Bands(0).Columns("SystemName").Header.Caption = UpgradeSupport.LoadResString("strMaterialHeader")
        _systemDropDown.DisplayLayout.Bands(0).Columns("BatchID").Header.Caption = UpgradeSupport.LoadResString("strMatBatchIDHeader")
        _systemDropDown.DisplayLayout.Bands(0).Columns("Manufacturer").Header.Caption = UpgradeSupport.LoadResString("strMatManufacturer")
        _systemDropDown.DisplayLayout.Bands(0).Columns("OpusRegDate").Header.Caption = OPUS.UI.Main.Properties.Resources.frmMaterialOpusRegDateHeader
        _systemDropDown.DisplayLayout.Bands(0).Columns("ManufacturingDate").Header.Caption = OPUS.UI.Main.Properties.Resources.frmMaterialManufacturingDateHeader
        _systemDropDown.DisplayLayout.Bands(0).Columns("ExpireDate").Header.Caption = OPUS.UI.Main.Properties.Resources.frmMaterialExpireDateHeader

        _irrigationDropDown.DataSource = ds.Tables("Irrigation")
        _irrigationDropDown.DisplayMember = "IrrigationName"
        _irrigationDropDown.ValueMember = "IrrigationGUID"
        _irrigationDropDown.DisplayLayout.Bands(0).Columns("TS_Irrigation").Hidden = True
        _irrigationDropDown.DisplayLayout.Bands(0).Columns("PrintoutText").Hidden = True
        _irrigationDropDown.DisplayLayout.Bands(0).Columns("TreatmentCode_ID").Hidden = True
        _irrigationDropDown.DisplayLayout.Bands(0).Columns("IrrigationGUID").Hidden = True

        _irrigationDropDown.DisplayLayout.Bands(0).Columns("ArticleID").Header.Caption = UpgradeSupport.LoadResString("strMatArticleIDHeader")
        _irrigationDropDown.DisplayLayout.Bands(0).Columns("ArticleNumber").Header.Caption = UpgradeSupport.LoadResString("strMatArticleNumberHeader")
        _irrigationDropDown.DisplayLayout.Bands(0).Columns("IrrigationName").Header.Caption = UpgradeSupport.LoadResString("strMaterialHeader")
        _irrigationDropDown.DisplayLayout.Bands(0).Columns("BatchID").Header.Caption = UpgradeSupport.LoadResString("strMatBatchIDHeader")
        _irrigationDropDown.DisplayLayout.Bands(0).Columns("Manufacturer").Header.Caption = UpgradeSupport.LoadResString("strMatManufacturer")
        _irrigationDropDown.DisplayLayout.Bands(0).Columns("OpusRegDate").Header.Caption = OPUS.UI.Main.Properties.Resources.frmMaterialOpusRegDateHeader
        _irrigationDropDown.DisplayLayout.Bands(0).Columns("ManufacturingDate").Header.Caption = OPUS.UI.Main.Properties.Resources.frmMaterialManufacturingDateHeader
        _irrigationDropDown.DisplayLayout.Bands(0).Columns("ExpireDate").Header.Caption = OPUS.UI.Main.Properties.Resources.frmMaterialExpireDateHeader

        _topFillingDropDown.DataSource = ds.Tables("TopFilling")
        _topFillingDropDown.DisplayMember = "TopFillingName"
        _topFillingDropDown.ValueMember = "TopFillingGUID"
        _topFillingDropDown.DisplayLayout.Bands(0).Columns("TS_TopFilling").Hidden = True
        _topFillingDropDown.DisplayLayout.Bands(0).Columns("PrintoutText").Hidden = True
        _topFillingDropDown.DisplayLayout.Bands(0).Columns("TreatmentCode_ID").Hidden = True
        _topFillingDropDown.DisplayLayout.Bands(0).Columns("TopFillingGUID").Hidden = True

        _topFillingDropDown.DisplayLayout.Bands(0).Columns("ArticleID").Header.Caption = UpgradeSupport.LoadResString("strMatArticleIDHeader")
        _topFillingDropDown.DisplayLayout.Bands(0).Columns("ArticleNumber").Header.Caption = UpgradeSupport.LoadResString("strMatArticleNumberHeader")
        _topFillingDropDown.DisplayLayout.Bands(0).Columns("TopFillingName").Header.Caption = UpgradeSupport.LoadResString("strMaterialHeader")
        _topFillingDropDown.DisplayLayout.Bands(0).Columns("BatchID").Header.Caption = UpgradeSupport.LoadResString("strMatBatchIDHeader")
        _topFillingDropDown.DisplayLayout.Bands(0).Columns("Manufacturer").Header.Caption = UpgradeSupport.LoadResString("strMatManufacturer")
        _topFillingDropDown.DisplayLayout.Bands(0).Columns("OpusRegDate").Header.Caption = OPUS.UI.Main.Properties.Resources.frmMaterialOpusRegDateHeader
        _topFillingDropDown.DisplayLayout.Bands(0).Columns("ManufacturingDate").Header.Caption = OPUS.UI.Main.Properties.Resources.frmMaterialManufacturingDateHeader
        _topFillingDropDown.DisplayLayout.Bands(0).Columns("ExpireDate").Header.Caption = OPUS.UI.Main.Properties.Resources.frmMaterialExpireDateHeader


        ' Setting 216 for the active business actor is read as a column mask. Each set bit leaves
        ' one catalog column visible, and each cleared bit hides it. The same setting value is
        ' passed again to the web service when saving.
        Dim setting As Object = OpusGlobal.Instance.MainWebService.GetRegSetting(CType(OpusGlobal.Instance.ActiveBusiness, Global.OPUS.Data.Main.Actor).ActorID, 216, SettingType.User)
        Dim adminColumnsMask As Integer

        ' Without a stored value the mask defaults to 142, which is 128 + 8 + 4 + 2. So
        ' Manufacturer, OpusRegDate, ArticleName and ArticleNumber stay visible, while ArticleID
        ' (1), ManufacturingDate (16), ExpireDate (32) and BatchID (64) are hidden. A stored value
        ' that is not an integer string makes Integer.Parse throw.
        If setting = Nothing Then
            adminColumnsMask = 142
        Else
            adminColumnsMask = Integer.Parse(setting.ToString())
        End If


        ' Bit 1 controls ArticleID in all eight article drop-downs. The colour and measurement
        ' lists are never affected by the mask.
        If (adminColumnsMask And 1) = 0 Then
            materialDropDown.DisplayLayout.Bands(0).Columns("ArticleID").Hidden = True
            bondingDropDown.DisplayLayout.Bands(0).Columns("ArticleID").Hidden = True
            etchDropDown.DisplayLayout.Bands(0).Columns("ArticleID").Hidden = True
            linerDropDown.DisplayLayout.Bands(0).Columns("ArticleID").Hidden = True
            cementDropDown.DisplayLayout.Bands(0).Columns("ArticleID").Hidden = True
            _systemDropDown.DisplayLayout.Bands(0).Columns("ArticleID").Hidden = True
            _irrigationDropDown.DisplayLayout.Bands(0).Columns("ArticleID").Hidden = True
            _topFillingDropDown.DisplayLayout.Bands(0).Columns("ArticleID").Hidden = True
        End If
        If (adminColumnsMask And 2) = 0 Then
            materialDropDown.DisplayLayout.Bands(0).Columns("ArticleNumber").Hidden = True
            bondingDropDown.DisplayLayout.Bands(0).Columns("ArticleNumber").Hidden = True
            etchDropDown.DisplayLayout.Bands(0).Columns("ArticleNumber").Hidden = True
            linerDropDown.DisplayLayout.Bands(0).Columns("ArticleNumber").Hidden = True
            cementDropDown.DisplayLayout.Bands(0).Columns("ArticleNumber").Hidden = True
            _systemDropDown.DisplayLayout.Bands(0).Columns("ArticleNumber").Hidden = True
            _irrigationDropDown.DisplayLayout.Bands(0).Columns("ArticleNumber").Hidden = True
            _topFillingDropDown.DisplayLayout.Bands(0).Columns("ArticleNumber").Hidden = True
        End If
        If (adminColumnsMask And 4) = 0 Then
            materialDropDown.DisplayLayout.Bands(0).Columns("ArticleName").Hidden = True
            bondingDropDown.DisplayLayout.Bands(0).Columns("ArticleName").Hidden = True
            etchDropDown.DisplayLayout.Bands(0).Columns("ArticleName").Hidden = True
            linerDropDown.DisplayLayout.Bands(0).Columns("ArticleName").Hidden = True
            cementDropDown.DisplayLayout.Bands(0).Columns("ArticleName").Hidden = True
            _systemDropDown.DisplayLayout.Bands(0).Columns("ArticleName").Hidden = True
            _irrigationDropDown.DisplayLayout.Bands(0).Columns("ArticleName").Hidden = True
            _topFillingDropDown.DisplayLayout.Bands(0).Columns("ArticleName").Hidden = True
        End If
        ' Bits 8, 16 and 32 cover the three date columns, and bits 64 and 128 cover BatchID and
        ' Manufacturer. Bits above 128 have no effect here.
        If (adminColumnsMask And 8) = 0 Then
            materialDropDown.DisplayLayout.Bands(0).Columns("OpusRegDate").Hidden = True
            bondingDropDown.DisplayLayout.Bands(0).Columns("OpusRegDate").Hidden = True
            etchDropDown.DisplayLayout.Bands(0).Columns("OpusRegDate").Hidden = True
            linerDropDown.DisplayLayout.Bands(0).Columns("OpusRegDate").Hidden = True
            cementDropDown.DisplayLayout.Bands(0).Columns("OpusRegDate").Hidden = True
            _systemDropDown.DisplayLayout.Bands(0).Columns("OpusRegDate").Hidden = True
            _irrigationDropDown.DisplayLayout.Bands(0).Columns("OpusRegDate").Hidden = True
            _topFillingDropDown.DisplayLayout.Bands(0).Columns("OpusRegDate").Hidden = True
        End If
        If (adminColumnsMask And 16) = 0 Then
            materialDropDown.DisplayLayout.Bands(0).Columns("ManufacturingDate").Hidden = True
            bondingDropDown.DisplayLayout.Bands(0).Columns("ManufacturingDate").Hidden = True
            etchDropDown.DisplayLayout.Bands(0).Columns("ManufacturingDate").Hidden = True
            linerDropDown.DisplayLayout.Bands(0).Columns("ManufacturingDate").Hidden = True
            cementDropDown.DisplayLayout.Bands(0).Columns("ManufacturingDate").Hidden = True
            _systemDropDown.DisplayLayout.Bands(0).Columns("ManufacturingDate").Hidden = True
            _irrigationDropDown.DisplayLayout.Bands(0).Columns("ManufacturingDate").Hidden = True
            _topFillingDropDown.DisplayLayout.Bands(0).Columns("ManufacturingDate").Hidden = True
        End If
        If (adminColumnsMask And 32) = 0 Then
            materialDropDown.DisplayLayout.Bands(0).Columns("ExpireDate").Hidden = True
            bondingDropDown.DisplayLayout.Bands(0).Columns("ExpireDate").Hidden = True
            etchDropDown.DisplayLayout.Bands(0).Columns("ExpireDate").Hidden = True
            linerDropDown.DisplayLayout.Bands(0).Columns("ExpireDate").Hidden = True
            cementDropDown.DisplayLayout.Bands(0).Columns("ExpireDate").Hidden = True
            _systemDropDown.DisplayLayout.Bands(0).Columns("ExpireDate").Hidden = True
            _irrigationDropDown.DisplayLayout.Bands(0).Columns("ExpireDate").Hidden = True
            _topFillingDropDown.DisplayLayout.Bands(0).Columns("ExpireDate").Hidden = True
        End If
        If (adminColumnsMask And 64) = 0 Then
            materialDropDown.DisplayLayout.Bands(0).Columns("BatchID").Hidden = True
            bondingDropDown.DisplayLayout.Bands(0).Columns("BatchID").Hidden = True
            etchDropDown.DisplayLayout.Bands(0).Columns("BatchID").Hidden = True
            linerDropDown.DisplayLayout.Bands(0).Columns("BatchID").Hidden = True
            cementDropDown.DisplayLayout.Bands(0).Columns("BatchID").Hidden = True
            _systemDropDown.DisplayLayout.Bands(0).Columns("BatchID").Hidden = True
            _irrigationDropDown.DisplayLayout.Bands(0).Columns("BatchID").Hidden = True
            _topFillingDropDown.DisplayLayout.Bands(0).Columns("BatchID").Hidden = True
        End If
        If (adminColumnsMask And 128) = 0 Then
            materialDropDown.DisplayLayout.Bands(0).Columns("Manufacturer").Hidden = True
            bondingDropDown.DisplayLayout.Bands(0).Columns("Manufacturer").Hidden = True
            etchDropDown.DisplayLayout.Bands(0).Columns("Manufacturer").Hidden = True
            linerDropDown.DisplayLayout.Bands(0).Columns("Manufacturer").Hidden = True
            cementDropDown.DisplayLayout.Bands(0).Columns("Manufacturer").Hidden = True
            _systemDropDown.DisplayLayout.Bands(0).Columns("Manufacturer").Hidden = True
            _irrigationDropDown.DisplayLayout.Bands(0).Columns("Manufacturer").Hidden = True
            _topFillingDropDown.DisplayLayout.Bands(0).Columns("Manufacturer").Hidden = True
        End If

    End Sub

    ''' <summary>
    ''' Builds the readable material text saved to the journal, one line per grid row. Each line
    ''' joins the row's displayed lookup names with commas in on-screen column order, then adds a
    ''' space, the amount text, another space and the measurement text. The result accumulates in
    ''' the function name itself, so on an exception VisErr reports it and whatever was built so far
    ''' is returned.
    ''' </summary>
    Private Function BuildDynamicText() As String
        Try

            BuildDynamicText = ""


            ' Twelve slots indexed by each column's VisiblePosition, so the text follows the order
            ' the user sees rather than the DataTable order. Every position used must therefore
            ' stay within 0 to 11.
            Dim VidereTekst(11) As String
            Dim medKomma As String = ""

            Dim ixRow As Short
            ' Slots are overwritten, not cleared, between rows. Since each of the nine lookup
            ' columns writes its own fixed slot every time, no name carries over from one row to
            ' the next.
            For ixRow = 0 To grdTTekst.Rows.Count - 1
                ' Cell Text is the display name from the attached drop-down, not the stored GUID,
                ' so the journal shows readable names. Hidden columns are read too; an empty
                ' hidden cell simply adds nothing.
                VidereTekst(grdTTekst.DisplayLayout.Bands(0).Columns("Material").Header.VisiblePosition) = grdTTekst.Rows(ixRow).Cells("Material").Text
                VidereTekst(grdTTekst.DisplayLayout.Bands(0).Columns("Bonding").Header.VisiblePosition) = grdTTekst.Rows(ixRow).Cells("Bonding").Text
                VidereTekst(grdTTekst.DisplayLayout.Bands(0).Columns("Etch").Header.VisiblePosition) = grdTTekst.Rows(ixRow).Cells("Etch").Text
                VidereTekst(grdTTekst.DisplayLayout.Bands(0).Columns("Liner").Header.VisiblePosition) = grdTTekst.Rows(ixRow).Cells("Liner").Text
                VidereTekst(grdTTekst.DisplayLayout.Bands(0).Columns("Color").Header.VisiblePosition) = grdTTekst.Rows(ixRow).Cells("Color").Text
                VidereTekst(grdTTekst.DisplayLayout.Bands(0).Columns("Cement").Header.VisiblePosition) = grdTTekst.Rows(ixRow).Cells("Cement").Text
                VidereTekst(grdTTekst.DisplayLayout.Bands(0).Columns("System").Header.VisiblePosition) = grdTTekst.Rows(ixRow).Cells("System").Text
                VidereTekst(grdTTekst.DisplayLayout.Bands(0).Columns("Irrigation").Header.VisiblePosition) = grdTTekst.Rows(ixRow).Cells("Irrigation").Text
                VidereTekst(grdTTekst.DisplayLayout.Bands(0).Columns("TopFilling").Header.VisiblePosition) = grdTTekst.Rows(ixRow).Cells("TopFilling").Text


                ' Rows after the first start on a new line of the text.
                If BuildDynamicText.Length > 0 Then
                    BuildDynamicText &= System.Environment.NewLine
                End If

                Dim index As Short
                For index = 0 To VidereTekst.Length - 1
                    ' Empty slots are skipped so no doubled commas appear. medKomma becomes a
                    ' comma after the first written part and is reset for each row. Example: Etch
                    ' "E" at position 1 and Material "M" at position 4, with amount "2" and
                    ' measurement "ml", give "E, M 2 ml".
                    If Not VidereTekst(index) Is Nothing AndAlso VidereTekst(index).Length > 0 Then
                        BuildDynamicText &= medKomma & VidereTekst(index)
                        medKomma = ", "
                    End If
                Next
                medKomma = ""
                ' Amount and measurement are appended even when empty, leaving trailing spaces on
                ' that line. OKPB_Click trims the whole result, which removes only the spaces at
                ' the very end of the last line.
                BuildDynamicText &= " " & grdTTekst.Rows(ixRow).Cells("Amount").Text & " " & grdTTekst.Rows(ixRow).Cells("Measurement").Text
            Next
        Catch ex As Exception
            VisErr(Me, ex, "frmJrLinje.BuildTheTextHomer")
        End Try


    End Function

    ''' <summary>
    ''' Adds a blank row at the end of the band. On OK it is saved only if it gains a visible lookup
    ''' value or, with no material, an amount or measurement.
    ''' </summary>
    Private Sub cmdAddMaterialRow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddMaterialRow.Click
        grdTTekst.Rows.Band.AddNew()

    End Sub

    ''' <summary>
    ''' Deletes the active row without asking, since the False argument turns off the grid's delete
    ''' prompt. If that empties the grid, a blank row is added back, so the grid always keeps at
    ''' least one row to fill.
    ''' </summary>
    Private Sub cmdRemoveMaterialRow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRemoveMaterialRow.Click

        If Not grdTTekst.ActiveRow Is Nothing Then
            'this will delete the active row.
            grdTTekst.Rows(grdTTekst.ActiveRow.Index).Delete(False)
        End If

        If grdTTekst.Rows.All.Length = 0 Then
            grdTTekst.Rows.Band.AddNew()
        End If
    End Sub

    ''' <summary>
    ''' Builds the grid's in-memory table, binds it, and attaches each drop-down as its column's
    ''' value list. It sets captions, column order and visibility by GrpCode, and gives visible
    ''' columns equal widths. It ends by adding one blank row, which the load handler fills with the
    ''' first stored line. It must run after LoadForm, because the value lists it attaches are bound
    ''' there.
    ''' </summary>
    Private Sub ShowMaterialCombos()

        ' Setting 215 holds column positions as single digits. An absent value, or one shorter
        ' than five characters, falls back to "42315".
        Dim setting As Object = OpusGlobal.Instance.MainWebService.GetRegSetting(CType(OpusGlobal.Instance.ActiveBusiness, Global.OPUS.Data.Main.Actor).ActorID, 215, SettingType.User)


        If setting = Nothing OrElse setting.ToString.Length < 5 Then
            setting = "42315"
        End If


        grdTTekst.DisplayLayout.AddNewBox.Appearance.BackColor = System.Drawing.Color.White
        grdTTekst.DisplayLayout.AddNewBox.Appearance.ForeColor = System.Drawing.Color.Black

        ' These two locals only supply the Integer and Guid types for the DataTable columns; the
        ' new GUID's value is not stored anywhere.
        Dim ddIntColor As Integer
        Dim ddGuidMaterial As Guid = Guid.NewGuid()

        Dim myDS As New DataSet
        ' The grid keeps this DataTable order unless VisiblePosition is set. Lookup columns are
        ' Guid, Color is Integer to match TreatmentColourID, and Amount and Measurement are
        ' strings.
        myDS.Tables.Add("Materials")
        myDS.Tables(0).Columns.Add("Tekst")
        myDS.Tables(0).Columns(0).DataType = "".GetType
        myDS.Tables(0).Columns.Add("Material")
        myDS.Tables(0).Columns(1).DataType = ddGuidMaterial.GetType
        myDS.Tables(0).Columns.Add("Bonding")
        myDS.Tables(0).Columns(2).DataType = ddGuidMaterial.GetType
        myDS.Tables(0).Columns.Add("Etch")
        myDS.Tables(0).Columns(3).DataType = ddGuidMaterial.GetType
        myDS.Tables(0).Columns.Add("Liner")
        myDS.Tables(0).Columns(4).DataType = ddGuidMaterial.GetType
        myDS.Tables(0).Columns.Add("Cement")
        myDS.Tables(0).Columns(5).DataType = ddGuidMaterial.GetType
        myDS.Tables(0).Columns.Add("Color")
        myDS.Tables(0).Columns(6).DataType = ddIntColor.GetType
        myDS.Tables(0).Columns.Add("Amount")
        myDS.Tables(0).Columns(7).DataType = "".GetType
        myDS.Tables(0).Columns.Add("Measurement")
        myDS.Tables(0).Columns(8).DataType = "".GetType
        myDS.Tables(0).Columns.Add("System")
        myDS.Tables(0).Columns(9).DataType = ddGuidMaterial.GetType
        myDS.Tables(0).Columns.Add("Irrigation")
        myDS.Tables(0).Columns(10).DataType = ddGuidMaterial.GetType
        myDS.Tables(0).Columns.Add("TopFilling")
        myDS.Tables(0).Columns(11).DataType = ddGuidMaterial.GetType

        ' Binding the DataSet gives the grid band 0 with these twelve columns, which every later
        ' Columns("...") lookup in the form depends on.
        grdTTekst.DataSource = myDS

        grdTTekst.Visible = True
        cmdAddMaterialRow.Visible = True
        cmdRemoveMaterialRow.Visible = True
        grdTTekst.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns
        grdTTekst.DisplayLayout.Override.AllowAddNew = Infragistics.Win.UltraWinGrid.AllowAddNew.Yes

        grdTTekst.DisplayLayout.Bands(0).Columns("Tekst").Hidden = True
        grdTTekst.DisplayLayout.Bands(0).Columns("Material").ValueList = materialDropDown
        grdTTekst.DisplayLayout.Bands(0).Columns("Material").ButtonDisplayStyle = Infragistics.Win.UltraWinGrid.ButtonDisplayStyle.Always
        grdTTekst.DisplayLayout.Bands(0).Columns("Material").Header.Caption = UpgradeSupport.LoadResString("strMaterialHeader")
        ' Each digit of the setting is converted implicitly to a header position. Character 0
        ' places Material, 1 Liner, 2 Bonding, 3 Etch and 4 Cement. With the default "42315" that
        ' is Etch 1, Liner 2, Bonding 3, Material 4 and Cement 5. A non-digit character makes the
        ' conversion throw.
        grdTTekst.DisplayLayout.Bands(0).Columns("Material").Header.VisiblePosition = setting.ToString().Substring(0, 1)

        grdTTekst.DisplayLayout.Bands(0).Columns("Bonding").ValueList = bondingDropDown
        grdTTekst.DisplayLayout.Bands(0).Columns("Bonding").ButtonDisplayStyle = Infragistics.Win.UltraWinGrid.ButtonDisplayStyle.Always
        grdTTekst.DisplayLayout.Bands(0).Columns("Bonding").Header.Caption = UpgradeSupport.LoadResString("strBondingHeader")
        grdTTekst.DisplayLayout.Bands(0).Columns("Bonding").Header.VisiblePosition = setting.ToString().Substring(2, 1)

        grdTTekst.DisplayLayout.Bands(0).Columns("Etch").ValueList = etchDropDown
        grdTTekst.DisplayLayout.Bands(0).Columns("Etch").ButtonDisplayStyle = Infragistics.Win.UltraWinGrid.ButtonDisplayStyle.Always
        grdTTekst.DisplayLayout.Bands(0).Columns("Etch").Header.Caption = UpgradeSupport.LoadResString("strEtchHeader")
        grdTTekst.DisplayLayout.Bands(0).Columns("Etch").Header.VisiblePosition = setting.ToString().Substring(3, 1)

        grdTTekst.DisplayLayout.Bands(0).Columns("Liner").ValueList = linerDropDown
        grdTTekst.DisplayLayout.Bands(0).Columns("Liner").ButtonDisplayStyle = Infragistics.Win.UltraWinGrid.ButtonDisplayStyle.Always
        grdTTekst.DisplayLayout.Bands(0).Columns("Liner").Header.Caption = UpgradeSupport.LoadResString("strLinerHeader")
        grdTTekst.DisplayLayout.Bands(0).Columns("Liner").Header.VisiblePosition = setting.ToString().Substring(1, 1)

        grdTTekst.DisplayLayout.Bands(0).Columns("Cement").ValueList = cementDropDown
        grdTTekst.DisplayLayout.Bands(0).Columns("Cement").ButtonDisplayStyle = Infragistics.Win.UltraWinGrid.ButtonDisplayStyle.Always
        grdTTekst.DisplayLayout.Bands(0).Columns("Cement").Header.Caption = UpgradeSupport.LoadResString("strCementHeader")
        grdTTekst.DisplayLayout.Bands(0).Columns("Cement").Header.VisiblePosition = setting.ToString().Substring(4, 1)

        grdTTekst.DisplayLayout.Bands(0).Columns("Color").ValueList = colorDropDown
        grdTTekst.DisplayLayout.Bands(0).Columns("Color").ButtonDisplayStyle = Infragistics.Win.UltraWinGrid.ButtonDisplayStyle.Always
        grdTTekst.DisplayLayout.Bands(0).Columns("Color").Header.Caption = UpgradeSupport.LoadResString("strColorHeader")

        ' Color is shown only for these six group codes and hidden for all others. When hidden,
        ' the save path picks up no colour from it.
        If GrpCode = 29700 Or GrpCode = 29800 Or GrpCode = 26300 Or _
            GrpCode = 26400 Or GrpCode = 26500 Or GrpCode = 26100 Then
            grdTTekst.DisplayLayout.Bands(0).Columns("Color").Hidden = False

            '29700 Keramiske veneerer 
            '29800 Keramiske inlay/onlay 
            '26300 Bro
            '26400 Gryte/pedestal
            '26500 Krone
        Else
            grdTTekst.DisplayLayout.Bands(0).Columns("Color").Hidden = True
        End If

        grdTTekst.DisplayLayout.Bands(0).Columns("Measurement").ValueList = measurementDropDown
        grdTTekst.DisplayLayout.Bands(0).Columns("Measurement").Header.Caption = UpgradeSupport.LoadResString("strMeasurementHeader")
        grdTTekst.DisplayLayout.Bands(0).Columns("Amount").Header.Caption = UpgradeSupport.LoadResString("strAmountHeader")

        ' Amount and Measurement are shown only for group code 24200. When hidden, the first save
        ' branch leaves them out, yet the material-less save branch still reads them from their
        ' cells.
        If GrpCode <> 24200 Then
            grdTTekst.DisplayLayout.Bands(0).Columns("Amount").Hidden = True
            grdTTekst.DisplayLayout.Bands(0).Columns("Measurement").Hidden = True
        End If

        ' System, irrigation and top filling start hidden for every group code; only 29400 reveals
        ' them below.
        grdTTekst.DisplayLayout.Bands(0).Columns("System").ValueList = _systemDropDown
        grdTTekst.DisplayLayout.Bands(0).Columns("System").ButtonDisplayStyle = Infragistics.Win.UltraWinGrid.ButtonDisplayStyle.Always
        grdTTekst.DisplayLayout.Bands(0).Columns("System").Header.Caption = OPUS.UI.Main.Properties.Resources.frmMaterials_Tab_System
        grdTTekst.DisplayLayout.Bands(0).Columns("System").Hidden = True

        grdTTekst.DisplayLayout.Bands(0).Columns("Irrigation").ValueList = _irrigationDropDown
        grdTTekst.DisplayLayout.Bands(0).Columns("Irrigation").ButtonDisplayStyle = Infragistics.Win.UltraWinGrid.ButtonDisplayStyle.Always
        grdTTekst.DisplayLayout.Bands(0).Columns("Irrigation").Header.Caption = OPUS.UI.Main.Properties.Resources.frmMaterials_Tab_Irrigation
        grdTTekst.DisplayLayout.Bands(0).Columns("Irrigation").Hidden = True

        grdTTekst.DisplayLayout.Bands(0).Columns("TopFilling").ValueList = _topFillingDropDown
        grdTTekst.DisplayLayout.Bands(0).Columns("TopFilling").ButtonDisplayStyle = Infragistics.Win.UltraWinGrid.ButtonDisplayStyle.Always
        grdTTekst.DisplayLayout.Bands(0).Columns("TopFilling").Header.Caption = OPUS.UI.Main.Properties.Resources.frmMaterials_Tab_TopFilling
        grdTTekst.DisplayLayout.Bands(0).Columns("TopFilling").Hidden = True


        ' Group code 29400 swaps bonding, etch and liner for system, irrigation and top filling,
        ' and fixes positions 1 to 5. This overrides the digit setting for Cement and Material.
        ' Color keeps the visibility the group-code check above gave it.
        If GrpCode = 29400 Then

            grdTTekst.DisplayLayout.Bands(0).Columns("Bonding").Hidden = True
            grdTTekst.DisplayLayout.Bands(0).Columns("Etch").Hidden = True
            grdTTekst.DisplayLayout.Bands(0).Columns("Liner").Hidden = True

            grdTTekst.DisplayLayout.Bands(0).Columns("System").Hidden = False
            grdTTekst.DisplayLayout.Bands(0).Columns("Irrigation").Hidden = False
            grdTTekst.DisplayLayout.Bands(0).Columns("TopFilling").Hidden = False

            grdTTekst.DisplayLayout.Bands(0).Columns("System").Header.VisiblePosition = 1
            grdTTekst.DisplayLayout.Bands(0).Columns("Irrigation").Header.VisiblePosition = 2
            grdTTekst.DisplayLayout.Bands(0).Columns("Cement").Header.VisiblePosition = 3
            grdTTekst.DisplayLayout.Bands(0).Columns("Material").Header.VisiblePosition = 4
            grdTTekst.DisplayLayout.Bands(0).Columns("TopFilling").Header.VisiblePosition = 5

        End If

        ' Counts visible columns to split the grid width evenly. Material and Cement are never
        ' hidden here, so the divisor is never zero.
        Dim numberOfVisibleColumns As Integer
        Dim tempcol As Infragistics.Win.UltraWinGrid.ColumnEnumerator = grdTTekst.DisplayLayout.Bands(0).Columns.GetEnumerator()

        While tempcol.MoveNext()
            If (Not tempcol.Current.Hidden) Then
                numberOfVisibleColumns = numberOfVisibleColumns + 1
            End If
        End While

        ' The quotient is converted to Short with rounding. For example, a 650-pixel grid with 6
        ' visible columns gives 108.33, stored as 108.
        Dim newColWidth As Short = grdTTekst.Width / numberOfVisibleColumns

        Dim col As Infragistics.Win.UltraWinGrid.ColumnEnumerator = grdTTekst.DisplayLayout.Bands(0).Columns.GetEnumerator()

        While col.MoveNext()
            Dim theColumn As Infragistics.Win.UltraWinGrid.UltraGridColumn = col.Current
            If (Not theColumn.Hidden) Then
                theColumn.Width = newColWidth
            End If
        End While

        ' Leaves one blank row. The load handler's first LineNo writes into it as row index 0, so
        ' without this row that first write would fail and land in VisErr.
        grdTTekst.DisplayLayout.Bands(0).AddNew()

    End Sub


    ''' <summary>
    ''' Saves by replacing. It deletes every MaterialItem for ID, writes the rebuilt journal text,
    ''' then saves each grid row again through the web service with line numbers counted from 1, and
    ''' finally closes the form. The steps run in sequence with no Try block, so an exception stops
    ''' the method after whatever steps have already run.
    ''' </summary>
    Private Sub OKPB_Click(ByVal sender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        Dim itemList As ArrayList
        Dim iLineNo As Short = 0
        Dim iColor As String = ""
        Dim iAmount As String = ""
        Dim iMeasurement As Integer

        Dim oLine As String

        ''Slett alle MaterialItems for aktuell Opus-posten
        UpgradeSupport.AdoCon.Execute("Delete From MaterialItem Where DentalRecord_ID=" & ID)

        ' The text is built from the grid before any row is saved. Trim removes the trailing
        ' spaces left by the last row's amount and measurement parts.
        oLine = BuildDynamicText.Trim()

        'update the text in the journal
        Dim cmdUpdate As New ADODB.Command
        cmdUpdate.ActiveConnection = UpgradeSupport.AdoCon
        cmdUpdate.CommandText = "UPDATE Journal SET MaterialText = ? WHERE ID=" & ID
        ' The text goes in as a parameter typed as long Unicode text. Math.Max keeps the declared
        ' size at least 1 when the text is empty, because ADO needs a positive size for a
        ' variable-length parameter.
        cmdUpdate.Parameters.Append(cmdUpdate.CreateParameter("MaterialText", ADODB.DataTypeEnum.adLongVarWChar, ADODB.ParameterDirectionEnum.adParamInput, Math.Max(1, oLine.Length), oLine))
        cmdUpdate.Execute()

        'Lagre alle MaterialItems for aktuell Opus-posten fra grdTTekst
        Dim ugr As Infragistics.Win.UltraWinGrid.UltraGridRow
        ' Each grid row gives at most one register-linked save in the first branch, plus possibly
        ' one material-less save in the second.
        For Each ugr In grdTTekst.Rows
            itemList = New ArrayList

            ' Per-row values are reset here; -1 means "no measurement" in both web service calls.
            iColor = ""
            iAmount = ""
            iMeasurement = -1
            Dim uiCell As Infragistics.Win.UltraWinGrid.UltraGridCell
            ' Visible, non-empty cells are sorted into four groups. Color, Amount and Measurement
            ' are held apart, and every other visible column is a lookup column, so itemList
            ' collects GUIDs in the band's column order. Color is kept as its displayed text, the
            ' colour name, not its TreatmentColourID.
            For Each uiCell In ugr.Cells
                If Not uiCell.Column.Hidden And Not uiCell.Value.ToString() = "" _
                    And Not uiCell.Column.Equals(grdTTekst.DisplayLayout.Bands(0).Columns("Color")) _
                    And Not uiCell.Column.Equals(grdTTekst.DisplayLayout.Bands(0).Columns("Amount")) _
                    And Not uiCell.Column.Equals(grdTTekst.DisplayLayout.Bands(0).Columns("Measurement")) Then
                    itemList.Add(uiCell.Value)
                ElseIf Not uiCell.Column.Hidden And Not uiCell.Value.ToString() = "" _
                    And uiCell.Column.Equals(grdTTekst.DisplayLayout.Bands(0).Columns("Color")) Then
                    iColor = uiCell.Text
                ElseIf Not uiCell.Column.Hidden And Not uiCell.Value.ToString() = "" _
                    And uiCell.Column.Equals(grdTTekst.DisplayLayout.Bands(0).Columns("Amount")) Then
                    iAmount = uiCell.Text
                ElseIf Not uiCell.Column.Hidden And Not uiCell.Value.ToString() = "" _
                    And uiCell.Column.Equals(grdTTekst.DisplayLayout.Bands(0).Columns("Measurement")) Then
                    iMeasurement = uiCell.Value
                End If


            Next

            If itemList.Count > 0 Then
                iLineNo = iLineNo + 1
                ' tableName, DentalRecord_ID, LineNo, _color, _amount, _measurement
                OpusGlobal.Instance.MainWebService.SaveMaterialItems(itemList, ID, iLineNo, iColor, iAmount, iMeasurement, OpusGlobal.Instance.MainWebService.GetRegSetting(CType(OpusGlobal.Instance.ActiveBusiness, Global.OPUS.Data.Main.Actor).ActorID, 216, SettingType.User))

            End If


            ' Second pass for rows whose Material cell is empty. If the row still has an amount or
            ' measurement, it is saved as an item with a fresh GUID and no register link. This
            ' runs whatever the first branch did, so a row with a bonding, no material and an
            ' amount is saved by both calls under two line numbers.
            Dim cell2 As Infragistics.Win.UltraWinGrid.UltraGridCell
            For Each cell2 In ugr.Cells
                If cell2.Column.Equals(grdTTekst.DisplayLayout.Bands(0).Columns("Material")) _
                    And cell2.Value.ToString() = "" Then

                    iAmount = ""
                    iMeasurement = -1

                    Dim _id As Guid = Guid.NewGuid

                    ' Amount and Measurement are read straight from their cells here, whether
                    ' visible or not. DBNull is checked first because comparing DBNull with a
                    ' string throws in Visual Basic.
                    If Not ugr.Cells.Item(grdTTekst.DisplayLayout.Bands(0).Columns("Amount").Index).Value Is DBNull.Value Then
                        If ugr.Cells.Item(grdTTekst.DisplayLayout.Bands(0).Columns("Amount").Index).Value <> "" Then
                            iAmount = CStr(ugr.Cells.Item(grdTTekst.DisplayLayout.Bands(0).Columns("Amount").Index).Value)
                        End If
                    End If

                    If Not ugr.Cells.Item(grdTTekst.DisplayLayout.Bands(0).Columns("Measurement").Index).Value Is DBNull.Value Then
                        If ugr.Cells.Item(grdTTekst.DisplayLayout.Bands(0).Columns("Measurement").Index).Value <> "" Then
                            ' CInt turns the stored measurement text into the ID that is passed
                            ' on; a non-numeric value throws.
                            iMeasurement = CInt(ugr.Cells.Item(grdTTekst.DisplayLayout.Bands(0).Columns("Measurement").Index).Value)
                        End If
                    End If

                    If iAmount <> "" Or iMeasurement <> -1 Then
                        iLineNo = iLineNo + 1
                        ' The record ID here comes from the current recordset of objJr rather than
                        ' from the ID field. iColor still holds any colour found in the first pass
                        ' for this row. Exit For stops after one save per row.
                        OpusGlobal.Instance.MainWebService.SaveMaterialItemsWithoutConnectionToMaterialRegister(_id, CInt(IkkeNullTall(objJr.rs.Fields("ID").Value)), iLineNo, iColor, iAmount, iMeasurement, OpusGlobal.Instance.MainWebService.GetRegSetting(CType(OpusGlobal.Instance.ActiveBusiness, Global.OPUS.Data.Main.Actor).ActorID, 216, SettingType.User))
                        Exit For
                    End If
                End If
            Next
        Next
        Me.Close()
    End Sub

    ''' <summary>
    ''' Closes without touching the database; the delete and save happen only in OKPB_Click.
    ''' </summary>
    Private Sub AvbrytPB_Click(ByVal sender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click

        Me.Close()

    End Sub

    ''' <summary>
    ''' Sets the window title and both button captions from resource strings, looked up once by name
    ''' and twice by numeric id.
    ''' </summary>
    Private Sub Translate()
        Text = UpgradeSupport.LoadResString("ChangeMaterial")
        cmdOK.Text = UpgradeSupport.LoadResString(3)
        cmdCancel.Text = UpgradeSupport.LoadResString(2)
    End Sub

End Class
