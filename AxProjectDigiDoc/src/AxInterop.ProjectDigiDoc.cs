/*
 * Wraps a COM document-imaging control so a Windows Forms form can host it. AxDigiDoc passes its
 * class ID to the base host, and AttachInterfaces casts the hosted object to the _DigiDoc
 * interface and keeps it in ocx. Every property and method then forwards to ocx, after first
 * checking that ocx is set. CreateSink connects an AxDigiDocEventMulticaster to the control's
 * __DigiDoc event interface, and DetachSink breaks that connection. Until AttachInterfaces has
 * stored a non-null ocx, every member throws InvalidActiveXStateException.
 */
namespace AxProjectDigiDoc
{
    using System;
    using System.ComponentModel;
    using System.Windows.Forms;
    using System.Runtime.InteropServices;


    /// <summary>
    /// Shown in the designer and tied to a COM class ID; the constructor passes the same GUID to
    /// the base, so the two strings must stay identical.
    /// </summary>
    [DesignTimeVisible(true)]
    [ClsidAttribute("{b797b7ee-44f3-4117-a61c-0ac4b39dbdee}")]
    public class AxDigiDoc : Stubs.DigiDoc.AxHost
    {
        /// <summary>
        /// Typed COM interface to the hosted control, set only in AttachInterfaces; null means no
        /// usable control yet, and each member checks it before forwarding.
        /// </summary>
        private ProjectDigiDoc._DigiDoc  ocx;

        /// <summary>
        /// Receives events from the COM control; created in CreateSink and kept alive here for as
        /// long as the connection lasts.
        /// </summary>
        private AxDigiDocEventMulticaster eventMulticaster;

        /// <summary>
        /// Handle for the event connection made in CreateSink; DetachSink uses it to disconnect,
        /// and it stays null if that connection failed.
        /// </summary>
        private AxHost.ConnectionPointCookie cookie;

        /// <summary>
        /// The base host is given the class ID as a bare GUID string without braces, unlike the
        /// attribute above; creating the COM object is left to the base.
        /// </summary>
        public AxDigiDoc() : 
                base("b797b7ee-44f3-4117-a61c-0ac4b39dbdee")
        {
        }


