' Fills ten Infragistics dropdowns on the form with lookup data from a single web-service call for
' the form's group code, so every list comes from the same DataSet. Each dropdown is bound to a
' named table. It shows a name column, stores a GUID or ID as its value, hides bookkeeping columns
' and gets headers from two resource sources. A per-business numeric setting is then read as a bit
' mask that hides optional article, date, batch and manufacturer columns in the eight
' article-style lists; the colour and measurement lists are outside that mask. Each list must be
' bound before its columns are configured, because band 0 and its columns come from the bound
' table.
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win
Imports OPUS.Data.Main
Imports System.Windows.Forms.DataVisualization.Charting
Imports OPUS.Global

Partial Public Class frmJrLinje
    Inherits OPUS.UI.General.frmBase



    ''' <summary>
    ''' Configures the passed dropdowns in place and returns nothing. No parameter is ever
    ''' reassigned, so ByRef has no effect for the caller. Each call makes a new web-service request
    ''' and rebinds all ten lists, replacing whatever data source they had before.
    ''' </summary>
    Private Sub GetMaterialDropdown(ByRef materialDropDown As UltraDropDown, ByRef linerDropDown As UltraDropDown, ByRef bondingDropDown As UltraDropDown, ByRef etchDropDown As UltraDropDown, ByRef measurementDropDown As UltraDropDown, ByRef cementDropDown As UltraDropDown, ByRef colorDropDown As UltraDropDown, ByRef systemDropDown As UltraDropDown, ByRef irrigationDropDown As UltraDropDown, ByRef topFillingDropDown As UltraDropDown)
        Dim ds As DataSet
        ' The group code is converted with CInt before the request. Every table used below is
        ' taken from this one DataSet, so all ten lists reflect the same response.
        ds = OPUS.Global.OpusGlobal.Instance.MainWebService.GetMaterialLinerByOCode(CInt(GrpCode))

        ' Binding must come first: band 0 and its columns are built from the table's schema, and
        ' every column lookup that follows depends on this assignment. The user sees MaterialName,
        ' while the row's MaterialGUID becomes the selected value.
        materialDropDown.DataSource = ds.Tables("Material")
        materialDropDown.DisplayMember = "MaterialName"
        materialDropDown.ValueMember = "MaterialGUID"
        ' The timestamp, printout text, treatment code and GUID key columns are hidden. The GUID
        ' stays usable as the value member even though it is not shown. Every column name used
        ' from here on must exist in the returned table, because the layout is looked up by key.
        materialDropDown.DisplayLayout.Bands(0).Columns("TS_Material").Hidden = True
        materialDropDown.DisplayLayout.Bands(0).Columns("PrintoutText").Hidden = True
        materialDropDown.DisplayLayout.Bands(0).Columns("TreatmentCode_ID").Hidden = True
        materialDropDown.DisplayLayout.Bands(0).Columns("MaterialGUID").Hidden = True
        ' Article, name, batch and manufacturer headers come from LoadResString keys. Article ID,
        ' article number, batch and manufacturer share the same keys in every article-style list,
        ' so changing one key relabels that column everywhere.
        materialDropDown.DisplayLayout.Bands(0).Columns("ArticleID").Header.Caption = UpgradeSupport.LoadResString("strMatArticleIDHeader")
        materialDropDown.DisplayLayout.Bands(0).Columns("ArticleNumber").Header.Caption = UpgradeSupport.LoadResString("strMatArticleNumberHeader")
        materialDropDown.DisplayLayout.Bands(0).Columns("MaterialName").Header.Caption = UpgradeSupport.LoadResString("strMaterialHeader")
        materialDropDown.DisplayLayout.Bands(0).Columns("BatchID").Header.Caption = UpgradeSupport.LoadResString("strMatBatchIDHeader")
        materialDropDown.DisplayLayout.Bands(0).Columns("Manufacturer").Header.Caption = UpgradeSupport.LoadResString("strMatManufacturer")
        ' The three date headers come from the strongly typed Properties.Resources instead of
        ' LoadResString. A caption set here is kept even if the bit mask below later hides the
        ' column.
        materialDropDown.DisplayLayout.Bands(0).Columns("OpusRegDate").Header.Caption = OPUS.UI.Main.Properties.Resources.frmMaterialOpusRegDateHeader
        materialDropDown.DisplayLayout.Bands(0).Columns("ManufacturingDate").Header.Caption = OPUS.UI.Main.Properties.Resources.frmMaterialManufacturingDateHeader
        materialDropDown.DisplayLayout.Bands(0).Columns("ExpireDate").Header.Caption = OPUS.UI.Main.Properties.Resources.frmMaterialExpireDateHeader

        ' Bonding repeats the material setup with its own table, name column, GUID key and
        ' timestamp column. Only the header key for the name column differs from the material
        ' block.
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

        ' Etch follows the same pattern. Its table must contain the same shared article, batch,
        ' manufacturer and date columns, because the mask below addresses them by name in this
        ' list too.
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

        ' Each block touches only its own dropdown and the shared DataSet, so the order of the
        ' blocks does not matter to the result.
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

        ' Cement is configured like the other article-style lists. It is one of the eight lists
        ' that the bit mask below acts on.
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

        ' The colour list has a different shape. Its value is an ID rather than a GUID, only the
        ' code and name columns get headers, and it is left out of the bit-mask hiding below.
        colorDropDown.DataSource = ds.Tables("TreatmentColour")
        colorDropDown.DisplayMember = "ColourName"
        colorDropDown.ValueMember = "TreatmentColourID"
        ' Only the three columns named here are hidden in the colour list; any other column in
        ' that table stays visible.
        colorDropDown.DisplayLayout.Bands(0).Columns("TreatmentColourID").Hidden = True
        colorDropDown.DisplayLayout.Bands(0).Columns("TS_TreatmentColour").Hidden = True
        colorDropDown.DisplayLayout.Bands(0).Columns("PrintoutText").Hidden = True
        colorDropDown.DisplayLayout.Bands(0).Columns("ColourCode").Header.Caption = UpgradeSupport.LoadResString("strColourCodeHeader")
        colorDropDown.DisplayLayout.Bands(0).Columns("ColourName").Header.Caption = UpgradeSupport.LoadResString("strColourNameHeader")

        ' Measurement gets only a display/value binding and a hidden ID. No headers are set, so
        ' its columns keep the grid's default headers, and the bit mask does not touch it.
        measurementDropDown.DataSource = ds.Tables("Measurement")
        measurementDropDown.DisplayMember = "MeasurementName"
        measurementDropDown.ValueMember = "MeasurementID"
        measurementDropDown.DisplayLayout.Bands(0).Columns("MeasurementID").Hidden = True

        ' System follows the material pattern. Its name column reuses the strMaterialHeader key
        ' rather than a key of its own.
        systemDropDown.DataSource = ds.Tables("System")
        systemDropDown.DisplayMember = "SystemName"
        systemDropDown.ValueMember = "SystemGUID"
        systemDropDown.DisplayLayout.Bands(0).Columns("TS_System").Hidden = True
        systemDropDown.DisplayLayout.Bands(0).Columns("PrintoutText").Hidden = True
        systemDropDown.DisplayLayout.Bands(0).Columns("TreatmentCode_ID").Hidden = True
        systemDropDown.DisplayLayout.Bands(0).Columns("SystemGUID").Hidden = True
        systemDropDown.DisplayLayout.Bands(0).Columns("ArticleID").Header.Caption = UpgradeSupport.LoadResString("strMatArticleIDHeader")
        systemDropDown.DisplayLayout.Bands(0).Columns("ArticleNumber").Header.Caption = UpgradeSupport.LoadResString("strMatArticleNumberHeader")
        systemDropDown.DisplayLayout.Bands(0).Columns("SystemName").Header.Caption = UpgradeSupport.LoadResString("strMaterialHeader")
        systemDropDown.DisplayLayout.Bands(0).Columns("BatchID").Header.Caption = UpgradeSupport.LoadResString("strMatBatchIDHeader")
        systemDropDown.DisplayLayout.Bands(0).Columns("Manufacturer").Header.Caption = UpgradeSupport.LoadResString("strMatManufacturer")
        systemDropDown.DisplayLayout.Bands(0).Columns("OpusRegDate").Header.Caption = OPUS.UI.Main.Properties.Resources.frmMaterialOpusRegDateHeader
        systemDropDown.DisplayLayout.Bands(0).Columns("ManufacturingDate").Header.Caption = OPUS.UI.Main.Properties.Resources.frmMaterialManufacturingDateHeader
        systemDropDown.DisplayLayout.Bands(0).Columns("ExpireDate").Header.Caption = OPUS.UI.Main.Properties.Resources.frmMaterialExpireDateHeader

        ' Irrigation is set up the same way and also uses strMaterialHeader for its name column.
        irrigationDropDown.DataSource = ds.Tables("Irrigation")
        irrigationDropDown.DisplayMember = "IrrigationName"
        irrigationDropDown.ValueMember = "IrrigationGUID"
        irrigationDropDown.DisplayLayout.Bands(0).Columns("TS_Irrigation").Hidden = True
        irrigationDropDown.DisplayLayout.Bands(0).Columns("PrintoutText").Hidden = True
        irrigationDropDown.DisplayLayout.Bands(0).Columns("TreatmentCode_ID").Hidden = True
        irrigationDropDown.DisplayLayout.Bands(0).Columns("IrrigationGUID").Hidden = True
        irrigationDropDown.DisplayLayout.Bands(0).Columns("ArticleID").Header.Caption = UpgradeSupport.LoadResString("strMatArticleIDHeader")
        irrigationDropDown.DisplayLayout.Bands(0).Columns("ArticleNumber").Header.Caption = UpgradeSupport.LoadResString("strMatArticleNumberHeader")
        irrigationDropDown.DisplayLayout.Bands(0).Columns("IrrigationName").Header.Caption = UpgradeSupport.LoadResString("strMaterialHeader")
        irrigationDropDown.DisplayLayout.Bands(0).Columns("BatchID").Header.Caption = UpgradeSupport.LoadResString("strMatBatchIDHeader")
        irrigationDropDown.DisplayLayout.Bands(0).Columns("Manufacturer").Header.Caption = UpgradeSupport.LoadResString("strMatManufacturer")
        irrigationDropDown.DisplayLayout.Bands(0).Columns("OpusRegDate").Header.Caption = OPUS.UI.Main.Properties.Resources.frmMaterialOpusRegDateHeader
        irrigationDropDown.DisplayLayout.Bands(0).Columns("ManufacturingDate").Header.Caption = OPUS.UI.Main.Properties.Resources.frmMaterialManufacturingDateHeader
        irrigationDropDown.DisplayLayout.Bands(0).Columns("ExpireDate").Header.Caption = OPUS.UI.Main.Properties.Resources.frmMaterialExpireDateHeader

        ' Top filling is the last list bound. After this block all ten dropdowns have a data
        ' source, which the column hiding below relies on because it addresses band 0 of eight of
        ' them.
        topFillingDropDown.DataSource = ds.Tables("TopFilling")
        topFillingDropDown.DisplayMember = "TopFillingName"
        topFillingDropDown.ValueMember = "TopFillingGUID"
        topFillingDropDown.DisplayLayout.Bands(0).Columns("TS_TopFilling").Hidden = True
        topFillingDropDown.DisplayLayout.Bands(0).Columns("PrintoutText").Hidden = True
        topFillingDropDown.DisplayLayout.Bands(0).Columns("TreatmentCode_ID").Hidden = True
        topFillingDropDown.DisplayLayout.Bands(0).Columns("TopFillingGUID").Hidden = True
        topFillingDropDown.DisplayLayout.Bands(0).Columns("ArticleID").Header.Caption = UpgradeSupport.LoadResString("strMatArticleIDHeader")
        topFillingDropDown.DisplayLayout.Bands(0).Columns("ArticleNumber").Header.Caption = UpgradeSupport.LoadResString("strMatArticleNumberHeader")
        topFillingDropDown.DisplayLayout.Bands(0).Columns("TopFillingName").Header.Caption = UpgradeSupport.LoadResString("strMaterialHeader")
        topFillingDropDown.DisplayLayout.Bands(0).Columns("BatchID").Header.Caption = UpgradeSupport.LoadResString("strMatBatchIDHeader")
        topFillingDropDown.DisplayLayout.Bands(0).Columns("Manufacturer").Header.Caption = UpgradeSupport.LoadResString("strMatManufacturer")
        topFillingDropDown.DisplayLayout.Bands(0).Columns("OpusRegDate").Header.Caption = OPUS.UI.Main.Properties.Resources.frmMaterialOpusRegDateHeader
        topFillingDropDown.DisplayLayout.Bands(0).Columns("ManufacturingDate").Header.Caption = OPUS.UI.Main.Properties.Resources.frmMaterialManufacturingDateHeader
        topFillingDropDown.DisplayLayout.Bands(0).Columns("ExpireDate").Header.Caption = OPUS.UI.Main.Properties.Resources.frmMaterialExpireDateHeader


        Dim objFieldList As Object
        ' Reads setting 216 for the active business as a system setting. The active business is
        ' cast to Actor to get its ID, so the cast throws if it holds another type. The value
        ' arrives as Object and is converted below.
        objFieldList = OpusGlobal.Instance.MainWebService.GetRegSetting(CType(OpusGlobal.Instance.ActiveBusiness, Actor).ActorID, 216, OPUS.Main.SettingType.System)
        Dim fields As Integer

        ' When the setting is missing, the code falls back to 142, which is 10001110 in binary.
        ' Bits 2, 4, 8 and 128 are set, so ArticleNumber, ArticleName, OpusRegDate and
        ' Manufacturer stay visible, while ArticleID, ManufacturingDate, ExpireDate and BatchID
        ' are hidden.
        If objFieldList = Nothing Then
            fields = 142 'Om registreringen saknas, ta 142
        Else
            ' The stored value goes through ToString and must be decimal integer text. Anything
            ' else makes Integer.Parse throw a FormatException, and a number outside Integer range
            ' throws an OverflowException.
            fields = Integer.Parse(objFieldList.ToString)
        End If

        ' Each of the eight bits from 1 through 128 controls one optional column across the eight
        ' article-style lists. A clear bit hides the column; a set bit leaves it as configured
        ' above. The mask can only hide, never unhide, and bits above 128 are ignored. For
        ' example, 3 keeps ArticleID and ArticleNumber and hides the other six.
        If (fields And 1) = 0 Then
            materialDropDown.DisplayLayout.Bands(0).Columns("ArticleID").Hidden = True
            bondingDropDown.DisplayLayout.Bands(0).Columns("ArticleID").Hidden = True
            etchDropDown.DisplayLayout.Bands(0).Columns("ArticleID").Hidden = True
            linerDropDown.DisplayLayout.Bands(0).Columns("ArticleID").Hidden = True
            cementDropDown.DisplayLayout.Bands(0).Columns("ArticleID").Hidden = True
            systemDropDown.DisplayLayout.Bands(0).Columns("ArticleID").Hidden = True
            irrigationDropDown.DisplayLayout.Bands(0).Columns("ArticleID").Hidden = True
            topFillingDropDown.DisplayLayout.Bands(0).Columns("ArticleID").Hidden = True
        End If
        ' Bit 2 controls ArticleNumber. The fallback 142 has this bit set, so article numbers show
        ' unless a stored setting clears it.
        If (fields And 2) = 0 Then
            materialDropDown.DisplayLayout.Bands(0).Columns("ArticleNumber").Hidden = True
            bondingDropDown.DisplayLayout.Bands(0).Columns("ArticleNumber").Hidden = True
            etchDropDown.DisplayLayout.Bands(0).Columns("ArticleNumber").Hidden = True
            linerDropDown.DisplayLayout.Bands(0).Columns("ArticleNumber").Hidden = True
            cementDropDown.DisplayLayout.Bands(0).Columns("ArticleNumber").Hidden = True
            systemDropDown.DisplayLayout.Bands(0).Columns("ArticleNumber").Hidden = True
            irrigationDropDown.DisplayLayout.Bands(0).Columns("ArticleNumber").Hidden = True
            topFillingDropDown.DisplayLayout.Bands(0).Columns("ArticleNumber").Hidden = True
        End If
        ' Bit 4 controls ArticleName. That column gets no header above, so when shown it keeps the
        ' grid's default header.
        If (fields And 4) = 0 Then
            materialDropDown.DisplayLayout.Bands(0).Columns("ArticleName").Hidden = True
            bondingDropDown.DisplayLayout.Bands(0).Columns("ArticleName").Hidden = True
            etchDropDown.DisplayLayout.Bands(0).Columns("ArticleName").Hidden = True
            linerDropDown.DisplayLayout.Bands(0).Columns("ArticleName").Hidden = True
            cementDropDown.DisplayLayout.Bands(0).Columns("ArticleName").Hidden = True
            systemDropDown.DisplayLayout.Bands(0).Columns("ArticleName").Hidden = True
            irrigationDropDown.DisplayLayout.Bands(0).Columns("ArticleName").Hidden = True
            topFillingDropDown.DisplayLayout.Bands(0).Columns("ArticleName").Hidden = True
        End If
        ' Bit 8 controls OpusRegDate, whose header came from frmMaterialOpusRegDateHeader. It is
        ' set in 142.
        If (fields And 8) = 0 Then
            materialDropDown.DisplayLayout.Bands(0).Columns("OpusRegDate").Hidden = True
            bondingDropDown.DisplayLayout.Bands(0).Columns("OpusRegDate").Hidden = True
            etchDropDown.DisplayLayout.Bands(0).Columns("OpusRegDate").Hidden = True
            linerDropDown.DisplayLayout.Bands(0).Columns("OpusRegDate").Hidden = True
            cementDropDown.DisplayLayout.Bands(0).Columns("OpusRegDate").Hidden = True
            systemDropDown.DisplayLayout.Bands(0).Columns("OpusRegDate").Hidden = True
            irrigationDropDown.DisplayLayout.Bands(0).Columns("OpusRegDate").Hidden = True
            topFillingDropDown.DisplayLayout.Bands(0).Columns("OpusRegDate").Hidden = True
        End If
        ' Bit 16 controls ManufacturingDate. It is clear in 142, so this column is hidden whenever
        ' no setting is stored.
        If (fields And 16) = 0 Then
            materialDropDown.DisplayLayout.Bands(0).Columns("ManufacturingDate").Hidden = True
            bondingDropDown.DisplayLayout.Bands(0).Columns("ManufacturingDate").Hidden = True
            etchDropDown.DisplayLayout.Bands(0).Columns("ManufacturingDate").Hidden = True
            linerDropDown.DisplayLayout.Bands(0).Columns("ManufacturingDate").Hidden = True
            cementDropDown.DisplayLayout.Bands(0).Columns("ManufacturingDate").Hidden = True
            systemDropDown.DisplayLayout.Bands(0).Columns("ManufacturingDate").Hidden = True
            irrigationDropDown.DisplayLayout.Bands(0).Columns("ManufacturingDate").Hidden = True
            topFillingDropDown.DisplayLayout.Bands(0).Columns("ManufacturingDate").Hidden = True
        End If
        ' Bit 32 controls ExpireDate, which is also clear in 142. A value of 48 sets only bits 16
        ' and 32, so the two dates would be the only optional columns left visible.
        If (fields And 32) = 0 Then
            materialDropDown.DisplayLayout.Bands(0).Columns("ExpireDate").Hidden = True
            bondingDropDown.DisplayLayout.Bands(0).Columns("ExpireDate").Hidden = True
            etchDropDown.DisplayLayout.Bands(0).Columns("ExpireDate").Hidden = True
            linerDropDown.DisplayLayout.Bands(0).Columns("ExpireDate").Hidden = True
            cementDropDown.DisplayLayout.Bands(0).Columns("ExpireDate").Hidden = True
            systemDropDown.DisplayLayout.Bands(0).Columns("ExpireDate").Hidden = True
            irrigationDropDown.DisplayLayout.Bands(0).Columns("ExpireDate").Hidden = True
            topFillingDropDown.DisplayLayout.Bands(0).Columns("ExpireDate").Hidden = True
        End If
        ' Bit 64 controls BatchID, which is clear in 142. A value of 255 sets all eight bits and
        ' hides nothing, leaving every optional column as configured above.
        If (fields And 64) = 0 Then
            materialDropDown.DisplayLayout.Bands(0).Columns("BatchID").Hidden = True
            bondingDropDown.DisplayLayout.Bands(0).Columns("BatchID").Hidden = True
            etchDropDown.DisplayLayout.Bands(0).Columns("BatchID").Hidden = True
            linerDropDown.DisplayLayout.Bands(0).Columns("BatchID").Hidden = True
            cementDropDown.DisplayLayout.Bands(0).Columns("BatchID").Hidden = True
            systemDropDown.DisplayLayout.Bands(0).Columns("BatchID").Hidden = True
            irrigationDropDown.DisplayLayout.Bands(0).Columns("BatchID").Hidden = True
            topFillingDropDown.DisplayLayout.Bands(0).Columns("BatchID").Hidden = True
        End If
        ' Bit 128 controls Manufacturer and is the highest bit read. With a value of 0, all eight
        ' optional columns are hidden in all eight lists.
        If (fields And 128) = 0 Then
            materialDropDown.DisplayLayout.Bands(0).Columns("Manufacturer").Hidden = True
            bondingDropDown.DisplayLayout.Bands(0).Columns("Manufacturer").Hidden = True
            etchDropDown.DisplayLayout.Bands(0).Columns("Manufacturer").Hidden = True
            linerDropDown.DisplayLayout.Bands(0).Columns("Manufacturer").Hidden = True
            cementDropDown.DisplayLayout.Bands(0).Columns("Manufacturer").Hidden = True
            systemDropDown.DisplayLayout.Bands(0).Columns("Manufacturer").Hidden = True
            irrigationDropDown.DisplayLayout.Bands(0).Columns("Manufacturer").Hidden = True
            topFillingDropDown.DisplayLayout.Bands(0).Columns("Manufacturer").Hidden = True
        End If
    End Sub
End Class
