Option Strict Off
Option Explicit On
' The examination codes of frmPeriodontal.SetTemporaryToothData, which stores an entered value by the code its callers
' pass (CStr(EnumExamine.opExBleeding), CStr(2) for plaque, CStr(3) for bleeding, CStr(.intExamineType)): the codes are
' ParodGraph.EnumExamine's values.
Partial Public Class clsUOPeriodontal
    Public Const EXAM_DEPTH As Short = ParodGraph.EnumExamine.opExPocket
    Public Const EXAM_PLAQUE As Short = ParodGraph.EnumExamine.opExPlaque
    Public Const EXAM_BLEEDING As Short = ParodGraph.EnumExamine.opExBleeding
    Public Const EXAM_RETRACTION As Short = ParodGraph.EnumExamine.opExRet
    Public Const EXAM_INV As Short = ParodGraph.EnumExamine.opExInv
    Public Const EXAM_ADV_INV As Short = ParodGraph.EnumExamine.opExAdvInv
    Public Const EXAM_MOB As Short = ParodGraph.EnumExamine.opExMob
    Public Const EXAM_PLI As Short = ParodGraph.EnumExamine.opExPLI
    Public Const EXAM_GI As Short = ParodGraph.EnumExamine.opExGI
    Public Const EXAM_SUPPURATION As Short = ParodGraph.EnumExamine.opExSuppuration
    Public Const EXAM_SUBCALCULUS As Short = ParodGraph.EnumExamine.opExSubCalculus
    Public Const EXAM_SUPRACALCULUS As Short = ParodGraph.EnumExamine.opExSupraCalculus
End Class
