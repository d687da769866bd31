Partial Public Class rptNoTSamleregning17

  Inherits DataDynamics.ActiveReports.ActiveReport

#Region " Member Variables "

  Friend WithEvents Line276 As DataDynamics.ActiveReports.Line
  Friend WithEvents Line277 As DataDynamics.ActiveReports.Line
  Friend WithEvents Line278 As DataDynamics.ActiveReports.Line
  Friend WithEvents Line279 As DataDynamics.ActiveReports.Line
  Friend WithEvents Line280 As DataDynamics.ActiveReports.Line
  Friend WithEvents Line281 As DataDynamics.ActiveReports.Line
  Friend WithEvents Line282 As DataDynamics.ActiveReports.Line
  Friend WithEvents Line283 As DataDynamics.ActiveReports.Line
  Friend WithEvents Line284 As DataDynamics.ActiveReports.Line
  Friend WithEvents Line285 As DataDynamics.ActiveReports.Line
  Friend WithEvents Line286 As DataDynamics.ActiveReports.Line
  Friend WithEvents Line287 As DataDynamics.ActiveReports.Line
  Friend WithEvents Line288 As DataDynamics.ActiveReports.Line
  Friend WithEvents Line289 As DataDynamics.ActiveReports.Line
  Friend WithEvents Line290 As DataDynamics.ActiveReports.Line
  Friend WithEvents Line294 As DataDynamics.ActiveReports.Line
  Friend WithEvents Line295 As DataDynamics.ActiveReports.Line
  Friend WithEvents Label158 As DataDynamics.ActiveReports.Label
  Friend WithEvents Line177 As DataDynamics.ActiveReports.Line
  Friend WithEvents Line315 As DataDynamics.ActiveReports.Line
  Friend WithEvents Label164 As DataDynamics.ActiveReports.Label
  Friend WithEvents Label166 As DataDynamics.ActiveReports.Label
  Friend WithEvents Line321 As DataDynamics.ActiveReports.Line
  Friend WithEvents Line323 As DataDynamics.ActiveReports.Line
  Friend WithEvents Line324 As DataDynamics.ActiveReports.Line
  Friend WithEvents Line325 As DataDynamics.ActiveReports.Line
  Friend WithEvents lblProviderAccount As DataDynamics.ActiveReports.Label
  Friend WithEvents lblProviderTaxMunicipality As DataDynamics.ActiveReports.Label
  Friend WithEvents Label174 As DataDynamics.ActiveReports.Label
  Friend WithEvents Label175 As DataDynamics.ActiveReports.Label
  Friend WithEvents Label177 As DataDynamics.ActiveReports.Label
  Friend WithEvents Label178 As DataDynamics.ActiveReports.Label
  Friend WithEvents Label179 As DataDynamics.ActiveReports.Label
  Friend WithEvents Label180 As DataDynamics.ActiveReports.Label
  Friend WithEvents Label181 As DataDynamics.ActiveReports.Label
  Friend WithEvents Label182 As DataDynamics.ActiveReports.Label
  Friend WithEvents Label183 As DataDynamics.ActiveReports.Label
  Friend WithEvents Label184 As DataDynamics.ActiveReports.Label
  Friend WithEvents Label185 As DataDynamics.ActiveReports.Label
  Friend WithEvents Label187 As DataDynamics.ActiveReports.Label
  Friend WithEvents Label188 As DataDynamics.ActiveReports.Label
  Friend WithEvents Label190 As DataDynamics.ActiveReports.Label
  Friend WithEvents Line168 As DataDynamics.ActiveReports.Line
  Friend WithEvents lblAmount1 As DataDynamics.ActiveReports.Label
  Friend WithEvents lblAmount2 As DataDynamics.ActiveReports.Label
  Friend WithEvents lblAmount3 As DataDynamics.ActiveReports.Label
  Friend WithEvents lblAmount4 As DataDynamics.ActiveReports.Label
  Friend WithEvents lblAmount5 As DataDynamics.ActiveReports.Label
  Friend WithEvents lblAmount6 As DataDynamics.ActiveReports.Label
  Friend WithEvents lblAmount7 As DataDynamics.ActiveReports.Label
  Friend WithEvents lblAmount8 As DataDynamics.ActiveReports.Label
  Friend WithEvents lblAmount9 As DataDynamics.ActiveReports.Label
  Friend WithEvents lblAmount10 As DataDynamics.ActiveReports.Label
  Friend WithEvents lblAmount11 As DataDynamics.ActiveReports.Label
  Friend WithEvents lblAmount12 As DataDynamics.ActiveReports.Label
  Friend WithEvents lblAmount14 As DataDynamics.ActiveReports.Label
  Friend WithEvents lblAmount15 As DataDynamics.ActiveReports.Label
  Friend WithEvents lblAmount16 As DataDynamics.ActiveReports.Label
  Friend WithEvents lblAmount17 As DataDynamics.ActiveReports.Label
  Friend WithEvents lblID As DataDynamics.ActiveReports.Label
  Friend WithEvents Label152 As DataDynamics.ActiveReports.Label
  Friend WithEvents Line269 As DataDynamics.ActiveReports.Line
  Friend WithEvents Line268 As DataDynamics.ActiveReports.Line
  Friend WithEvents Line311 As DataDynamics.ActiveReports.Line
  Friend WithEvents Line310 As DataDynamics.ActiveReports.Line
  Friend WithEvents Line328 As DataDynamics.ActiveReports.Line
  Friend WithEvents Line264 As DataDynamics.ActiveReports.Line
  Friend WithEvents Label195 As DataDynamics.ActiveReports.Label
  Friend WithEvents Label197 As DataDynamics.ActiveReports.Label
  Friend WithEvents Line308 As DataDynamics.ActiveReports.Line
  Friend WithEvents Line297 As DataDynamics.ActiveReports.Line
  Friend WithEvents Line299 As DataDynamics.ActiveReports.Line
  Friend WithEvents Line300 As DataDynamics.ActiveReports.Line
  Friend WithEvents Line301 As DataDynamics.ActiveReports.Line
  Friend WithEvents Line302 As DataDynamics.ActiveReports.Line
  Friend WithEvents Line303 As DataDynamics.ActiveReports.Line
  Friend WithEvents Line304 As DataDynamics.ActiveReports.Line

#End Region

End Class
