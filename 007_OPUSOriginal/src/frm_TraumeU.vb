' Declares state only: a form deriving from frmBase, with a shared default instance, public ID and
' Juster values, two Short counters, and unsized Date and String arrays.
Partial Friend Class frm_TraumeU
	Inherits OPUS.UI.General.frmBase
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	''' <summary>
	''' These two fields are Shared, so the whole type has a single default instance and a single
	''' initializing flag rather than one per form.
	''' </summary>
	Private Shared m_vb6FormDefInstance As frm_TraumeU
	Private Shared m_InitializingDefInstance As Boolean
	Public ID As Integer
	Public Juster As Boolean
	Private AntSider As Short
	Private OldSide As Short
	Private Loaded As Boolean
	Private tmpID As Integer
	''' <summary>
	''' Every name in this list takes the trailing As Date, and each array stays Nothing until it is
	''' sized.
	''' </summary>
	Private aDato0(), aDato1(), aDato2(), aDato3(), aDato4() As Date
	Private aDato5(), aDato6(), aDato7() As Date
    Private aTenner() As String
    Private aTennerTemp() As String
	Private aLukasjon() As String
	Private aSublukasjon() As String
	Private aPerkusjon() As String
	Private aFarge() As String
	Private aSensibilitet() As String
	Private aRontgen0() As String
	Private aRontgen1() As String
	Private aRontgen2() As String
	Private aRontgen3() As String
	Private aRontgen4() As String
	Private aRontgen5() As String
	Private aRontgen6() As String
    Private aRontgen7() As String

End Class
