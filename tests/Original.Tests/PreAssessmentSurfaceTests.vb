Imports System.Reflection
Imports OPUS.Original
Imports Xunit

' The FK pre-assessment (frmSERequest, opened by Service.OpenSERequest -> Svensk.StartPreRequest) writes each tooth's
' earlier care as surface letters per material (SetSurfaceText over ConcatenateSurfaces): the stored surfaces are read
' in display order, m/d around the middle letter ("i" for front teeth, "o" for the others), then b and l, each
' material with its sign ("/a" amalgam, "/c" composite).
Public Class PreAssessmentSurfaceTests

    <Fact>
    Public Sub SurfacesBecomeLettersPerMaterial()
        Using f As New frmSERequest()
            Dim flags = BindingFlags.Instance Or BindingFlags.NonPublic
            Dim surfaces = CType(GetType(frmSERequest).GetField("objSurface", flags).GetValue(f), Short(,))
            ' Tooth 14 (upper right): amalgam on the stored surfaces 4, 2 and 3, composite on 1.
            surfaces(14, 4) = 1 : surfaces(14, 2) = 1 : surfaces(14, 3) = 1 : surfaces(14, 1) = 2
            ' Tooth 11, a front tooth: amalgam on the same three surfaces.
            surfaces(11, 4) = 1 : surfaces(11, 2) = 1 : surfaces(11, 3) = 1
            Dim setText = GetType(frmSERequest).GetMethod("SetSurfaceText", flags)
            setText.Invoke(f, New Object() {CShort(14)})
            setText.Invoke(f, New Object() {CShort(11)})
            Assert.Equal("mod/a b/c", f.txtPrev(4).Text)
            Assert.Equal("mid/a", f.txtPrev(7).Text)
        End Using
    End Sub

    <Fact>
    Public Sub EarlierCareWhoseQueryCannotOpenIsLeftEmpty()
        ' No database here, as on a lost connection: neither the journal query of a new request (GetToothInfo) nor the
        ' saved request's query (GetPreRequest) opens, and the reading stops instead of looping for ever.
        Using f As New frmSERequest()
            Dim flags = BindingFlags.Instance Or BindingFlags.NonPublic
            For Each read As Action In {Sub() GetType(frmSERequest).GetMethod("GetToothInfo", flags).Invoke(f, Nothing),
                                        Sub() GetType(frmSERequest).GetMethod("GetPreRequest", flags).Invoke(f, New Object() {7})}
                Dim t As New Threading.Thread(Sub() read()) With {.IsBackground = True}
                t.Start()
                Assert.True(t.Join(TimeSpan.FromSeconds(30)))
            Next
        End Using
    End Sub

End Class
