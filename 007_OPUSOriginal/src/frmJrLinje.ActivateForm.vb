' Prepares the treatment-line form: it turns the tooth combo into a two-column tooth table, runs
' one-time activation work, reads price and discount permissions, and builds the materials grid.
' ActivateForm does the first-time work only while bLoaded is False, then sets it. The tooth table
' is stored in _dtTVR2008ToothPostition, and the permission results are kept in the _canChange
' flags. ShowMaterialCombos binds a typed DataSet to grdTTekst. It then orders the columns from a
' per-business setting and shows or hides them by GrpCode. Last, it gives every visible column an
' equal share of the grid width.
Imports OPUS.Global
Imports OPUS.Main
Imports OPUS.Data.Main

Partial Public Class frmJrLinje

    Inherits OPUS.UI.General.frmBase

#Region "Declarations"


#End Region


    ''' <summary>
    ''' Each call replaces _dtTVR2008ToothPostition with a fresh table, so rows from an earlier call
    ''' are dropped. The columns are added without a type, so they hold strings.
    ''' </summary>
    Public Sub LoadTVR2008ToothPostition()
        _dtTVR2008ToothPostition = New System.Data.DataTable("Teeth")
        _dtTVR2008ToothPostition.Columns.Add("Tooth")
        _dtTVR2008ToothPostition.Columns.Add("Position")
        Dim rw As DataRow
        Dim i As Integer
        Dim j As Integer
        Dim strTooth As String
        ' The list is built only when a selection exists and it is not the resource 322 entry.
        ' With no selection (SelectedIndex -1) the table stays empty.
        If Me.cboTn.Items.Count > 0 AndAlso Me.cboTn.SelectedIndex >= 0 AndAlso Not DirectCast(Me.cboTn.Items(Me.cboTn.SelectedIndex), frmJrLinje.comboItemMarkedTeeth).Displayedname = LoadResString(322) Then

            ' The check above looks only at the selected item, but this loop adds a row for every
            ' item in cboTn.
            For i = 0 To cboTn.Items.Count - 1
                ' Each Displayedname must contain a space. Mid is given length j - 1, so with no
                ' space InStr returns 0 and the length becomes negative.
                j = InStr(1, DirectCast(Me.cboTn.Items(i), frmJrLinje.comboItemMarkedTeeth).Displayedname, " ", CompareMethod.Text)
                ' Everything before the first space is the tooth text. For example, "11 upper"
                ' gives j = 3 and strTooth = "11", which is stored as both Tooth and Position.
                strTooth = Mid(DirectCast(Me.cboTn.Items(i), frmJrLinje.comboItemMarkedTeeth).Displayedname, 1, j - 1)
                rw = Me._dtTVR2008ToothPostition.NewRow
                rw.Item("Tooth") = strTooth
                rw.Item("Position") = strTooth
                Me._dtTVR2008ToothPostition.Rows.Add(rw)
            Next

        End If
    End Sub




    ''' <summary>
    ''' The block guarded by bLoaded runs only on the first activation. The focus step after it runs
    ''' on every call.
    ''' </summary>
    Public Sub ActivateForm()

        If Not Me.bLoaded Then
            ' bLoaded is set before ShowJaw, so a second activation during that call skips the
            ' one-time block.
            Me.bLoaded = True

            ShowJaw()

            ' IsLoadingNewTexts is True only while ClearSelection runs. Any code that checks the
            ' flag during that call sees a load in progress.
            Me.IsLoadingNewTexts = True

            Me.dgvTreatments.ClearSelection()

            Me.IsLoadingNewTexts = False

        End If

        ' For group codes 29400, 28300 and 20450, input always starts in tReamer0, on each
        ' activation.
        If Me.GrpCode = 29400 Or Me.GrpCode = 28300 Or Me.GrpCode = 20450 Then
            Me.tReamer0.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Stores the permission results in the _canChange flags for other code to read. Here they only
    ''' switch off keyboard shortcuts in the price and discount boxes, which does not make those
    ''' boxes read-only.
    ''' </summary>
    Private Sub PrepareForPermissions()

#Region " Set permissions for Discount, BasePrice and Pricelist"

        _canChangePrice = MyBase.PermissionProvider.HasAccess(OpusGlobal.Instance.Permission, Main.Entity.FTreatment_EditPrice, Main.Permission.Changeproperty)
        _canChangePricelist = MyBase.PermissionProvider.HasAccess(OpusGlobal.Instance.Permission, Main.Entity.fTreatment_EditPrisliste, Main.Permission.Changeproperty)

        '  if not allowed to change price, disable pricefield
        If Not _canChangePrice Then
            Me.tBel.ShortcutsEnabled = False
        End If

        ' Dette gjelder bare Norge
        If OpusGlobal.Instance.App.Country = OpusCountry.Norway Then
            ' Outside Norway, _canChangeDiscount is not assigned here and keeps whatever value it
            ' already had.
            _canChangeDiscount = MyBase.PermissionProvider.HasAccess(OpusGlobal.Instance.Permission, Main.Entity.fTreatment_EditDiscount, Main.Permission.Changeproperty)

            If Not _canChangeDiscount Then
                Me.txtDiscount.ShortcutsEnabled = False
            End If
        End If

#End Region

    End Sub

    Private Sub ShowMaterialCombos()

        ' Setting 215 is read for the active business. Its characters give the column positions
        ' for Material, Liner, Bonding, Etch and Cement, in that order.
        Dim strMaterialHeaderOrder As Object = OpusGlobal.Instance.MainWebService.GetRegSetting(CType(OpusGlobal.Instance.ActiveBusiness, Actor).ActorID, 215, SettingType.GeneralTreatmentSettingsOfTypeString)
        ' A missing value, or one shorter than five characters, falls back to "42315". That
        ' default puts Material at 4, Liner at 2, Bonding at 3, Etch at 1 and Cement at 5.
        If strMaterialHeaderOrder = Nothing OrElse strMaterialHeaderOrder.ToString.Length < 5 Then
            strMaterialHeaderOrder = "42315" 'set default order
        End If

        Dim matDrop As New Infragistics.Win.UltraWinGrid.UltraDropDown
        Dim linerDrop As New Infragistics.Win.UltraWinGrid.UltraDropDown
        Dim bonddrop As New Infragistics.Win.UltraWinGrid.UltraDropDown
        Dim etchDrop As New Infragistics.Win.UltraWinGrid.UltraDropDown
        Dim measureDrop As New Infragistics.Win.UltraWinGrid.UltraDropDown
        Dim cementDrop As New Infragistics.Win.UltraWinGrid.UltraDropDown
        Dim colorDrop As New Infragistics.Win.UltraWinGrid.UltraDropDown
        Dim systemDrop As New Infragistics.Win.UltraWinGrid.UltraDropDown
        Dim irrigationDrop As New Infragistics.Win.UltraWinGrid.UltraDropDown
        Dim topFillingDrop As New Infragistics.Win.UltraWinGrid.UltraDropDown

        ' The ten dropdowns are handed to GetMaterialDropdown and then used below as the value
        ' lists of the matching columns.
        GetMaterialDropdown(matDrop, linerDrop, bonddrop, etchDrop, measureDrop, cementDrop, colorDrop, systemDrop, irrigationDrop, topFillingDrop)

        Me.grdTTekst.DisplayLayout.AddNewBox.Appearance.BackColor = System.Drawing.Color.White
        Me.grdTTekst.DisplayLayout.AddNewBox.Appearance.ForeColor = System.Drawing.Color.Black

        Dim intNO As Integer
        ' strGUID and intNO are used only for their types. Material, Bonding, Etch, Liner, Cement,
        ' System, Irrigation and TopFilling hold Guids, Color holds an Integer, and the rest hold
        ' strings.
        Dim strGUID As Guid = System.Guid.NewGuid
        Dim materialsetDS As New DataSet

        'Layout Materials-dataset
        '----------------------------------------------
        materialsetDS.Tables.Add("Materials")
        ' The column indexes used with DataType depend on the order of the Add calls, so a new
        ' column must be added at the end or every index after it shifts.
        materialsetDS.Tables(0).Columns.Add("Tekst")
        materialsetDS.Tables(0).Columns(0).DataType = "".GetType
        materialsetDS.Tables(0).Columns.Add("Material")
        materialsetDS.Tables(0).Columns(1).DataType = strGUID.GetType
        materialsetDS.Tables(0).Columns.Add("Bonding")
        materialsetDS.Tables(0).Columns(2).DataType = strGUID.GetType
        materialsetDS.Tables(0).Columns.Add("Etch")
        materialsetDS.Tables(0).Columns(3).DataType = strGUID.GetType
        materialsetDS.Tables(0).Columns.Add("Liner")
        materialsetDS.Tables(0).Columns(4).DataType = strGUID.GetType
        materialsetDS.Tables(0).Columns.Add("Cement")
        materialsetDS.Tables(0).Columns(5).DataType = strGUID.GetType
        materialsetDS.Tables(0).Columns.Add("Color")
        materialsetDS.Tables(0).Columns(6).DataType = intNO.GetType
        materialsetDS.Tables(0).Columns.Add("Amount")
        materialsetDS.Tables(0).Columns(7).DataType = "".GetType

        materialsetDS.Tables(0).Columns.Add("Measurement")
        materialsetDS.Tables(0).Columns(8).DataType = "".GetType
        materialsetDS.Tables(0).Columns.Add("System")
        materialsetDS.Tables(0).Columns(9).DataType = strGUID.GetType
        materialsetDS.Tables(0).Columns.Add("Irrigation")
        materialsetDS.Tables(0).Columns(10).DataType = strGUID.GetType
        materialsetDS.Tables(0).Columns.Add("TopFilling")
        materialsetDS.Tables(0).Columns(11).DataType = strGUID.GetType

        ' Binding has to come before the band settings below, because Bands(0).Columns is filled
        ' from the bound table.
        Me.grdTTekst.DataSource = materialsetDS

        Me.grdTTekst.Visible = True
        Me.cmdAddMaterialRow.Visible = True
        Me.cmdRemoveMaterialRow.Visible = True

        Me.grdTTekst.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns
        Me.grdTTekst.DisplayLayout.Override.AllowAddNew = Infragistics.Win.UltraWinGrid.AllowAddNew.Yes
        Me.grdTTekst.DisplayLayout.Bands(0).Columns("Tekst").Hidden = True

        Me.grdTTekst.DisplayLayout.Bands(0).Columns("Material").ValueList = matDrop
        Me.grdTTekst.DisplayLayout.Bands(0).Columns("Material").ButtonDisplayStyle = Infragistics.Win.UltraWinGrid.ButtonDisplayStyle.Always
        Me.grdTTekst.DisplayLayout.Bands(0).Columns("Material").Header.Caption = LoadResString("strMaterialHeader")
        ' The character is converted implicitly to a position number, so each of the five
        ' characters must be a digit.
        Me.grdTTekst.DisplayLayout.Bands(0).Columns("Material").Header.VisiblePosition = strMaterialHeaderOrder.ToString.Substring(0, 1)
        Me.grdTTekst.DisplayLayout.Bands(0).Columns("Bonding").ValueList = bonddrop
        Me.grdTTekst.DisplayLayout.Bands(0).Columns("Bonding").ButtonDisplayStyle = Infragistics.Win.UltraWinGrid.ButtonDisplayStyle.Always
        Me.grdTTekst.DisplayLayout.Bands(0).Columns("Bonding").Header.Caption = LoadResString("strBondingHeader")
        Me.grdTTekst.DisplayLayout.Bands(0).Columns("Bonding").Header.VisiblePosition = strMaterialHeaderOrder.ToString.Substring(2, 1)
        Me.grdTTekst.DisplayLayout.Bands(0).Columns("Etch").ValueList = etchDrop
        Me.grdTTekst.DisplayLayout.Bands(0).Columns("Etch").ButtonDisplayStyle = Infragistics.Win.UltraWinGrid.ButtonDisplayStyle.Always
        Me.grdTTekst.DisplayLayout.Bands(0).Columns("Etch").Header.Caption = LoadResString("strEtchHeader")
        Me.grdTTekst.DisplayLayout.Bands(0).Columns("Etch").Header.VisiblePosition = strMaterialHeaderOrder.ToString.Substring(3, 1)
        Me.grdTTekst.DisplayLayout.Bands(0).Columns("Liner").ValueList = linerDrop
        Me.grdTTekst.DisplayLayout.Bands(0).Columns("Liner").ButtonDisplayStyle = Infragistics.Win.UltraWinGrid.ButtonDisplayStyle.Always
        Me.grdTTekst.DisplayLayout.Bands(0).Columns("Liner").Header.Caption = LoadResString("strLinerHeader")
        Me.grdTTekst.DisplayLayout.Bands(0).Columns("Liner").Header.VisiblePosition = strMaterialHeaderOrder.ToString.Substring(1, 1)
        Me.grdTTekst.DisplayLayout.Bands(0).Columns("Cement").ValueList = cementDrop
        Me.grdTTekst.DisplayLayout.Bands(0).Columns("Cement").ButtonDisplayStyle = Infragistics.Win.UltraWinGrid.ButtonDisplayStyle.Always
        Me.grdTTekst.DisplayLayout.Bands(0).Columns("Cement").Header.Caption = LoadResString("strCementHeader")
        Me.grdTTekst.DisplayLayout.Bands(0).Columns("Cement").Header.VisiblePosition = strMaterialHeaderOrder.ToString.Substring(4, 1)
        Me.grdTTekst.DisplayLayout.Bands(0).Columns("Color").ValueList = colorDrop
        Me.grdTTekst.DisplayLayout.Bands(0).Columns("Color").ButtonDisplayStyle = Infragistics.Win.UltraWinGrid.ButtonDisplayStyle.Always
        Me.grdTTekst.DisplayLayout.Bands(0).Columns("Color").Header.Caption = LoadResString("strColorHeader")
        ' Color is shown only for these six group codes, so for 29400 it stays hidden.
        If GrpCode = 29700 Or GrpCode = 29800 Or GrpCode = 26300 Or GrpCode = 26400 Or GrpCode = 26500 Or GrpCode = 26100 Then
            Me.grdTTekst.DisplayLayout.Bands(0).Columns("Color").Hidden = False
        Else
            Me.grdTTekst.DisplayLayout.Bands(0).Columns("Color").Hidden = True
        End If

        ' Measurement gets a value list but no always-visible dropdown button, unlike the other
        ' list columns.
        Me.grdTTekst.DisplayLayout.Bands(0).Columns("Measurement").ValueList = measureDrop

        Me.grdTTekst.DisplayLayout.Bands(0).Columns("Measurement").Header.Caption = LoadResString("strMeasurementHeader")

        Me.grdTTekst.DisplayLayout.Bands(0).Columns("Amount").Header.Caption = LoadResString("strAmountHeader")
        ' Amount and Measurement are shown only for group code 24200.
        If GrpCode <> 24200 Then
            Me.grdTTekst.DisplayLayout.Bands(0).Columns("Amount").Hidden = True
            Me.grdTTekst.DisplayLayout.Bands(0).Columns("Measurement").Hidden = True
        End If

        Me.grdTTekst.DisplayLayout.Bands(0).Columns("System").ValueList = systemDrop
        Me.grdTTekst.DisplayLayout.Bands(0).Columns("System").ButtonDisplayStyle = Infragistics.Win.UltraWinGrid.ButtonDisplayStyle.Always
        Me.grdTTekst.DisplayLayout.Bands(0).Columns("System").Header.Caption = OPUS.UI.Main.Properties.Resources.frmMaterials_Tab_System
        ' System, Irrigation and TopFilling start hidden. Only the 29400 branch below shows them.
        Me.grdTTekst.DisplayLayout.Bands(0).Columns("System").Hidden = True
        Me.grdTTekst.DisplayLayout.Bands(0).Columns("Irrigation").ValueList = irrigationDrop
        Me.grdTTekst.DisplayLayout.Bands(0).Columns("Irrigation").ButtonDisplayStyle = Infragistics.Win.UltraWinGrid.ButtonDisplayStyle.Always
        Me.grdTTekst.DisplayLayout.Bands(0).Columns("Irrigation").Header.Caption = OPUS.UI.Main.Properties.Resources.frmMaterials_Tab_Irrigation
        Me.grdTTekst.DisplayLayout.Bands(0).Columns("Irrigation").Hidden = True
        Me.grdTTekst.DisplayLayout.Bands(0).Columns("TopFilling").ValueList = topFillingDrop
        Me.grdTTekst.DisplayLayout.Bands(0).Columns("TopFilling").ButtonDisplayStyle = Infragistics.Win.UltraWinGrid.ButtonDisplayStyle.Always
        Me.grdTTekst.DisplayLayout.Bands(0).Columns("TopFilling").Header.Caption = OPUS.UI.Main.Properties.Resources.frmMaterials_Tab_TopFilling
        Me.grdTTekst.DisplayLayout.Bands(0).Columns("TopFilling").Hidden = True

        ' For 29400, Bonding, Etch and Liner give way to System, Irrigation and TopFilling. The
        ' fixed positions set here override the order read from setting 215.
        If GrpCode = 29400 Then
            Me.grdTTekst.DisplayLayout.Bands(0).Columns("Bonding").Hidden = True
            Me.grdTTekst.DisplayLayout.Bands(0).Columns("Etch").Hidden = True
            Me.grdTTekst.DisplayLayout.Bands(0).Columns("Liner").Hidden = True
            Me.grdTTekst.DisplayLayout.Bands(0).Columns("System").Hidden = False
            Me.grdTTekst.DisplayLayout.Bands(0).Columns("Irrigation").Hidden = False
            Me.grdTTekst.DisplayLayout.Bands(0).Columns("TopFilling").Hidden = False


            '    holder rekkefoelgen til kolonnene:
            Me.grdTTekst.DisplayLayout.Bands(0).Columns("System").Header.VisiblePosition = 1
            Me.grdTTekst.DisplayLayout.Bands(0).Columns("Irrigation").Header.VisiblePosition = 2
            Me.grdTTekst.DisplayLayout.Bands(0).Columns("Cement").Header.VisiblePosition = 3
            Me.grdTTekst.DisplayLayout.Bands(0).Columns("Material").Header.VisiblePosition = 4
            Me.grdTTekst.DisplayLayout.Bands(0).Columns("TopFilling").Header.VisiblePosition = 5


        End If

        ' Material and Cement are never hidden here, so vCount is at least 2 and the division
        ' below has a nonzero divisor.
        Dim vCount As Integer
        Dim i As Short
        For Each c1 As Infragistics.Win.UltraWinGrid.UltraGridColumn In Me.grdTTekst.DisplayLayout.Bands(0).Columns
            If c1.Hidden = False Then
                vCount = vCount + 1
            End If
        Next

        ' "/" gives a Double, which is rounded when stored in the Short i. For example, a grid 700
        ' wide with the five default visible columns (Material, Bonding, Etch, Liner, Cement)
        ' gives each column a width of 140.
        i = Me.grdTTekst.Width / vCount

        ' Only visible columns get the new width. Hidden ones keep their current width.
        For Each c As Infragistics.Win.UltraWinGrid.UltraGridColumn In Me.grdTTekst.DisplayLayout.Bands(0).Columns
            If c.Hidden = False Then
                c.Width = i
            End If

        Next

        ' Add row for grid materials
        Me.grdTTekst.DisplayLayout.Bands(0).AddNew()
    End Sub
End Class
