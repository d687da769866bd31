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
