Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Drawing

Namespace Controls
''' <summary>
''' Extends the regular <see cref="PictureBox"/> control with the ability
''' to draw a border around the control.
''' </summary>
Public NotInheritable Class PictureBoxEx
    Inherits PictureBox

    Dim _drawBorder As Boolean

    ''' <summary>
    ''' Gets or sets a value indicating whether a border should be drawn 
    ''' around this control.
    ''' </summary>
    ''' <category>Appearance</category>
    ''' <defaultvalue>false</defaultvalue>
    <Browsable(True), _
    DefaultValue(False), _
    Description( _
        "Determines if a border should be drawn around this control.")> _
    Public Property DrawBorder() As Boolean
        Get
            Return _drawBorder
        End Get
        Set(ByVal value As Boolean)
            ' Repaints only on an actual change.
            If _drawBorder <> value Then
                _drawBorder = value
                Invalidate()
            End If
        End Set
    End Property

    ''' <summary>
    ''' Paints the control. Calls the parent and draws a border when it should.
    ''' </summary>
    ''' <param name="pe">The paint event args</param>
    Protected Overrides Sub OnPaint(ByVal pe As PaintEventArgs)
        ' The base paints the image first, so the border is drawn over it.
        MyBase.OnPaint(pe)

        If DrawBorder Then
            ' Draws a one pixel solid black line along the client edge.
            ControlPaint.DrawBorder(pe.Graphics, _
                ClientRectangle, _
                Color.Black, _
                ButtonBorderStyle.Solid)
        End If
    End Sub

End Class
End Namespace
