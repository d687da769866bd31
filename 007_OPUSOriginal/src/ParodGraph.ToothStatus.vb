Partial Public Class ParodGraph
    Inherits System.Windows.Forms.UserControl

#Region " Enums "

    ''' <summary>
    ''' Unset values default to opNormal (zero); reordering members changes their numeric values.
    ''' </summary>
    Public Enum ToothStatus
        opNormal
        opExtraction
        opMissing
        opRetained
        opImplant
        opImplantWithCrown
        opMissingOrExtractedToday
        ' Another version's names (PrintToothText) of the statuses whose tooth number this chart paints (0, 4, 5, 6
        ' in PrintToothNumber and PaintAllDeeps2).
        opPresentAndOk = opNormal
        opMissingOrExtractedPreviously = opImplant
        opTooth = opImplantWithCrown
    End Enum

#End Region

    ''' <summary>
    ''' Handlers get no arguments, so they must read the new state from the control.
    ''' </summary>
    Public Delegate Sub TypeOfBarChartDesginChangeEventHandler()
    Public Delegate Sub TypeOfRegistrationChangeEventHandler()
    Public Delegate Sub UpperJawChangeEventHandler()

    Public Event UpperJawChange As UpperJawChangeEventHandler
    Public Event TypeOfRegistrationChange As TypeOfRegistrationChangeEventHandler

End Class
