Option Strict Off
Option Explicit On

Imports ADODB
Imports OPUS.UI.General
Imports DataDynamics.ActiveReports.Document
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Public Module Norsk

#Region "No-samleregning - 11.20"
    '/// <summary>
    '/// <para>Name: SkrivNoSamleregning11</para>
    '/// <para>Template: No-samleregning - 11.20</para>
    '/// </summary>

#End Region

End Module
