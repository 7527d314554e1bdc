// Stand-in for System.Windows.Forms.AxHost, the host of an ActiveX control. Mono's AxHost cannot
// create a window or the control, so 002's AxDigiDoc derives from this one: it creates the managed
// stand-in registered for the CLSID, docks it as its child, then calls AttachInterfaces as AxHost
// does once the control exists. It does not call CreateSink and DetachSink: the control has no
// events (__DigiDoc is empty), and the Mono AxHost.ConnectionPointCookie that 002's CreateSink
// makes throws from its finalizer, which ends the process.
namespace Stubs.DigiDoc
{
    using System;
    using System.Collections.Generic;
    using System.Windows.Forms;

    public class AxHost : Control
    {
        /// <summary>The stand-in control for each CLSID that the project hosts.</summary>
        private static readonly Dictionary<Guid, Type> registered = new Dictionary<Guid, Type>
        {
            { new Guid("b797b7ee-44f3-4117-a61c-0ac4b39dbdee"), typeof(DigiDocControl) },
        };

        private readonly Control ocx;

        protected AxHost(string clsid)
        {
            Type type;
            if (!registered.TryGetValue(new Guid(clsid), out type))
            {
                throw new InvalidOperationException("Class not registered: " + clsid);
            }
            ocx = (Control)Activator.CreateInstance(type);
            ocx.Dock = DockStyle.Fill;
            Controls.Add(ocx);
            AttachInterfaces();
        }

        public object GetOcx()
        {
            return ocx;
        }

        protected virtual void AttachInterfaces()
        {
        }

        protected virtual void CreateSink()
        {
        }

        protected virtual void DetachSink()
        {
        }

        [AttributeUsage(AttributeTargets.Class, Inherited = false)]
        public sealed class ClsidAttribute : Attribute
        {
            private readonly string val;

            public ClsidAttribute(string clsid)
            {
                val = clsid;
            }

            public string Value
            {
                get { return val; }
            }
        }
    }
}
