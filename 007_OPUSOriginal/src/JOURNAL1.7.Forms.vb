Option Strict Off
Option Explicit On
' Left out: members moved unchanged out of JOURNAL1.7.vb; they wait for members of left-out code RolledBackRecord, SetMakulerat.
' Re-checked s7-T (with today's forms in): 1 wait, none compiles yet; first errors: CheckDeletePayments: BC30451 'SetMakulerat' is not declared.
Imports System.Collections.Generic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Imports OPUS.UI.General

Partial Module JOURNAL1
End Module
