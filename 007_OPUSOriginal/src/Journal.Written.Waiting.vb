Option Strict Off
Option Explicit On
' Left out: Journal's own members written from their callers (as Journal.Written.vb) that wait, like their callers, for
' members still in Journal.Gaps.vb: IterateJournalRows (VelgFraBase's row loop) calls ProcessJournalRow (its first
' error: 'ShowFordelningText' is not declared; see its comment there).
Partial Public Class Journal
    Inherits OPUS.UI.General.frmBase
End Class
