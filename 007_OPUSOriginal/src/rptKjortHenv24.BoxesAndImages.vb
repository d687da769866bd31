' Declares the controls of an ActiveReports report (shapes, text boxes, pictures, a label and a
' line) as fields of a class that inherits ActiveReport. Because the class is Partial, every other
' part of rptKjortHenv24 in the same assembly shares these fields on the same instance. Public
' fields let code outside the class read or set those controls directly, while Private ones can be
' reached only from the class's own parts. Every field is WithEvents, so any method with a Handles
' clause naming one of them is attached to whatever control the field currently holds.
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document

Partial Public Class rptKjortHenv24
    Inherits DataDynamics.ActiveReports.ActiveReport

    ''' <summary>
    ''' A WithEvents field is Nothing until something is assigned to it, so reading a property of it
    ''' before then throws NullReferenceException. On each assignment, Visual Basic detaches
    ''' Handles-clause handlers from the old control and attaches them to the new one.
    ''' </summary>
    Private WithEvents Shape34 As DataDynamics.ActiveReports.Shape
    Private WithEvents TextBox33 As DataDynamics.ActiveReports.TextBox
    Private WithEvents Shape35 As DataDynamics.ActiveReports.Shape
    Private WithEvents TextBox34 As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox35 As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox36 As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox37 As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox38 As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox39 As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox40 As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox45 As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox46 As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox47 As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox48 As DataDynamics.ActiveReports.TextBox
    ''' <summary>
    ''' These text boxes are Public, so any caller holding a report instance can set their
    ''' properties, such as Text, directly. Renaming one or making it Private breaks every outside
    ''' reference that uses this name.
    ''' </summary>
    Public WithEvents txtPasNavn As DataDynamics.ActiveReports.TextBox
    Public WithEvents txtAdr1 As DataDynamics.ActiveReports.TextBox
    Public WithEvents txtAdr2 As DataDynamics.ActiveReports.TextBox
    Public WithEvents txtPostSted As DataDynamics.ActiveReports.TextBox
    Public WithEvents txtFNummer As DataDynamics.ActiveReports.TextBox
    Public WithEvents txtBehandler As DataDynamics.ActiveReports.TextBox
    Public WithEvents txtMerknad As DataDynamics.ActiveReports.TextBox
    ''' <summary>
    ''' These Public Picture fields can be reached by name from outside the class, like the text
    ''' boxes above. The numbered suffixes are only a naming pattern, not an array, so code must
    ''' address each field individually rather than loop over them by index.
    ''' </summary>
    Public WithEvents Image2_Ja As DataDynamics.ActiveReports.Picture
    Public WithEvents Image3A_1 As DataDynamics.ActiveReports.Picture
    Public WithEvents Image3A_2 As DataDynamics.ActiveReports.Picture
    Public WithEvents Image3A_3 As DataDynamics.ActiveReports.Picture
    Public WithEvents Image3B_1 As DataDynamics.ActiveReports.Picture
    Public WithEvents Image3B_2 As DataDynamics.ActiveReports.Picture
    Public WithEvents Image3B_3 As DataDynamics.ActiveReports.Picture
    Public WithEvents Image3B_4 As DataDynamics.ActiveReports.Picture
    Public WithEvents Image3B_5 As DataDynamics.ActiveReports.Picture
    Public WithEvents Image3B_6 As DataDynamics.ActiveReports.Picture
    Public WithEvents Image3B_7 As DataDynamics.ActiveReports.Picture
    Public WithEvents Image3B_8 As DataDynamics.ActiveReports.Picture
    Public WithEvents Image3B_9 As DataDynamics.ActiveReports.Picture
    Public WithEvents Image3B_10 As DataDynamics.ActiveReports.Picture
    Public WithEvents Image3C_1 As DataDynamics.ActiveReports.Picture
    Public WithEvents Image3C_2 As DataDynamics.ActiveReports.Picture
    Public WithEvents Image3C_3 As DataDynamics.ActiveReports.Picture
    Public WithEvents Image4_1 As DataDynamics.ActiveReports.Picture
    Public WithEvents Image4_2 As DataDynamics.ActiveReports.Picture
    Public WithEvents Image4_3 As DataDynamics.ActiveReports.Picture
    Public WithEvents Image4_4 As DataDynamics.ActiveReports.Picture
    ''' <summary>
    ''' From here to the end every field is Private again. These controls are visible only within
    ''' rptKjortHenv24's own parts, and outside code cannot change them unless their access is
    ''' widened.
    ''' </summary>
    Private WithEvents lblGruppeC_2 As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox49 As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox50 As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox51 As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox52 As DataDynamics.ActiveReports.TextBox
    Private WithEvents Shape26 As DataDynamics.ActiveReports.Shape
    Private WithEvents Picture2 As DataDynamics.ActiveReports.Picture
    Private WithEvents Shape27 As DataDynamics.ActiveReports.Shape
    Private WithEvents Shape36 As DataDynamics.ActiveReports.Shape
    Private WithEvents TextBox27 As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox28 As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox53 As DataDynamics.ActiveReports.TextBox
    Private WithEvents Picture3 As DataDynamics.ActiveReports.Picture
    Private WithEvents Picture4 As DataDynamics.ActiveReports.Picture
    Private WithEvents TextBox54 As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox55 As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox56 As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox57 As DataDynamics.ActiveReports.TextBox
    Private WithEvents Shape28 As DataDynamics.ActiveReports.Shape
    Private WithEvents Picture5 As DataDynamics.ActiveReports.Picture
    Private WithEvents Shape37 As DataDynamics.ActiveReports.Shape
    Private WithEvents Shape38 As DataDynamics.ActiveReports.Shape
    Private WithEvents TextBox29 As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox58 As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox59 As DataDynamics.ActiveReports.TextBox
    Private WithEvents Picture6 As DataDynamics.ActiveReports.Picture
    Private WithEvents Picture7 As DataDynamics.ActiveReports.Picture
    Private WithEvents TextBox60 As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox61 As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox62 As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox63 As DataDynamics.ActiveReports.TextBox
    Private WithEvents Shape39 As DataDynamics.ActiveReports.Shape
    Private WithEvents Label6 As DataDynamics.ActiveReports.Label
    ''' <summary>
    ''' Label and Line are control types separate from TextBox and Shape. If a field's declared type
    ''' is changed, any object later assigned to it must be of that type or derived from it, or the
    ''' assignment fails.
    ''' </summary>
    Private WithEvents Line17 As DataDynamics.ActiveReports.Line
End Class
