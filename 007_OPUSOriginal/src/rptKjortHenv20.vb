<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class rptKjortHenv20
    Inherits DataDynamics.ActiveReports.ActiveReport

    ''' <summary>
    ''' Fields declared WithEvents let any Handles clause in another part of this partial class
    ''' attach to the instance the field holds. Assigning a new instance moves those handlers to it,
    ''' and assigning Nothing detaches them. Picture1 prints whatever image its Image property holds
    ''' at run time.
    ''' </summary>
    Friend WithEvents Picture1 As DataDynamics.ActiveReports.Picture
    ''' <summary>
    ''' Friend access lets any code in the same assembly reach each of these controls, for example
    ''' to set a Label's Text before the report runs. A Label prints its Text as set and never reads
    ''' a data source field.
    ''' </summary>
    Friend WithEvents Label1 As DataDynamics.ActiveReports.Label
    ''' <summary>
    ''' A Shape draws a rectangle, ellipse or rounded rectangle chosen by its Style. It carries no
    ''' data, so its look depends only on its own layout and line properties.
    ''' </summary>
    Friend WithEvents Shape1 As DataDynamics.ActiveReports.Shape
    Friend WithEvents Label2 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label3 As DataDynamics.ActiveReports.Label
    ''' <summary>
    ''' A Line draws a straight segment between its two end points. ActiveReports keeps no link
    ''' between a line and the controls drawn next to it, so moving or resizing a control leaves
    ''' every line and shape where it was.
    ''' </summary>
    Friend WithEvents Line1 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line2 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line3 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line4 As DataDynamics.ActiveReports.Line
    Friend WithEvents Shape2 As DataDynamics.ActiveReports.Shape
    Friend WithEvents Line5 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line6 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line7 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line8 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line9 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line10 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line11 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line12 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line13 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line14 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line15 As DataDynamics.ActiveReports.Line
    Friend WithEvents Shape3 As DataDynamics.ActiveReports.Shape
    Friend WithEvents Shape6 As DataDynamics.ActiveReports.Shape
    Friend WithEvents Shape5 As DataDynamics.ActiveReports.Shape
    Friend WithEvents Shape4 As DataDynamics.ActiveReports.Shape
    ''' <summary>
    ''' The order of these declarations has no effect on the printed page. Position and overlap come
    ''' from each control's own location and its place in its section's control collection.
    ''' </summary>
    Friend WithEvents Label5 As DataDynamics.ActiveReports.Label
    Friend WithEvents Shape7 As DataDynamics.ActiveReports.Shape
    Friend WithEvents Shape8 As DataDynamics.ActiveReports.Shape
    Friend WithEvents Shape9 As DataDynamics.ActiveReports.Shape
    Friend WithEvents Shape10 As DataDynamics.ActiveReports.Shape
    Friend WithEvents Shape11 As DataDynamics.ActiveReports.Shape
    Friend WithEvents Shape12 As DataDynamics.ActiveReports.Shape
    Friend WithEvents Shape13 As DataDynamics.ActiveReports.Shape
    Friend WithEvents Shape14 As DataDynamics.ActiveReports.Shape
    Friend WithEvents Shape15 As DataDynamics.ActiveReports.Shape
    Friend WithEvents Shape16 As DataDynamics.ActiveReports.Shape
    Friend WithEvents Shape17 As DataDynamics.ActiveReports.Shape
    Friend WithEvents Shape18 As DataDynamics.ActiveReports.Shape
    Friend WithEvents Shape19 As DataDynamics.ActiveReports.Shape
    Friend WithEvents Shape20 As DataDynamics.ActiveReports.Shape
    Friend WithEvents Shape21 As DataDynamics.ActiveReports.Shape
    Friend WithEvents Shape22 As DataDynamics.ActiveReports.Shape
    Friend WithEvents Shape23 As DataDynamics.ActiveReports.Shape
    Friend WithEvents Shape24 As DataDynamics.ActiveReports.Shape
    Friend WithEvents Shape25 As DataDynamics.ActiveReports.Shape
    Friend WithEvents Label4 As DataDynamics.ActiveReports.Label
    ''' <summary>
    ''' The group captions are Labels, so their text stays as laid out unless code assigns the Text
    ''' property before the report runs.
    ''' </summary>
    Friend WithEvents lblGruppeA As DataDynamics.ActiveReports.Label
    Friend WithEvents lblGruppeB As DataDynamics.ActiveReports.Label
    Friend WithEvents lblGruppeC As DataDynamics.ActiveReports.Label
    ''' <summary>
    ''' Unlike a Label, a TextBox can take its value from the data source field named in its
    ''' DataField property. It can also show a Text value assigned by code, so changing DataField
    ''' changes what prints without touching this declaration.
    ''' </summary>
    Friend WithEvents TextBox2 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents TextBox3 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents TextBox4 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents TextBox5 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents TextBox6 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents TextBox7 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents TextBox8 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents TextBox9 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents TextBox10 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents TextBox11 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents TextBox12 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents TextBox13 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents TextBox14 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents TextBox15 As DataDynamics.ActiveReports.TextBox
    ''' <summary>
    ''' Like the other text boxes, these keep their declared type. Code elsewhere in the assembly
    ''' may read or set their values by these exact names, so renaming one means updating every such
    ''' reference.
    ''' </summary>
    Friend WithEvents TextBox17 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents TextBox18 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents TextBox19 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents TextBox20 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents TextBox21 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents TextBox22 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents TextBox24 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents TextBox25 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents TextBox26 As DataDynamics.ActiveReports.TextBox
    ''' <summary>
    ''' PageBreak1 starts a new page at its position in its section, so controls placed below it
    ''' print on the following page.
    ''' </summary>
    Friend WithEvents PageBreak1 As DataDynamics.ActiveReports.PageBreak
    ''' <summary>
    ''' lblPunkt4 is a Label, so it prints fixed text unless code assigns its Text.
    ''' </summary>
    Friend WithEvents lblPunkt4 As DataDynamics.ActiveReports.Label
    Friend WithEvents Shape29 As DataDynamics.ActiveReports.Shape
    ''' <summary>
    ''' Line16, Shape29 and Label10 are drawn like the lines, shapes and labels above. Whether they
    ''' print before or after PageBreak1 depends on their position in their section relative to it.
    ''' </summary>
    Friend WithEvents Line16 As DataDynamics.ActiveReports.Line
    Friend WithEvents Label10 As DataDynamics.ActiveReports.Label
End Class
