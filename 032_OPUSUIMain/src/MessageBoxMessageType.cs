namespace OPUS.UI.Main
{
	public enum MessageBoxMessageType
	{
        TLV_MessageBox,
        TechnicianFee_MessageBox,
        Information // frmJrLinje's cmdInfo: the line's treatment and condition codes
    }
}
