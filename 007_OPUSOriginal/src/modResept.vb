''' <summary>
''' Declares a project-wide dynamic array of NOResept_ records, each with two integers, an active
''' flag and seven strings; the array stays Nothing until it is sized.
''' </summary>
Module modResept
    Public NOResept() As NOResept_

    Public Structure NOResept_
        Dim ID As Integer
        Dim Index As Integer
        Dim Aktiv As Boolean
        Dim Resept As String
        Dim LagreSom As String
        Dim Dssn1 As String
        Dim Dssn2 As String
        Dim Dssn3 As String
        Dim Dssn4 As String
        Dim Dssn5 As String

    End Structure

End Module
