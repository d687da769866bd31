/*
 * Event data carrying a treatment code and an x code as public fields; the one-argument
 * constructor sets xCode to 0.
 */
using System;

namespace OPUS.UI.Components
{
	public class TreatmentSelectedEventArgs : EventArgs
	{
		public int treatmentCode;
		public int xCode;

		public TreatmentSelectedEventArgs( int treatmentCode, int xCode )
		{
			this.treatmentCode = treatmentCode;
			this.xCode = xCode;
		}

		public TreatmentSelectedEventArgs( int treatmentCode )
		{
            this.treatmentCode = treatmentCode;
			this.xCode = 0;
		}
	}
}
