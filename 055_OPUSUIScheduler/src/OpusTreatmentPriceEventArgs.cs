/*
 * Event argument that carries one Treatment to a handler. Only this assembly can create it, and a
 * handler may replace the Treatment through the setter.
 */
using System;

namespace OPUS.UI.Scheduler
{
    public class OpusTreatmentPriceEventArgs : EventArgs
    {
        private Treatment _treatment = null;

        internal OpusTreatmentPriceEventArgs(Treatment treatment)
        {
            this._treatment = treatment;
        }

        public Treatment Treatment
        {
            get { return _treatment; }
            set { _treatment = value; }
        }

    }
}
