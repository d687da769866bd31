Option Strict Off
Option Explicit On
' MainOpus.StartFDoctorCert opens the Finnish doctor's certificate of report version 0
' as frmRptFDoctorCert (lngID, bDontShowSave). Its copy frmRptFDoctorCert2 (version 1) edits the same rptFDoctorCert row
' and names itself frmRptFDoctorCert in its messages: version 0 opens in it, with the certificate's ID under its old name.
Friend Class frmRptFDoctorCert
    Inherits frmRptFDoctorCert2

    Public Property lngID As Integer
        Get
            Return ReportId
        End Get
        Set(value As Integer)
            ReportId = value
        End Set
    End Property

End Class
