using System;
using System.ComponentModel;
using System.Runtime.InteropServices;
using System.Windows.Forms;

namespace AxNorveRen
{
    /// <summary>
    /// Windows Forms host for the teeth widget named by this CLSID; the same GUID is passed to the
    /// base constructor. Every member forwards to the control and throws
    /// InvalidActiveXStateException while the control is not created.
    /// </summary>
    [DesignTimeVisible(true), AxHost.ClsidAttribute("{d92dfe03-fa9f-42ba-94d9-aaa67b586fa6}")]
    public class Axctl_Tenner : AxHost
    {
        private NorveRen._ctl_Tenner ocx;
        private Axctl_TennerEventMulticaster eventMulticaster;
        private AxHost.ConnectionPointCookie cookie;

        public Axctl_Tenner() : base("d92dfe03-fa9f-42ba-94d9-aaa67b586fa6")
        {
        }

        [DispId(1745027072), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int ID
        {
            get
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("ID", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ID;
            }
            set
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("ID", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ID = value;
            }
        }

        public virtual void ReLoad()
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("ReLoad", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.ReLoad();
        }

        public virtual void SettTann(ref short kode, ref bool implantat, ref bool fester, ref bool klammer)
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("SettTann", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.SettTann(ref kode, ref implantat, ref fester, ref klammer);
        }

        public virtual string BStr(ref object str)
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("BStr", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.BStr(ref str);
        }

        public virtual void HentData()
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("HentData", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.HentData();
        }

        public virtual void SaveData()
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("SaveData", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.SaveData();
        }

        public virtual void HentOpusData()
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("HentOpusData", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.HentOpusData();
        }

        protected override void CreateSink()
        {
            try
            {
                this.eventMulticaster = new Axctl_TennerEventMulticaster(this);
                this.cookie = new AxHost.ConnectionPointCookie(this.ocx, this.eventMulticaster, typeof(NorveRen.__ctl_Tenner));
            }
            catch (Exception)
            {
            }
        }

        protected override void DetachSink()
        {
            try
            {
                this.cookie.Disconnect();
            }
            catch (Exception)
            {
            }
        }

        protected override void AttachInterfaces()
        {
            try
            {
                this.ocx = (NorveRen._ctl_Tenner)this.GetOcx();
            }
            catch (Exception)
            {
            }
        }
    }
}
