' Declares the change events that this user control exposes, one for each chart setting: colours,
' tooth surfaces, bleeding, calculus, mobility, display mode and scale start. Each event is typed
' by its own handler delegate. Handlers attach with the usual AddHandler or WithEvents wiring and
' run when RaiseEvent fires that event.
Imports System.Drawing.Imaging
Partial Public Class ParodGraph
    Inherits System.Windows.Forms.UserControl
#Region "Event Types"
    ''' <summary>
    ''' Declaring with a delegate type means each handler's parameters come from that delegate.
    ''' </summary>
    Event BarChartTextColourChange As BarChartTextColourChangeEventHandler
    Event SurfaceDistoPalatinalChange As SurfaceDistoPalatinalChangeEventHandler
    Event HalfSizeChange As HalfSizeChangeEventHandler
    Event RowMobChange As RowMobChangeEventHandler
    Event BleedingChange As BleedingChangeEventHandler
    Event SurfaceBuccalChange As SurfaceBuccalChangeEventHandler
    Event BPLIGIChange As BPLIGIChangeEventHandler
    Event BarChartBackColourCellsChange As BarChartBackColourCellsChangeEventHandler
    Event ShowPocketAsChange As ShowPocketAsChangeEventHandler
    Event ToothHistoryBackColourChange As ToothHistoryBackColourChangeEventHandler
    Event ToothHistoryTextColourChange As ToothHistoryTextColourChangeEventHandler
    Event RetChange As RetChangeEventHandler
    Event SupraCalculusChange As SupraCalculusChangeEventHandler
    Event RowSupraCalculusChange As RowSupraCalculusChangeEventHandler
    Event ToothHistoryBackColourCellsChange As ToothHistoryBackColourCellsChangeEventHandler
    Event ShowValueChange As ShowValueChangeEventHandler
    Event NumbersChartBackColourCellsChange As NumbersChartBackColourCellsChangeEventHandler
    Event SurfaceMesioPalatinalChange As SurfaceMesioPalatinalChangeEventHandler
    Event SurfaceDistoBuccalChange As SurfaceDistoBuccalChangeEventHandler
    ''' <summary>
    ''' The event sits inside the Event Types region, with the others.
    ''' </summary>
    Event ScaleStartChange As ScaleStartChangeEventHandler
#End Region
End Class
