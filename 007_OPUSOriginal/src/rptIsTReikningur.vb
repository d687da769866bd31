' Declares the drawing controls of an ActiveReports report as public fields of a partial class,
' and the Imports lets the short names Label, Line, Shape and Picture resolve to the ActiveReports
' control types.
Imports DataDynamics.ActiveReports

Partial Public Class rptIsTReikningur
    Inherits DataDynamics.ActiveReports.ActiveReport

    ''' <summary>
    ''' WithEvents lets Handles clauses in this class attach to these controls' events, and because
    ''' the fields are Public, any code holding the report can also change them.
    ''' </summary>
    Public WithEvents Label6 As Label

    Public WithEvents Line6 As Line

    Public WithEvents Line7 As Line

    Public WithEvents Shape1 As Shape

    Public WithEvents Shape2 As Shape

    Public WithEvents Shape4 As Shape

    Public WithEvents Shape5 As Shape

    Public WithEvents Shape6 As Shape

    Public WithEvents Shape10 As Shape

    Public WithEvents Picture2 As Picture

    Public WithEvents Picture3 As Picture

    Public WithEvents Picture4 As Picture

    Public WithEvents Picture5 As Picture

    Public WithEvents Picture6 As Picture

    Public WithEvents Picture7 As Picture

    Public WithEvents Label3 As Label

    Public WithEvents Label5 As Label

    Public WithEvents Label7 As Label

    Public WithEvents Label8 As Label

    Public WithEvents Label9 As Label

    Public WithEvents Label10 As Label

    Public WithEvents lblApprovalDate As Label

    Public WithEvents Label14 As Label
End Class
