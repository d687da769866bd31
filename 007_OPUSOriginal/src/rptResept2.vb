' rptResept2, the shorter Norwegian prescription that Reseptutskrift prints when neither the phone nor the fax option is
' chosen. rptMiniResept is that shorter prescription (it holds every member the caller sets: header, patient lines
' P1-P4, clinic lines C1-C7, logo, dates, patient number, txtWkr); rptResept2 is that report under the name its caller
' uses.
Public Class rptResept2
    Inherits rptMiniResept
End Class
