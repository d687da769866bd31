Imports System.Drawing
Imports System.Linq
Imports System.Reflection
Imports System.Windows.Forms
Imports OPUS.Original
Imports Xunit

' The record's Sjukra application menu (mnuSjukraApplication1-5): a new application of the item's type for the chosen
' lines goes through OpusGlobal.OpenSjukraApplication to the main window, which opens 018's frmSjukraApplication with
' the type and the lines (the record line of an application, Kode 22302, is left out).
Public Class SjukraApplicationMenuTests

    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    <Fact>
    Public Sub NewApplicationMenuOpensTheWindowWithTheChosenLinesAndType()
        Dim typeText As String = Nothing
        Dim lines As List(Of Integer) = Nothing
        Using main As New OPUS.Main.frmOPUS(New String() {})
            Using j As New Journal(New Size(800, 600))
                j.InitializeNoShow()
                Dim dv As DataGridView = CType(GetType(Journal).GetProperty("DV", Flags).GetValue(j), DataGridView)
                AddRow(dv, 11, 1100, True)
                AddRow(dv, 12, 1100, False)
                AddRow(dv, 13, 22302, True)
                AddRow(dv, 14, 1200, True)
                Using closer As New Timer With {.Interval = 200}
                    AddHandler closer.Tick,
                        Sub()
                            For Each f As Form In Application.OpenForms.Cast(Of Form)().ToArray()
                                If TypeOf f Is OPUS.UI.Dental.frmSjukraApplication Then
                                    typeText = CType(f.GetType().GetField("lblType", Flags).GetValue(f), Label).Text
                                    lines = CType(f.GetType().GetField("_journalIds", Flags).GetValue(f), List(Of Integer))
                                    f.Close()
                                ElseIf f.GetType().GetField("msgbox_text", Flags) IsNot Nothing Then
                                    f.Close() ' the window's load, at the login check here
                                End If
                            Next
                        End Sub
                    closer.Start()
                    CType(GetType(Journal).GetProperty("mnuSjukraApplication2", Flags).GetValue(j), MenuItem).PerformClick()
                End Using
            End Using
        End Using
        Assert.Equal("frmSjukraApplication_Application2", typeText)
        Assert.Equal(New Integer() {11, 14}, lines.ToArray())
    End Sub

    Private Shared Sub AddRow(dv As DataGridView, id As Integer, kode As Short, chosen As Boolean)
        Dim r As DataGridViewRow = dv.Rows(dv.Rows.Add())
        r.Cells(JOURNAL1.SSCol.ID).Value = id
        r.Cells(JOURNAL1.SSCol.Kode).Value = kode
        r.Tag = chosen
    End Sub

End Class
