Option Strict Off
Option Explicit On
Imports System.Windows.Forms.DataVisualization.Charting
Imports ActiveReports

Partial Public Class ParodGraph
    Inherits System.Windows.Forms.UserControl

#Region "User Area"
#Region " - Serialization"

#Region " - Serialization"
    ''' <summary>
    ''' Because PropBag is typed as Object and Option Strict is Off, every WriteProperty call below
    ''' is bound at run time, so a misspelled method name or a wrong argument type only fails when
    ''' this routine runs. Each call passes a key, the current value and a default value.
    ''' </summary>
    Private Sub UserControl_WriteProperties(ByRef PropBag As Object)

        'User defined properties serialization
        PropBag.WriteProperty("Suppuration", Suppuration, "S")
        PropBag.WriteProperty("SubCalculus", SubCalculus, "SubC")
        PropBag.WriteProperty("SupraCalculus", SupraCalculus, "SupC")
        PropBag.WriteProperty("Plaque", Plaque, "Plaque")
        ' The key stays "Bleeding" while the default text is "Flow", so renaming the property does
        ' not change the stored key unless this string is edited too.
        PropBag.WriteProperty("Bleeding", Bleeding, "Flow")
        PropBag.WriteProperty("Ret", Ret, "Ret")
        PropBag.WriteProperty("Mob", Mob, "Mob")
        ' The key "Inv" is saved with the default label "Furc", so the key and the default do not
        ' share a name.
        PropBag.WriteProperty("Inv", Inv, "Furc")
        PropBag.WriteProperty("PLI", PLI, "PLI")
        PropBag.WriteProperty("GI", GI, "GI")

        ' Both defaults here are enum members rather than strings, so a bag value for these keys
        ' is the enum's underlying number.
        PropBag.WriteProperty("TypeOfRegistration", TypeOfRegistration, EnumTypeOfPerioRegistration.op6Point)
        PropBag.WriteProperty("TypeOfBarChartDesgin", TypeOfBarChartDesgin, EnumTypeOfBarChartDesgin.opRegularDesign)

        ' The surface labels are written as eleven independent keys, so buccal, lingual,
        ' palatinal, distal and mesial captions are saved separately even when some of them are
        ' not shown.
        PropBag.WriteProperty("SurfaceDistoBuccal", SurfaceDistoBuccal, "DB")
        PropBag.WriteProperty("SurfaceBuccal", SurfaceBuccal, "B")
        PropBag.WriteProperty("SurfaceMesioBuccal", SurfaceMesioBuccal, "MB")
        PropBag.WriteProperty("SurfaceDistoLingual", SurfaceDistoLingual, "DL")
        PropBag.WriteProperty("SurfaceLingual", SurfaceLingual, "L")
        PropBag.WriteProperty("SurfaceMesioLingual", SurfaceMesioLingual, "ML")
        PropBag.WriteProperty("SurfaceDistal", SurfaceDistal, "D")
        PropBag.WriteProperty("SurfaceMesial", SurfaceMesial, "M")
        PropBag.WriteProperty("SurfaceDistoPalatinal", SurfaceDistoPalatinal, "DP")
        PropBag.WriteProperty("SurfacePalatinal", SurfacePalatinal, "P")
        PropBag.WriteProperty("SurfaceMesioPalatinal", SurfaceMesioPalatinal, "MP")

        ' The trend colours use named constants as defaults, so changing a constant changes what
        ' counts as the default value for these keys.
        PropBag.WriteProperty("PileImprovementColour", PileImprovementColour, constStrPileImpColour)
        PropBag.WriteProperty("PileGettingWorseColour", PileGettingWorseColour, constStrPileWorseColour)

        ' constStrBackColour, constStrCellBackColour and constStrForeColour are the defaults for
        ' the tooth history, numbers chart and bar chart alike. Editing one of these constants
        ' shifts the default for all three panels.
        PropBag.WriteProperty("ToothHistoryBackColour", ToothHistoryBackColour, constStrBackColour)
        PropBag.WriteProperty("ToothHistoryBackColourCells", ToothHistoryBackColourCells, constStrCellBackColour)
        PropBag.WriteProperty("ToothHistoryTextColour", ToothHistoryTextColour, constStrForeColour)
        PropBag.WriteProperty("NumbersChartBackColour", NumbersChartBackColour, constStrBackColour)
        PropBag.WriteProperty("NumbersChartBackColourCells", NumbersChartBackColourCells, constStrCellBackColour)
        PropBag.WriteProperty("NumbersChartTextColour", NumbersChartTextColour, constStrForeColour)

        PropBag.WriteProperty("BarChartBackColour", BarChartBackColour, constStrBackColour)
        PropBag.WriteProperty("BarChartBackColourCells", BarChartBackColourCells, constStrCellBackColour)
        PropBag.WriteProperty("BarChartTextColour", BarChartTextColour, constStrForeColour)

        ' Plaque, bleeding, recession, mobility and involvement rows default to visible.
        ' Suppuration and the two calculus rows default to hidden.
        PropBag.WriteProperty("RowPlaque", RowPlaque, True)
        PropBag.WriteProperty("RowBleeding", RowBleeding, True)
        PropBag.WriteProperty("RowRet", RowRet, True)
        PropBag.WriteProperty("RowMob", RowMob, True)
        PropBag.WriteProperty("RowInv", RowInv, True)
        PropBag.WriteProperty("RowSuppuration", RowSuppuration, False)
        PropBag.WriteProperty("RowSubCalculus", RowSubCalculus, False)
        PropBag.WriteProperty("RowSupraCalculus", RowSupraCalculus, False)

        PropBag.WriteProperty("InvolmAdvanced", InvolmAdvanced, True)

        PropBag.WriteProperty("BleedingVisual", BleedingVisual, True)

        ' The default is the integer 0, so ScaleStart is compared against a number rather than
        ' text.
        PropBag.WriteProperty("ScaleStart", ScaleStart, 0)

        PropBag.WriteProperty("BPLIGI", BPLIGI, False)

        PropBag.WriteProperty("UpperJaw", UpperJaw, True)
        PropBag.WriteProperty("HalfSize", HalfSize, False)

        PropBag.WriteProperty("ShowValue", ShowValue, True)

        PropBag.WriteProperty("ShowFurc1525", ShowFurc1525, True)

        PropBag.WriteProperty("RegisterMethod", RegisterMethod, EnumRegisterMethod.opStandard)

        ' RegisterMethod and ShowPocketAs are the last keys written. They use enum defaults in the
        ' same way as TypeOfRegistration.
        PropBag.WriteProperty("ShowPocketAs", ShowPocketAs, EnumShowPocketAsType.opRegular)

    End Sub

#End Region

#End Region

#End Region


End Class
