using System;

namespace OPUS.UI.General
{
	/// <summary>
	/// Field type
	/// </summary>
	public enum FieldType
	{
		/// <summary>
		/// No validate
		/// </summary>
		NoValidate,
		/// <summary>
		/// General
		/// </summary>
		General,
		/// <summary>
		/// String
		/// </summary>
		String,
		/// <summary>
		/// Number
		/// </summary>
		Number
	}

	/// <summary>
	/// Menu item flags.
	/// </summary>
	public enum ItemFlags
	{
		/// <summary>
		/// Several members share the value zero (string, enabled, unchecked, by command), so zero
		/// means the default for each group, and converting a zero value back to a name cannot tell
		/// them apart.
		/// </summary>
		mfString    = 0x0000,
		mfEnabled   = 0x0000,
		mfDisabled  = 0x0002,
		mfGrayed    = 0x0001,
		mfChecked   = 0x0008,
		mfUnchecked = 0x0000,
		/// <summary>
		/// Written in decimal; equals 0x0010, the bit between checked and bar break.
		/// </summary>
		mfPopup     = 16,
		mfBarBreak  = 0x0020,
		mfBreak     = 0x0040,
		/// <summary>
		/// By position and by command choose how the item argument is read and are combined with OR
		/// with the other flags.
		/// </summary>
		mfByPosition= 0x0400,
		mfByCommand = 0,
		mfSeparator = 0x0800,	
	}

	/// <summary>
	/// Print dialog.
	/// </summary>
	public enum PrintDialog
	{
		No, 
		Yes,
		Preview,
	}

	/// <summary>
	/// Print field.
	/// </summary>
	public enum PrintField
	{
		/// <summary>
		/// Numbering starts at 1, so a zero value is no field.
		/// </summary>
		PrinterName=1,
		Copies,
		Landscape,
		TopMargin,
		BottomMargin,
		LeftMargin,
		RightMargin,
		PaperSize,
		PaperSource,
		PrintDialog,
        TinyFormat
	}

	/// <summary>
	/// Print type.
	/// </summary>
	public enum PrintType
	{
		/// <summary>
		/// Members follow on from 7000: Invoice is 7001 and NameLabel is 7009.
		/// </summary>
		Standard=7000,
		Invoice,
		AppmtCard,
		RecordLabel,
		Receipt,
		Prescription,
		GatheredInvoice,
		RecallCard,
        TVR,
        NameLabel
	}

	/// <summary>
	/// The format to print (small or big).
	/// </summary>
	public enum TinyFormat
	{
		No,
		Yes
	}

	public enum TreeImage
	{
		Folder,
		OpenFolder, 
		Computer,
		OpenComputer,
		Room,
		OpenRoom,
		Office,
		OpenOffice,
		Resource,
		OpenResource
	}

	/// <summary>
	/// Value separator.
	/// </summary>
	public enum ValueSeparator
	{
		Tab,
		Colon,
		SemiColon,
		Comma,
		Dot,
		Space
	}

	/// <summary>
	/// Event sink interface.
	/// </summary>
	public interface WindowManagerObserver
	{
		void NotifyWindowAdded(OpusWindowManager sender, BaseUI added);
		void NotifyWindowRemoved(OpusWindowManager sender, BaseUI removed);
	}

	public enum WindowMessages
	{
		/// <summary>
		/// The Win32 system command message code.
		/// </summary>
		wmSysCommand = 0x0112
	}
}
