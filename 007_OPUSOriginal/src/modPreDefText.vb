''' <summary>
''' Holds one project-wide, late-bound object that any code can read or replace.
''' </summary>
Module modPreDefText
    Public objLanguage As Object

End Module
