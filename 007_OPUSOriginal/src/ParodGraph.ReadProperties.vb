' Restores the chart control's saved settings from a property bag and releases its state when the
' control terminates. UserControl_ReadProperties assigns each setting through its public property
' and falls back to a label, enum value, colour constant or flag when the bag has no saved entry.
' UserControl_Terminate works on the backing fields directly: it blanks the text fields, zeroes
' the tooth-number positions, removes the picture box's background image and drops references to
' helper objects and the module-level parent pointer.
Partial Public Class ParodGraph
    Inherits System.Windows.Forms.UserControl

    ' *****************************

    ' *****************************

    Private Sub UserControl_ReadProperties(ByRef PropBag As Object)
        ' PropBag is typed Object, so each ReadProperty call is resolved at run time; it returns
        ' the saved value for its key or, when that key is absent, the second argument, which is
        ' why a newly placed control shows these defaults.
        With PropBag
            ' Row labels are stored as text; the defaults are short abbreviations, for example
            ' "Flow" for bleeding and "Furc" for Inv.
            Me.Suppuration = .ReadProperty("Suppuration", "S")
            Me.SubCalculus = .ReadProperty("SubCalculus", "SubC")
            Me.SupraCalculus = .ReadProperty("SupraCalculus", "SupC")
            Me.Plaque = .ReadProperty("Plaque", "Plaque")
            Me.Bleeding = .ReadProperty("Bleeding", "Flow")
            Me.Ret = .ReadProperty("Ret", "Ret")
            Me.Mob = .ReadProperty("Mob", "Mob")
            Me.Inv = .ReadProperty("Inv", "Furc")
            Me.PLI = .ReadProperty("PLI", "PLI")
            Me.GI = .ReadProperty("GI", "GI")

            ' Unless other values were saved, registration defaults to the six-point type and the
            ' bar chart to the regular design.
            Me.TypeOfRegistration = .ReadProperty("TypeOfRegistration", EnumTypeOfPerioRegistration.op6Point)
            Me.TypeOfBarChartDesgin = .ReadProperty("TypeOfBarChartDesgin", EnumTypeOfBarChartDesgin.opRegularDesign)

            ' Buccal, lingual and palatinal abbreviations are all read whatever the value of
            ' UpperJaw, which is only read further down.
            Me.SurfaceDistoBuccal = .ReadProperty("SurfaceDistoBuccal", "DB")
            Me.SurfaceBuccal = .ReadProperty("SurfaceBuccal", "B")
            Me.SurfaceMesioBuccal = .ReadProperty("SurfaceMesioBuccal", "MB")
            Me.SurfaceDistoLingual = .ReadProperty("SurfaceDistoLingual", "DL")
            Me.SurfaceLingual = .ReadProperty("SurfaceLingual", "L")
            Me.SurfaceMesioLingual = .ReadProperty("SurfaceMesioLingual", "ML")
            Me.SurfaceDistal = .ReadProperty("SurfaceDistal", "D")
            Me.SurfaceMesial = .ReadProperty("SurfaceMesial", "M")
            Me.SurfaceDistoPalatinal = .ReadProperty("SurfaceDistoPalatinal", "DP")
            Me.SurfacePalatinal = .ReadProperty("SurfacePalatinal", "P")
            Me.SurfaceMesioPalatinal = .ReadProperty("SurfaceMesioPalatinal", "MP")

            ' The three chart areas take their defaults from the same back, cell and text colour
            ' constants, so they look alike until saved colours differ.
            Me.PileImprovementColour = .ReadProperty("PileImprovementColour", constStrPileImpColour)
            Me.PileGettingWorseColour = .ReadProperty("PileGettingWorseColour", constStrPileWorseColour)
            Me.ToothHistoryBackColour = .ReadProperty("ToothHistoryBackColour", constStrBackColour)
            Me.ToothHistoryBackColourCells = .ReadProperty("ToothHistoryBackColourCells", constStrCellBackColour)
            Me.ToothHistoryTextColour = .ReadProperty("ToothHistoryTextColour", constStrForeColour)

            Me.NumbersChartBackColour = .ReadProperty("NumbersChartBackColour", constStrBackColour)
            Me.NumbersChartBackColourCells = .ReadProperty("NumbersChartBackColourCells", constStrCellBackColour)
            Me.NumbersChartTextColour = .ReadProperty("NumbersChartTextColour", constStrForeColour)

            Me.BarChartBackColour = .ReadProperty("BarChartBackColour", constStrBackColour)
            Me.BarChartBackColourCells = .ReadProperty("BarChartBackColourCells", constStrCellBackColour)
            Me.BarChartTextColour = .ReadProperty("BarChartTextColour", constStrForeColour)

            ' By default the first five measurement rows are visible and the suppuration and
            ' calculus rows are hidden.
            Me.RowPlaque = .ReadProperty("RowPlaque", True)
            Me.RowBleeding = .ReadProperty("RowBleeding", True)
            Me.RowRet = .ReadProperty("RowRet", True)
            Me.RowMob = .ReadProperty("RowMob", True)
            Me.RowInv = .ReadProperty("RowInv", True)
            Me.RowSuppuration = .ReadProperty("RowSuppuration", False)
            Me.RowSubCalculus = .ReadProperty("RowSubCalculus", False)
            Me.RowSupraCalculus = .ReadProperty("RowSupraCalculus", False)

            Me.InvolmAdvanced = .ReadProperty("InvolmAdvanced", True)
            Me.BleedingVisual = .ReadProperty("BleedingVisual", True)
            ' This key is spelled "Scalestart"; the key used when saving must match it, or the
            ' scale starts at the default 0.
            Me.ScaleStart = .ReadProperty("Scalestart", 0)
            Me.BPLIGI = .ReadProperty("BPLIGI", False)
            Me.UpperJaw = .ReadProperty("UpperJaw", True)

            Me.HalfSize = .ReadProperty("HalfSize", False)
            Me.ShowValue = .ReadProperty("ShowValue", True)
            Me.ShowFurc1525 = .ReadProperty("ShowFurc1525", True)
            Me.RegisterMethod = .ReadProperty("RegisterMethod", EnumRegisterMethod.opStandard)
            Me.ShowPocketAs = .ReadProperty("ShowPocketAs", EnumShowPocketAsType.opRegular)
        End With
    End Sub


    Private Sub UserControl_Terminate()
        ' Array.Clear sets every Y position to zero but keeps the array's length; it requires the
        ' array to exist.
        Array.Clear(sngToothNrY, 0, sngToothNrY.Length)
        strToothNumber = ""
        mstrSuppuration = ""
        mstrSubCalculus = ""
        mstrSupraCalculus = ""
        mstrPlaque = ""
        mstrBleeding = ""
        mstrRet = ""
        mstrMob = ""
        mstrInv = ""
        mstrPLI = ""
        mstrGI = ""
        mvarPileImprovementColour = ""
        mvarPileGettingWorseColour = ""
        mvarToothHistoryBackColour = ""
        mvarToothHistoryBackColourCells = ""
        mvarToothHistoryTextColour = ""
        mvarNumbersChartBackColour = ""
        mvarNumbersChartBackColourCells = ""
        mvarNumbersChartTextColour = ""
        mvarBarChartBackColour = ""
        mvarBarChartBackColourCells = ""
        mvarBarChartTextColour = ""
        mstrSurfaceDistoBuccal = ""
        mstrSurfaceBuccal = ""
        mstrSurfaceMesioBuccal = ""
        mstrSurfaceDistoLingual = ""
        mstrSurfaceLingual = ""
        mstrSurfaceMesioLingual = ""
        mstrSurfaceDistal = ""
        mstrSurfaceMesial = ""
        mstrSurfaceDistoPalatinal = ""
        mstrSurfacePalatinal = ""
        mstrSurfaceMesioPalatinal = ""

        ' Clearing the flag means no move left half-finished is still seen as running.
        bStopMoving = False
        ' Resetting the layout and removing the image means picParod no longer holds the chart
        ' bitmap.
        picParod.BackgroundImageLayout = ImageLayout.None
        picParod.BackgroundImage = Nothing
        ' ParentCtrl is a module-level field, so while it is set it keeps the control it points to
        ' reachable; clearing it with the helper objects lets them be released.
        objCoordinates = Nothing
        objGraphicTooth = Nothing
        objGraphicToothRow = Nothing
        objGraphicTeeth = Nothing
        modMovement.ParentCtrl = Nothing
    End Sub

End Class
