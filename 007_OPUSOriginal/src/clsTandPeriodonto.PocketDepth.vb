Option Strict Off
Option Explicit On
' For frmPeriodontal's pieces of another version (ShowNumbersChart, ShowSelectedTooth, GetCurrentValue, ShowToothHistory,
' SetTemporaryToothData, ValidateKeyPress, ValidateSpeech): the pocket depth of a surface under the names
' they read and set, Pocket, Depth and Item, which are BTooth's PerioPocket (its default property) under those names.
Partial Public Class BTooth
    Public Property Pocket(ByVal opEnumSurface As EnumSurface) As String
        Get
            Return PerioPocket(opEnumSurface)
        End Get
        Set(ByVal Value As String)
            PerioPocket(opEnumSurface) = Value
        End Set
    End Property

    Public Property Depth(ByVal opEnumSurface As EnumSurface) As String
        Get
            Return PerioPocket(opEnumSurface)
        End Get
        Set(ByVal Value As String)
            PerioPocket(opEnumSurface) = Value
        End Set
    End Property

    Public Property Item(ByVal opEnumSurface As EnumSurface) As String
        Get
            Return PerioPocket(opEnumSurface)
        End Get
        Set(ByVal Value As String)
            PerioPocket(opEnumSurface) = Value
        End Set
    End Property
End Class
