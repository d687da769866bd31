Partial Public Class rptIsUmsoknTR
	Inherits DataDynamics.ActiveReports.ActiveReport

#Region " ActiveReports Designer generated code "
	Public WithEvents TextBox3 As DataDynamics.ActiveReports.TextBox
	Public WithEvents chk_6a As DataDynamics.ActiveReports.CheckBox
	Public WithEvents archk_6b As DataDynamics.ActiveReports.CheckBox
	Public WithEvents artxt824 As DataDynamics.ActiveReports.TextBox
	Public WithEvents artxt823 As DataDynamics.ActiveReports.TextBox
	Public WithEvents artxt822 As DataDynamics.ActiveReports.TextBox
	Public WithEvents artxt821 As DataDynamics.ActiveReports.TextBox
	Public WithEvents artxt825 As DataDynamics.ActiveReports.TextBox
	Public WithEvents artxt835 As DataDynamics.ActiveReports.TextBox
	Public WithEvents artxt841 As DataDynamics.ActiveReports.TextBox
	Public WithEvents artxt842 As DataDynamics.ActiveReports.TextBox
	Public WithEvents artxt843 As DataDynamics.ActiveReports.TextBox
	Public WithEvents artxt845 As DataDynamics.ActiveReports.TextBox
	Public WithEvents artxt844 As DataDynamics.ActiveReports.TextBox
	Public WithEvents artxt851 As DataDynamics.ActiveReports.TextBox
	Public WithEvents artxt852 As DataDynamics.ActiveReports.TextBox
	Public WithEvents artxt855 As DataDynamics.ActiveReports.TextBox
	Public WithEvents artxt854 As DataDynamics.ActiveReports.TextBox
	Public WithEvents artxt853 As DataDynamics.ActiveReports.TextBox
	Public WithEvents artxt861 As DataDynamics.ActiveReports.TextBox
	Public WithEvents artxt862 As DataDynamics.ActiveReports.TextBox
	Public WithEvents artxt863 As DataDynamics.ActiveReports.TextBox
	Public WithEvents artxt864 As DataDynamics.ActiveReports.TextBox
	Public WithEvents artxt865 As DataDynamics.ActiveReports.TextBox
	Public WithEvents artxt871 As DataDynamics.ActiveReports.TextBox
	Public WithEvents artxt872 As DataDynamics.ActiveReports.TextBox
	Public WithEvents artxt873 As DataDynamics.ActiveReports.TextBox
	Public WithEvents artxt875 As DataDynamics.ActiveReports.TextBox
	Public WithEvents artxt874 As DataDynamics.ActiveReports.TextBox
	Public WithEvents artxt881 As DataDynamics.ActiveReports.TextBox
	Public WithEvents artxt882 As DataDynamics.ActiveReports.TextBox
	Public WithEvents artxt883 As DataDynamics.ActiveReports.TextBox
	Public WithEvents artxt884 As DataDynamics.ActiveReports.TextBox
	Public WithEvents artxt885 As DataDynamics.ActiveReports.TextBox
	Public WithEvents artxt891 As DataDynamics.ActiveReports.TextBox
	Public WithEvents artxt892 As DataDynamics.ActiveReports.TextBox
	Public WithEvents artxt893 As DataDynamics.ActiveReports.TextBox
	Public WithEvents artxt894 As DataDynamics.ActiveReports.TextBox
	Public WithEvents artxt895 As DataDynamics.ActiveReports.TextBox
	Public WithEvents artxt8101 As DataDynamics.ActiveReports.TextBox
	Public WithEvents artxt8102 As DataDynamics.ActiveReports.TextBox
	Public WithEvents artxt8103 As DataDynamics.ActiveReports.TextBox
	Public WithEvents artxt8104 As DataDynamics.ActiveReports.TextBox
	Public WithEvents artxt8105 As DataDynamics.ActiveReports.TextBox
	Public WithEvents artxt8181 As DataDynamics.ActiveReports.TextBox
	Public WithEvents artxt8182 As DataDynamics.ActiveReports.TextBox
	Public WithEvents artxt8183 As DataDynamics.ActiveReports.TextBox
	Public WithEvents artxt8184 As DataDynamics.ActiveReports.TextBox
	Public WithEvents artxt8185 As DataDynamics.ActiveReports.TextBox
	Public WithEvents artxt8281 As DataDynamics.ActiveReports.TextBox
	Public WithEvents artxt8282 As DataDynamics.ActiveReports.TextBox
	Public WithEvents artxt8283 As DataDynamics.ActiveReports.TextBox
	Public WithEvents artxt8284 As DataDynamics.ActiveReports.TextBox
	Public WithEvents artxt8285 As DataDynamics.ActiveReports.TextBox
	Public WithEvents artxt8381 As DataDynamics.ActiveReports.TextBox
	Public WithEvents artxt8382 As DataDynamics.ActiveReports.TextBox
	Public WithEvents artxt8383 As DataDynamics.ActiveReports.TextBox
	Public WithEvents artxt8384 As DataDynamics.ActiveReports.TextBox
	Public WithEvents artxt8385 As DataDynamics.ActiveReports.TextBox
	Public WithEvents artxt8481 As DataDynamics.ActiveReports.TextBox
	Public WithEvents artxt8482 As DataDynamics.ActiveReports.TextBox
	Public WithEvents artxt8483 As DataDynamics.ActiveReports.TextBox
	Public WithEvents artxt8484 As DataDynamics.ActiveReports.TextBox
	Public WithEvents artxt8485 As DataDynamics.ActiveReports.TextBox
	Public WithEvents artxt8581 As DataDynamics.ActiveReports.TextBox
#End Region

End Class
