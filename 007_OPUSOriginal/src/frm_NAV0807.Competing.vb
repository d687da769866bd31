' Competing copies of frm_NAV0807 members: each field here stands again, with the same type, in frm_NAV0807.designer.vb,
' frm_NAV0807.Sections4To8Controls.designer.vb or frm_NAV0807.Handlers.vb, and that copy builds. These copies stay out of the build (a second
' copy would not compile).

Partial Friend Class frm_NAV0807
	''' <summary>
	''' Stopp reads these two pickers' Checked flags together: section 3 is complete only when both
	''' are checked, and then Field_5 needs text.
	''' </summary>
	Public WithEvents Field_3_1_1 As OPUS.UI.General.OpusDateTimePicker
	Public WithEvents Field_3_1_2 As OPUS.UI.General.OpusDateTimePicker
	''' <summary>
	''' A tick in either of these two boxes is enough to pass the code-system check in Stopp.
	''' </summary>
	Public WithEvents Field_2_3_2 As OPUS.UI.General.OpusCheckBox
	Public WithEvents Field_2_3_1 As OPUS.UI.General.OpusCheckBox
	Public WithEvents Field_2_2 As OPUS.UI.General.OpusTextBox
	''' <summary>
	''' Checking this picker turns on Stopp's section 3 and 4 rules: at least one complete part, and
	''' not parts from both sections.
	''' </summary>
	Public WithEvents Field_2_7 As OPUS.UI.General.OpusDateTimePicker
	Public WithEvents Field_2_8_1 As OPUS.UI.General.OpusDateTimePicker
	Public WithEvents Field_2_8_2 As OPUS.UI.General.OpusDateTimePicker
	''' <summary>
	''' Stopp accepts saving when BNum reads a nonzero value from either this box or Field_1_5_2.
	''' </summary>
	Public WithEvents Field_1_5_2 As OPUS.UI.General.OpusTextBox
	Public WithEvents Field_1_5_1 As OPUS.UI.General.OpusTextBox
	''' <summary>
	''' Stopp requires at least one of Field_0_1 to Field_0_3 to be ticked.
	''' </summary>
	Public WithEvents Field_0_3 As OPUS.UI.General.OpusCheckBox
	Public WithEvents Field_0_2 As OPUS.UI.General.OpusCheckBox
	Public WithEvents Field_0_1 As OPUS.UI.General.OpusCheckBox
	''' <summary>
	''' Unlike the other section 4 parts, this box is not tested when Stopp checks that sections 3
	''' and 4 are not filled together.
	''' </summary>
	Public WithEvents Field_4_5 As OPUS.UI.General.OpusCheckBox
	Public WithEvents Field_4_4_1 As OPUS.UI.General.OpusTextBox
	Public WithEvents Field_4_1b_3 As OPUS.UI.General.OpusTextBox
	Public WithEvents Field_4_1a_3 As OPUS.UI.General.OpusTextBox
	Public WithEvents Field_4_1a_1 As OPUS.UI.General.OpusDateTimePicker
	Public WithEvents Field_4_1a_2 As OPUS.UI.General.OpusDateTimePicker
	Public WithEvents Field_4_2_1 As OPUS.UI.General.OpusDateTimePicker
	Public WithEvents Field_4_2_2 As OPUS.UI.General.OpusDateTimePicker
	Public WithEvents Field_4_1b_1 As OPUS.UI.General.OpusDateTimePicker
	Public WithEvents Field_4_1b_2 As OPUS.UI.General.OpusDateTimePicker
	Public WithEvents Field_4_3_1 As OPUS.UI.General.OpusDateTimePicker
	Public WithEvents Field_4_3_2 As OPUS.UI.General.OpusDateTimePicker
	Public WithEvents Field_4_4_3 As OPUS.UI.General.OpusDateTimePicker
	Public WithEvents Field_4_4_2 As OPUS.UI.General.OpusDateTimePicker
	Public WithEvents Field_5 As OPUS.UI.General.OpusTextBox
	Public WithEvents Field_6_3 As OPUS.UI.General.OpusTextBox
	''' <summary>
	''' A tick here makes text in Field_6_3 required.
	''' </summary>
	Public WithEvents Field_6_2 As OPUS.UI.General.OpusCheckBox
	Public WithEvents Field_6_6_2 As OPUS.UI.General.OpusCheckBox
	Public WithEvents Field_6_6_3 As OPUS.UI.General.OpusTextBox
End Class
