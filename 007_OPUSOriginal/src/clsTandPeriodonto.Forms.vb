Option Strict Off
Option Explicit On
' Left out: members moved unchanged out of clsTandPeriodonto.vb; they wait for the forms/reports ParodGraph (issues 14, 15).
Imports log4net

Partial Class clsCoordinates
    Public Property ExamineType() As ParodGraph.EnumExamine
        Get
            ExamineType = mvarExamineType
        End Get
        Set(ByVal Value As ParodGraph.EnumExamine)
            mvarExamineType = Value
        End Set
    End Property

    Private mvarExamineType As ParodGraph.EnumExamine
End Class
