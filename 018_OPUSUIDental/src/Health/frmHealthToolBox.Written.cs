// Written from the callers in HealthToolBoxUI.cs (the toolbox's logic class reads the toolbox's controls through these
// properties): they stand nowhere in the first commit. Each hands out the control of the same name.
using OPUS.UI.General;

namespace OPUS.UI.Dental.Health
{
    public partial class frmHealthToolBox
    {
        public OpusCheckBox ChkCave { get { return chkCave; } }
        public OpusNewButton CmdNew { get { return cmdNew; } }
        public OpusCheckedListBox LstActive { get { return lstActive; } }
        public OpusCheckedListBox LstInActive { get { return lstInActive; } }
        public OpusRadioButton RbtOptionalAllergy { get { return rbtOptionalAllergy; } }
        public OpusRadioButton RbtOptionalGeneral { get { return rbtOptionalGeneral; } }
        public OpusRadioButton RbtOptionalMouth { get { return rbtOptionalMouth; } }
        public OpusTextBox TxtNewName { get { return txtNewName; } }
        public OpusLabel TxtNumberFree { get { return txtNumberFree; } }
    }
}