        /// <summary>
        /// Hidden from designer serialization, so InitializeComponent never writes this value, and
        /// code must set it at runtime once the control exists. The property dispatch ids run from
        /// 0x6803000E here down to 0x68030000 on ScanPages, one per property.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispIdAttribute(0x6803000E)]
        public virtual string ScanFileName
        {
            // Reading before AttachInterfaces has set ocx throws InvalidActiveXStateException with
            // the property name and PropertyGet, so a caller can tell which access failed.
            get
            {
                if ((ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("ScanFileName", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                // The string is whatever the COM property returns; no check or conversion is made
                // here.
                return ocx.ScanFileName;
            }
            // The setter reports PropertySet rather than PropertyGet in its exception, so a failed
            // write can be told apart from a failed read.
            set
            {
                if ((ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("ScanFileName", AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.ScanFileName = value;
            }
        }

        /// <summary>
        /// Declared as Int16, so a caller holding an int must cast it; for example, an unchecked
        /// (short)40000 wraps to -25536 before it reaches the control. The same holds for Contrast,
        /// DPI, ScanPages and the four Scan edge properties.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispIdAttribute(0x6803000D)]
        public virtual System.Int16 Brightness
        {
            get
            {
                if ((ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("Brightness", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.Brightness;
            }
            set
            {
                if ((ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("Brightness", AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.Brightness = value;
            }
        }

        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispIdAttribute(0x6803000C)]
        public virtual System.Int16 Contrast
        {
            get
            {
                if ((ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("Contrast", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.Contrast;
            }
            set
            {
                if ((ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("Contrast", AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.Contrast = value;
            }
        }

        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispIdAttribute(0x6803000B)]
        public virtual System.Int16 DPI
        {
            get
            {
                if ((ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("DPI", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.DPI;
            }
            set
            {
                if ((ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("DPI", AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.DPI = value;
            }
        }

        /// <summary>
        /// Typed as the COM enum ScanSaveOption, so only values of that enum type can be passed
        /// without a cast.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispIdAttribute(0x6803000A)]
        public virtual ProjectDigiDoc.ScanSaveOption ScanSaveOpt
        {
            get
            {
                if ((ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("ScanSaveOpt", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.ScanSaveOpt;
            }
            set
            {
                if ((ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("ScanSaveOpt", AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.ScanSaveOpt = value;
            }
        }

        /// <summary>
        /// ScanLeft, ScanTop, ScanRight and ScanBottom are four separate Int16 properties, each
        /// forwarded on its own, and no check that left is below right or top below bottom is made
        /// here.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispIdAttribute(0x68030009)]
        public virtual System.Int16 ScanLeft
        {
            get
            {
                if ((ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("ScanLeft", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.ScanLeft;
            }
            set
            {
                if ((ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("ScanLeft", AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.ScanLeft = value;
            }
        }

        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispIdAttribute(0x68030008)]
        public virtual System.Int16 ScanTop
        {
            get
            {
                if ((ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("ScanTop", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.ScanTop;
            }
            set
            {
                if ((ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("ScanTop", AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.ScanTop = value;
            }
        }

        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispIdAttribute(0x68030007)]
        public virtual System.Int16 ScanRight
        {
            get
            {
                if ((ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("ScanRight", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.ScanRight;
            }
            set
            {
                if ((ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("ScanRight", AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.ScanRight = value;
            }
        }

        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispIdAttribute(0x68030006)]
        public virtual System.Int16 ScanBottom
        {
            get
            {
                if ((ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("ScanBottom", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.ScanBottom;
            }
            set
            {
                if ((ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("ScanBottom", AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.ScanBottom = value;
            }
        }

        /// <summary>
        /// Boolean properties cross to COM as the interop bool type, and the wrapper adds nothing
        /// beyond the null check.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispIdAttribute(0x68030005)]
        public virtual bool ShowScrollBars
        {
            get
            {
                if ((ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("ShowScrollBars", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.ShowScrollBars;
            }
            set
            {
                if ((ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("ShowScrollBars", AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.ShowScrollBars = value;
            }
        }

        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispIdAttribute(0x68030004)]
        public virtual bool ScanShowUI
        {
            get
            {
                if ((ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("ScanShowUI", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.ScanShowUI;
            }
            set
            {
                if ((ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("ScanShowUI", AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.ScanShowUI = value;
            }
        }

        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispIdAttribute(0x68030003)]
        public virtual bool ScanUseADF
        {
            get
            {
                if ((ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("ScanUseADF", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.ScanUseADF;
            }
            set
            {
                if ((ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("ScanUseADF", AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.ScanUseADF = value;
            }
        }

        /// <summary>
        /// Write-only and hidden from the property grid (Browsable false), so it can be set from
        /// code but never read back through this wrapper.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispIdAttribute(0x68030002)]
        [BrowsableAttribute(false)]
        public virtual string FileName
        {
            set
            {
                if ((ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("FileName", AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.FileName = value;
            }
        }

        /// <summary>
        /// Read-only, with no setter. It returns a 32-bit int, the same type as the vlnghDib-style
        /// parameters that the methods ending in DIB and FreeDIB take by reference.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispIdAttribute(0x68030001)]
        public virtual int GetOpenedDIB
        {
            get
            {
                if ((ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("GetOpenedDIB", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.GetOpenedDIB;
            }
        }

        /// <summary>
        /// Has the lowest dispatch id, 0x68030000, at the end of the id sequence that starts at
        /// ScanFileName.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispIdAttribute(0x68030000)]
        public virtual System.Int16 ScanPages
        {
            get
            {
                if ((ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("ScanPages", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.ScanPages;
            }
            set
            {
                if ((ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("ScanPages", AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.ScanPages = value;
            }
        }


        /// <summary>
        /// Methods report MethodInvoke as the kind in their InvalidActiveXStateException, unlike
        /// the properties; none of them carry dispatch ids of their own.
        /// </summary>
        public virtual void PackTif()
        {
            if ((ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("PackTif", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            ocx.PackTif();
        }


        /// <summary>
        /// Every argument is passed by ref, so the COM method can write new values back into the
        /// caller's variables. Callers must pass variables, not literals.
        /// </summary>
        public virtual void WriteImageDIB(ref string vstrFilePath, ref int vlnghDib, ref System.Int16 vintResolution, ref System.Int16 vintPageNumber)
        {
            if ((ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("WriteImageDIB", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            ocx.WriteImageDIB(ref vstrFilePath, ref vlnghDib, ref vintResolution, ref vintPageNumber);
        }


        /// <summary>
        /// The tolerance goes by ref, so the caller's variable may hold a changed value after the
        /// call.
        /// </summary>
        public virtual void RemoveBorder(ref int vlgTolerance)
        {
            if ((ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("RemoveBorder", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            ocx.RemoveBorder(ref vlgTolerance);
        }


        /// <summary>
        /// Takes the SmoothingOptEnum value by value, so nothing comes back through the argument.
        /// </summary>
        public virtual void SmoothingOpt(ProjectDigiDoc.SmoothingOptEnum venumSmoothingOpt)
        {
            if ((ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("SmoothingOpt", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            ocx.SmoothingOpt(venumSmoothingOpt);
        }


        /// <summary>
        /// Same angle and colour arguments as DoRotate, plus an int value of the vlnghDib kind,
        /// also passed by ref; this overload is the one that names a DIB handle explicitly.
        /// </summary>
        public virtual void DoRotateDIB(ref int vlnghDib, ref double vdblDegree, ref int vlngBackColor)
        {
            if ((ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("DoRotateDIB", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            ocx.DoRotateDIB(ref vlnghDib, ref vdblDegree, ref vlngBackColor);
        }


        /// <summary>
        /// Angle is a double and the background colour a 32-bit int, both by ref; no angle range is
        /// checked here.
        /// </summary>
        public virtual void DoRotate(ref double vdblDegree, ref int vlngBackColor)
        {
            if ((ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("DoRotate", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            ocx.DoRotate(ref vdblDegree, ref vlngBackColor);
        }


        /// <summary>
        /// Like WriteTif but with an extra ref int vlghDib at the end. The append flag is the one
        /// argument passed by value, so it is never written back.
        /// </summary>
        public virtual void WriteTifDIB(ref string vstrFilePath, ref System.Int16 vintCompress, ref System.Int16 vintResolution, bool vblnAppend, ref System.Int16 vintPageNumber, ref int vlghDib)
        {
            if ((ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("WriteTifDIB", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            ocx.WriteTifDIB(ref vstrFilePath, ref vintCompress, ref vintResolution, vblnAppend, ref vintPageNumber, ref vlghDib);
        }


        /// <summary>
        /// Path, compression, resolution and page number go by ref, but vblnAppend goes by value;
        /// the argument order must match the COM signature exactly.
        /// </summary>
        public virtual void WriteTif(ref string vstrFilePath, ref System.Int16 vintCompress, ref System.Int16 vintResolution, bool vblnAppend, ref System.Int16 vintPageNumber)
        {
            if ((ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("WriteTif", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            ocx.WriteTif(ref vstrFilePath, ref vintCompress, ref vintResolution, vblnAppend, ref vintPageNumber);
        }


        /// <summary>
        /// All four arguments are refs, including vintErrorMode, so its value after the call is
        /// whatever the control leaves in it.
        /// </summary>
        public virtual void WriteImage(ref string vstrFilePath, ref System.Int16 vintResolution, ref System.Int16 vintPage, ref System.Int16 vintErrorMode)
        {
            if ((ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("WriteImage", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            ocx.WriteImage(ref vstrFilePath, ref vintResolution, ref vintPage, ref vintErrorMode);
        }


        /// <summary>
        /// The path goes by ref but the page number by value, a mix that has to match the COM
        /// signature.
        /// </summary>
        public virtual void DeletePage(ref string vstrFilePath, System.Int16 vintPage)
        {
            if ((ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("DeletePage", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            ocx.DeletePage(ref vstrFilePath, vintPage);
        }


        /// <summary>
        /// Takes the int by ref, so the control can change the caller's variable during the call.
        /// </summary>
        public virtual void FreeDIB(ref int vlnghDib)
        {
            if ((ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("FreeDIB", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            ocx.FreeDIB(ref vlnghDib);
        }


        /// <summary>
        /// Of the five arguments, only vlgHhDib is named for the DIB input. Width, height,
        /// compression and resolution are refs so the control can fill them in.
        /// </summary>
        public virtual void GetTifInfoDIB(ref int vlgHhDib, ref int vlngWidth, ref int vlngHeight, ref System.Int16 vintCompress, ref System.Int16 vintResolution)
        {
            if ((ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("GetTifInfoDIB", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            ocx.GetTifInfoDIB(ref vlgHhDib, ref vlngWidth, ref vlngHeight, ref vintCompress, ref vintResolution);
        }


        /// <summary>
        /// Takes eight refs, from file path and page number to total pages and resolution. Callers
        /// pass variables, then read them after the call to get whatever the control wrote back.
        /// </summary>
        public virtual void GetTifInfo(ref string vstrFilePath, ref System.Int16 vintPageNumber, ref int vlngWidth, ref int vlngHeight, ref System.Int16 vintCompress, ref int vlngColorMap, ref System.Int16 vintTotalPages, ref System.Int16 vintResolution)
        {
            if ((ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("GetTifInfo", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            ocx.GetTifInfo(ref vstrFilePath, ref vintPageNumber, ref vlngWidth, ref vlngHeight, ref vintCompress, ref vlngColorMap, ref vintTotalPages, ref vintResolution);
        }


        /// <summary>
        /// Forwards a GrayScaleOption enum value by value, with no result.
        /// </summary>
        public virtual void SetGrayScale(ProjectDigiDoc.GrayScaleOption venumGrayScale)
        {
            if ((ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("SetGrayScale", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            ocx.SetGrayScale(venumGrayScale);
        }


        /// <summary>
        /// ZoomOut, ZoomIn, ZoomFit, ZoomWidth and ZoomHeight take no arguments and return nothing,
        /// so any effect is visible only inside the hosted control.
        /// </summary>
        public virtual void ZoomOut()
        {
            if ((ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("ZoomOut", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            ocx.ZoomOut();
        }


        public virtual void ZoomIn()
        {
            if ((ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("ZoomIn", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            ocx.ZoomIn();
        }


        public virtual void ZoomFit()
        {
            if ((ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("ZoomFit", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            ocx.ZoomFit();
        }


        public virtual void ZoomWidth()
        {
            if ((ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("ZoomWidth", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            ocx.ZoomWidth();
        }


        public virtual void ZoomHeight()
        {
            if ((ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("ZoomHeight", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            ocx.ZoomHeight();
        }


        /// <summary>
        /// The only zoom call with an argument, a double passed by value; no range is enforced in
        /// this wrapper.
        /// </summary>
        public virtual void SetAbsoluteZoomLevel(double vdblZoomLevel)
        {
            if ((ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("SetAbsoluteZoomLevel", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            ocx.SetAbsoluteZoomLevel(vdblZoomLevel);
        }


        /// <summary>
        /// A single bool by value; what each value selects is decided by the control.
        /// </summary>
        public virtual void SelectSource(bool vblnScanSource)
        {
            if ((ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("SelectSource", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            ocx.SelectSource(vblnScanSource);
        }


        /// <summary>
        /// Takes no arguments, so any settings it uses must be set on the Scan properties before
        /// the call.
        /// </summary>
        public virtual void ScanIn()
        {
            if ((ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("ScanIn", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            ocx.ScanIn();
        }


        /// <summary>
        /// Unlike most file methods here, both path and page number go by value, so plain literals
        /// can be passed.
        /// </summary>
        public virtual void ReadImage(string vstrFilePath, System.Int16 vintPageNumber)
        {
            if ((ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("ReadImage", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            ocx.ReadImage(vstrFilePath, vintPageNumber);
        }

        /// <summary>
        /// Hook the base host declares as overridable. It depends on ocx having been set first,
        /// since the cookie is built against that object.
        /// </summary>
        protected override void CreateSink()
        {
            try
            {
                // The multicaster gets a reference back to this control so it can reach it later.
                eventMulticaster = new AxDigiDocEventMulticaster(this);
                // Connects the multicaster to the control's __DigiDoc connection point; if this
                // throws, the empty catch below leaves cookie null and events are not received.
                cookie = new AxHost.ConnectionPointCookie(ocx, eventMulticaster, typeof(ProjectDigiDoc.__DigiDoc));
            }
            catch (Exception )
            {
            }

        }

        /// <summary>
        /// Breaks the event connection made in CreateSink.
        /// </summary>
        protected override void DetachSink()
        {
            try
            {
                // If CreateSink failed, cookie is null and this call throws, which the empty catch
                // absorbs, so detaching never propagates an error.
                cookie.Disconnect();
            }
            catch (Exception )
            {
            }

        }

        /// <summary>
        /// Fills ocx from the base host's COM object; every other member of the class depends on
        /// this having run.
        /// </summary>
        protected override void AttachInterfaces()
        {
            try
            {
                // The explicit cast asks the COM object for _DigiDoc. If that fails, the catch
                // below leaves ocx null, and every later property or method throws
                // InvalidActiveXStateException.
                ocx = ((ProjectDigiDoc._DigiDoc)(this.GetOcx()));
            }
            catch (Exception )
            {
            }

        }


    }


    /// <summary>
    /// Implements the control's __DigiDoc event interface, so it can be registered as the sink in
    /// CreateSink.
    /// </summary>
    public class AxDigiDocEventMulticaster : ProjectDigiDoc.__DigiDoc
    {


        /// <summary>
        /// The AxDigiDoc that created this sink, set once in the constructor.
        /// </summary>
        private AxDigiDoc parent;

        /// <summary>
        /// Called only from CreateSink in the shown code, with the hosting control as the argument.
        /// </summary>
        public AxDigiDocEventMulticaster(AxDigiDoc parent)
        {
            this.parent = parent;
        }
    }
}
