namespace OPUS.General
{
	/// <summary>
	/// The progress of a long export or import: the count done, a text and whether it ended.
	/// </summary>
	public struct ProgressResult
	{
		public bool EOF;
		public string progressText;
		public int progressValue;
	}

	/// <summary>
	/// Delegates the export and import hand their progress to.
	/// </summary>
	public static class OpusDelegates
	{
		public delegate void WriteProgressInfo(ProgressResult result);
	}
}
