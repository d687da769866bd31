namespace OPUS.UI.Main
{
	public enum MessageBoxMessageType
	{
        TLV_MessageBox,
        TechnicianFee_MessageBox
    }
}
