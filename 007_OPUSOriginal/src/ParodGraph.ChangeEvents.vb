' Declares the change-notification events that each ParodGraph control instance exposes, covering
' tooth surfaces, chart rows, indices, display options and chart colours. Each event takes its
' handler signature from its own delegate type. Subscribers attach with AddHandler or a Handles
' clause, and handlers run only when code in this class, in any of its partial parts, executes
' RaiseEvent for that event.
Option Strict On
Option Explicit On

Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Data.SqlClient
Imports System.Drawing.Printing

Partial Public Class ParodGraph
    Inherits System.Windows.Forms.UserControl

#Region "events"

    ''' <summary>
    ''' None of these events is Shared, so a handler attached to one control instance never fires
    ''' for another.
    ''' </summary>
    Event SurfacePalatinalChange As SurfacePalatinalChangeEventHandler
    Event MobChange As MobChangeEventHandler
    Event RowPlaqueChange As RowPlaqueChangeEventHandler
    Event SurfaceMesioLingualChange As SurfaceMesioLingualChangeEventHandler

    Event GIChange As GIChangeEventHandler
    Event SurfaceLingualChange As SurfaceLingualChangeEventHandler
    Event SurfaceMesioBuccalChange As SurfaceMesioBuccalChangeEventHandler

    Event RowBleedingVisualChange As RowBleedingVisualChangeEventHandler
    Event RowRetChange As RowRetChangeEventHandler
    Event SurfaceMesialChange As SurfaceMesialChangeEventHandler

    Event BarChartBackColourChange As BarChartBackColourChangeEventHandler
    Event NumbersChartBackColourChange As NumbersChartBackColourChangeEventHandler
    Event SurfaceDistalChange As SurfaceDistalChangeEventHandler

    Event RowSuppurationChange As RowSuppurationChangeEventHandler
    Event PileGettingWorseColourChange As PileGettingWorseColourChangeEventHandler
    Event PLIChange As PLIChangeEventHandler

    Event SuppurationChange As SuppurationChangeEventHandler
    Event NumbersChartTextColourChange As NumbersChartTextColourChangeEventHandler
    Event ShowFurc1525Change As ShowFurc1525ChangeEventHandler
    Event RowInvChange As RowInvChangeEventHandler

    Event PileImprovementColourChange As PileImprovementColourChangeEventHandler

#End Region
End Class
