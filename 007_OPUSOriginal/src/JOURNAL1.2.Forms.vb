Option Strict Off
Option Explicit On
' Left out: members moved unchanged out of JOURNAL1.2.vb; they wait for members of left-out code GetISO3950SiteText.
' Re-checked s7-T (with today's forms in): 1 wait, none compiles yet; first errors: FillcboISO3950Sites: BC30451 'GetISO3950SiteText' is not declared.
Imports OPUS.General
Imports System.Reflection
Imports OPUS.Global
Imports OPUS.BusinessLogic.Migrated.OPUS.General
Imports Microsoft.VisualBasic.Compatibility

Partial Module JOURNAL1
End Module
