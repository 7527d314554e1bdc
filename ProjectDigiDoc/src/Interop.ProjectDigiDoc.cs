/*
 * Declares the managed view of a native imaging control reached through COM: the dual interface
 * _DigiDoc, the DigiDoc interface that "new" maps to DigiDocClass, three enums passed to the
 * control as raw integers, and an event provider with its sink type. Every property and method of
 * DigiDocClass is extern with runtime-supplied bodies, so each call goes straight from managed
 * code to the COM object, matched by DispId, and no managed logic runs in between. The event
 * provider works in a fixed order: the constructor stores the connection point container, Init
 * looks up the connection point and creates the sink list, and Dispose runs finalization. Between
 * those calls, its three private fields are the only state it keeps.
 */
namespace ProjectDigiDoc {
    using System;
    using System.Reflection;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    
    /// <summary>
    /// TypeLibType 4160 marks this interface dual and dispatchable, and InterfaceType 0 declares it
    /// dual. Both must match the registered type library or late-bound calls stop resolving.
    /// </summary>
    [TypeLibType(((short)(4160)))]
    [InterfaceType(((short)(0)))]
    [Guid("74BB4EC6-5A1C-4750-A9FE-ABC03D7F9B6A")]
    [ComVisible(false)]
    public interface __DigiDoc {
    }
    
    /// <summary>
    /// CoClass lets callers write "new DigiDoc()" and get a DigiDocClass instance. This interface
    /// shares its GUID with _DigiDoc, so it must stay in step with that GUID.
    /// </summary>
    [CoClass(typeof(DigiDocClass))]
    [Guid("88F3781A-3BC2-4563-A52D-9953A11891C9")]
    public interface DigiDoc : _DigiDoc, __DigiDoc_Event {
    }
    
    /// <summary>
    /// Declares no members, so DigiDoc, DigiDocClass and __DigiDoc_EventProvider gain nothing
    /// callable by listing it among their bases. It only carries the type identity and GUID that
    /// those declarations refer to.
    /// </summary>
    [InterfaceType(((short)(0)))]
    [TypeLibType(4160)]
    [Guid("EE77FADB-CB6C-4000-9E81-1F08345E4A87")]
    [ComVisible(false)]
    public interface __DigiDoc_Event {
    }
    
    /// <summary>
    /// TypeLibType 36 marks the class as creatable and as a control.
    /// </summary>
    [ComImport]
    [ClassInterface(((short)(0)))]
    [TypeLibType(((short)(36)))]
    [ComSourceInterfaces("ProjectDigiDoc.__DigiDoc\0\0")]
    [Guid("B797B7EE-44F3-4117-A61C-0AC4B39DBDEE")]
    public class DigiDocClass : _DigiDoc, DigiDoc, __DigiDoc_Event {
        /// <summary>
        /// Every DispId here must equal the one on the matching _DigiDoc member and in the type
        /// library, because late-bound and event calls dispatch by number, not by name. Renaming a
        /// method is harmless, but renumbering one sends calls to the wrong native routine.
        /// </summary>
        [DispId(1745027086)]
        public virtual extern string ScanFileName {
            // The getter's return value is marshalled from a COM BSTR into a managed string. Here,
            // as on every accessor in this class, MethodImpl InternalCall with
            // MethodCodeType.Runtime means there is no managed body: the runtime forwards the call
            // to the COM object.
            [return: MarshalAs(UnmanagedType.BStr)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
            // The setter's value is marked In, so it only travels from the caller to the control
            // and is never copied back.
            [param: In]
            [param: MarshalAs(UnmanagedType.BStr)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            set;
        }
        
        /// <summary>
        /// Brightness is a 16-bit short. Literals outside -32768 to 32767 will not compile without
        /// a cast, and an unchecked cast wraps: (short)40000 becomes 40000 - 65536 = -25536, and
        /// that value is what reaches the control.
        /// </summary>
        [DispId(1745027085)]
        public virtual extern short Brightness {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
            [param: In]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            set;
        }
        
        /// <summary>
        /// Like Brightness, Contrast is a short passed by value in both directions. This class does
        /// no range checking, so any short is handed to the control unchanged.
        /// </summary>
        [DispId(1745027084)]
        public virtual extern short Contrast {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
            [param: In]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            set;
        }
        
        /// <summary>
        /// DPI is also a short, so the largest resolution that can be expressed here is 32767.
        /// </summary>
        [DispId(1745027083)]
        public virtual extern short DPI {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
            [param: In]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            set;
        }
        
        /// <summary>
        /// The enum crosses to the control as its underlying integer: SinglePage sends 1 and
        /// MultiPageOverWrite sends 3. A cast such as (ScanSaveOption)5 still compiles and is
        /// passed through unchanged.
        /// </summary>
        [DispId(1745027082)]
        public virtual extern ScanSaveOption ScanSaveOpt {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
            [param: In]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            set;
        }
        
        /// <summary>
        /// ScanLeft, ScanTop, ScanRight and ScanBottom are four independent shorts. This code does
        /// not require Left &lt; Right or Top &lt; Bottom, so any combination is sent to the
        /// control exactly as assigned.
        /// </summary>
        [DispId(1745027081)]
        public virtual extern short ScanLeft {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
            [param: In]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            set;
        }
        
        /// <summary>
        /// ScanTop has its own DispId, one below ScanLeft. Each edge is set and read separately,
        /// not as a single rectangle.
        /// </summary>
        [DispId(1745027080)]
        public virtual extern short ScanTop {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
            [param: In]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            set;
        }
        
        /// <summary>
        /// ScanRight shares the short range and pass-through behaviour of the other edges.
        /// </summary>
        [DispId(1745027079)]
        public virtual extern short ScanRight {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
            [param: In]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            set;
        }
        
        /// <summary>
        /// ScanBottom, at 1745027078, is the last of the four edge DispIds, which run downward from
        /// ScanLeft.
        /// </summary>
        [DispId(1745027078)]
        public virtual extern short ScanBottom {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
            [param: In]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            set;
        }
        
        /// <summary>
        /// There is no MarshalAs on this bool, so COM interop marshals it with the default for COM
        /// interface members, VARIANT_BOOL, on both get and set.
        /// </summary>
        [DispId(1745027077)]
        public virtual extern bool ShowScrollBars {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
            [param: In]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            set;
        }
        
        /// <summary>
        /// ScanShowUI is a bool property marshalled the same way as ShowScrollBars.
        /// </summary>
        [DispId(1745027076)]
        public virtual extern bool ScanShowUI {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
            [param: In]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            set;
        }
        
        /// <summary>
        /// ScanUseADF is another bool property with default VARIANT_BOOL marshalling in both
        /// directions.
        /// </summary>
        [DispId(1745027075)]
        public virtual extern bool ScanUseADF {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
            [param: In]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            set;
        }
        
        /// <summary>
        /// FileName has only a setter, so C# code cannot read it back. An expression such as x =
        /// doc.FileName does not compile.
        /// </summary>
        [DispId(1745027074)]
        public virtual extern string FileName {
            [param: In]
            [param: MarshalAs(UnmanagedType.BStr)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            set;
        }
        
        /// <summary>
        /// GetOpenedDIB is a get-only property despite its method-like name, so it is read without
        /// parentheses. The handle comes back as a 32-bit int, not an IntPtr.
        /// </summary>
        [DispId(1745027073)]
        public virtual extern int GetOpenedDIB {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
        }
        
        /// <summary>
        /// ScanPages is a short; it has a getter and setter like the other scan settings.
        /// </summary>
        [DispId(1745027072)]
        public virtual extern short ScanPages {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
            [param: In]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            set;
        }
        
        /// <summary>
        /// Both arguments are in-only and passed by value, so the caller may pass literals and its
        /// own variables are never changed. Most file methods below take the path by ref instead.
        /// </summary>
        [DispId(1610809362)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void ReadImage([In] [MarshalAs(UnmanagedType.BStr)] string vstrFilePath, [In] short vintPageNumber);
        
        /// <summary>
        /// ScanIn takes no arguments. The managed side can only shape a scan through properties
        /// such as ScanLeft, DPI or ScanSaveOpt set before the call.
        /// </summary>
        [DispId(1610809363)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void ScanIn();
        
        /// <summary>
        /// The flag is in-only, so the control reads it but cannot write a value back to the
        /// caller.
        /// </summary>
        [DispId(1610809364)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void SelectSource([In] bool vblnScanSource);
        
        /// <summary>
        /// The zoom level crosses as a double by value. Unlike DoRotate's double, it is not a ref
        /// argument, so a literal can be passed.
        /// </summary>
        [DispId(1610809365)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void SetAbsoluteZoomLevel([In] double vdblZoomLevel);
        
        /// <summary>
        /// ZoomHeight through ZoomOut take no arguments and have consecutive DispIds, 1610809366 to
        /// 1610809370. Renumbering any of them would shift calls onto a neighbouring zoom routine.
        /// </summary>
        [DispId(1610809366)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void ZoomHeight();
        
        [DispId(1610809367)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void ZoomWidth();
        
        [DispId(1610809368)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void ZoomFit();
        
        [DispId(1610809369)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void ZoomIn();
        
        [DispId(1610809370)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void ZoomOut();
        
        /// <summary>
        /// The enum crosses as its integer value: Gray_256_24 sends 5 and Gray_None sends 0.
        /// </summary>
        [DispId(1610809371)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void SetGrayScale([In] GrayScaleOption venumGrayScale);
        
        /// <summary>
        /// All arguments except the path-independent flags are in/out references, so the control
        /// can overwrite each one. Callers pass variables, read the results after the call, and
        /// must not assume their inputs survive.
        /// </summary>
        [DispId(1610809372)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void GetTifInfo([In] [Out] [MarshalAs(UnmanagedType.BStr)] ref string vstrFilePath, [In] [Out] ref short vintPageNumber, [In] [Out] ref int vlngWidth, [In] [Out] ref int vlngHeight, [In] [Out] ref short vintCompress, [In] [Out] ref int vlngColorMap, [In] [Out] ref short vintTotalPages, [In] [Out] ref short vintResolution);
        
        /// <summary>
        /// The DIB handle is passed as a 32-bit int. Handles returned through these DIB methods are
        /// meant to be released with FreeDIB.
        /// </summary>
        [DispId(1610809373)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void GetTifInfoDIB([In] [Out] ref int vlgHhDib, [In] [Out] ref int vlngWidth, [In] [Out] ref int vlngHeight, [In] [Out] ref short vintCompress, [In] [Out] ref short vintResolution);
        
        /// <summary>
        /// FreeDIB takes the handle by reference, so the control may change the caller's variable
        /// during release.
        /// </summary>
        [DispId(1610809374)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void FreeDIB([In] [Out] ref int vlnghDib);
        
        /// <summary>
        /// The path is ref, so callers must pass a string variable, not a literal, and the control
        /// may replace its contents. The page number is in-only.
        /// </summary>
        [DispId(1610809375)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void DeletePage([In] [Out] [MarshalAs(UnmanagedType.BStr)] ref string vstrFilePath, [In] short vintPage);
        
        /// <summary>
        /// All four arguments are ref, vintErrorMode included. Each needs a variable declared
        /// beforehand, and any of them may hold a different value after the call.
        /// </summary>
        [DispId(1610809376)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void WriteImage([In] [Out] [MarshalAs(UnmanagedType.BStr)] ref string vstrFilePath, [In] [Out] ref short vintResolution, [In] [Out] ref short vintPage, [In] [Out] ref short vintErrorMode);
        
        /// <summary>
        /// Unlike most arguments, vblnAppend is in-only. The control reads it but cannot change it.
        /// </summary>
        [DispId(1610809377)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void WriteTif([In] [Out] [MarshalAs(UnmanagedType.BStr)] ref string vstrFilePath, [In] [Out] ref short vintCompress, [In] [Out] ref short vintResolution, [In] bool vblnAppend, [In] [Out] ref short vintPageNumber);
        
        /// <summary>
        /// This takes the same first five arguments as WriteTif, in the same order, and adds the
        /// DIB handle by ref as the last argument.
        /// </summary>
        [DispId(1610809378)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void WriteTifDIB([In] [Out] [MarshalAs(UnmanagedType.BStr)] ref string vstrFilePath, [In] [Out] ref short vintCompress, [In] [Out] ref short vintResolution, [In] bool vblnAppend, [In] [Out] ref short vintPageNumber, [In] [Out] ref int vlghDib);
        
        /// <summary>
        /// Both the angle and the colour are ref, so a call needs variables: double d = 90; int c =
        /// 0; DoRotate(ref d, ref c). Writing DoRotate(90.0, 0) does not compile.
        /// </summary>
        [DispId(1610809379)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void DoRotate([In] [Out] ref double vdblDegree, [In] [Out] ref int vlngBackColor);
        
        /// <summary>
        /// The DIB handle comes first here, before the angle and colour, and all three are ref.
        /// </summary>
        [DispId(1610809380)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void DoRotateDIB([In] [Out] ref int vlnghDib, [In] [Out] ref double vdblDegree, [In] [Out] ref int vlngBackColor);
        
        /// <summary>
        /// This takes SmoothingOptEnum, not GrayScaleOption, so a GrayScaleOption value needs a
        /// cast. Because the numbers match, (SmoothingOptEnum)GrayScaleOption.Gray_Anti_16 yields
        /// S_Gray_Anti_16, which is 6.
        /// </summary>
        [DispId(1610809381)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void SmoothingOpt([In] SmoothingOptEnum venumSmoothingOpt);
        
        /// <summary>
        /// The tolerance is passed by ref, so it must be held in an int variable, and the control
        /// may overwrite it.
        /// </summary>
        [DispId(1610809382)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void RemoveBorder([In] [Out] ref int vlgTolerance);
        
        /// <summary>
        /// The handle is the second argument here, while WriteTifDIB takes it last. Reordering
        /// arguments at a call site between these two methods passes a handle where a short or a
        /// path is expected.
        /// </summary>
        [DispId(1610809383)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void WriteImageDIB([In] [Out] [MarshalAs(UnmanagedType.BStr)] ref string vstrFilePath, [In] [Out] ref int vlnghDib, [In] [Out] ref short vintResolution, [In] [Out] ref short vintPageNumber);
        
        /// <summary>
        /// PackTif takes no arguments and has the highest method DispId, 1610809384. Any work it
        /// does is on state the control already holds.
        /// </summary>
        [DispId(1610809384)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void PackTif();
    }
    
    /// <summary>
    /// GrayScaleOption and SmoothingOptEnum use the same numbers, 0 through 7, for matching names.
    /// Renumbering either one desynchronises it from the control, which receives the raw integer.
    /// </summary>
    [Guid("929CC37B-4B43-43EC-8F9E-2383B9249AC7")]
    public enum GrayScaleOption {
        
        /// <summary>
        /// Gray_None is 0, so default(GrayScaleOption) is a named member here, unlike
        /// ScanSaveOption.
        /// </summary>
        Gray_None = 0,
        
        Gray_16_8 = 1,
        
        Gray_16_12 = 2,
        
        Gray_16_20 = 3,
        
        Gray_16_24 = 4,
        
        Gray_256_24 = 5,
        
        Gray_Anti_16 = 6,
        
        Gray_Anti_256 = 7,
    }
    
    /// <summary>
    /// ScanSaveOption starts at 1, so default(ScanSaveOption), which is 0, is not a named member.
    /// Always assign a value explicitly before passing one.
    /// </summary>
    [Guid("9985FF55-15B5-40B9-BBE6-855F45FAD813")]
    public enum ScanSaveOption {
        
        /// <summary>
        /// SinglePage is the lowest member, at 1. The three values run 1 to 3 without gaps.
        /// </summary>
        SinglePage = 1,
        
        MultiPageAppend = 2,
        
        MultiPageOverWrite = 3,
    }
    
    [Guid("F56BDF22-7ECC-40D9-B4E4-CE33736470DD")]
    public enum SmoothingOptEnum {
        
        /// <summary>
        /// S_Gray_None is 0 and equals default(SmoothingOptEnum), so an unassigned field of this
        /// type sends 0.
        /// </summary>
        S_Gray_None = 0,
        
        S_Gray_16_8 = 1,
        
        S_Gray_16_12 = 2,
        
        S_Gray_16_20 = 3,
        
        S_Gray_16_24 = 4,
        
        S_Gray_256_24 = 5,
        
        S_Gray_Anti_16 = 6,
        
        S_Gray_Anti_256 = 7,
    }
    
    /// <summary>
    /// TypeLibType 4304 marks this interface dual, dispatchable, hidden and non-extensible. Its
    /// member order and DispIds are the contract with the native control.
    /// </summary>
    [ComImport]
    [TypeLibType(4304)]
    [Guid("88F3781A-3BC2-4563-A52D-9953A11891C9")]
    public interface _DigiDoc {
        /// <summary>
        /// This is the interface declaration that DigiDocClass implements, so its DispId must equal
        /// the one on the class property. With no InterfaceType attribute, a ComImport interface is
        /// treated as dual.
        /// </summary>
        [DispId(1745027086)]
        string ScanFileName {
            [return: MarshalAs(UnmanagedType.BStr)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
            [param: In]
            [param: MarshalAs(UnmanagedType.BStr)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            set;
        }
        
        /// <summary>
        /// Brightness on the interface mirrors the class property: a short with the same DispId,
        /// 1745027085.
        /// </summary>
        [DispId(1745027085)]
        short Brightness {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
            [param: In]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            set;
        }
        
        [DispId(1745027084)]
        short Contrast {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
            [param: In]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            set;
        }
        
        [DispId(1745027083)]
        short DPI {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
            [param: In]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            set;
        }
        
        [DispId(1745027082)]
        ScanSaveOption ScanSaveOpt {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
            [param: In]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            set;
        }
        
        /// <summary>
        /// The four scan edges repeat here in the same order and with the same DispIds as on
        /// DigiDocClass. Changing one side alone leaves the two out of step.
        /// </summary>
        [DispId(1745027081)]
        short ScanLeft {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
            [param: In]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            set;
        }
        
        [DispId(1745027080)]
        short ScanTop {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
            [param: In]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            set;
        }
        
        [DispId(1745027079)]
        short ScanRight {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
            [param: In]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            set;
        }
        
        [DispId(1745027078)]
        short ScanBottom {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
            [param: In]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            set;
        }
        
        /// <summary>
        /// The bool properties keep default marshalling here as well. Adding MarshalAs on one side
        /// only would make the interface and the class marshal differently.
        /// </summary>
        [DispId(1745027077)]
        bool ShowScrollBars {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
            [param: In]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            set;
        }
        
        [DispId(1745027076)]
        bool ScanShowUI {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
            [param: In]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            set;
        }
        
        [DispId(1745027075)]
        bool ScanUseADF {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
            [param: In]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            set;
        }
        
        /// <summary>
        /// FileName is declared set-only on the interface too, so code holding a _DigiDoc reference
        /// cannot read it either.
        /// </summary>
        [DispId(1745027074)]
        string FileName {
            [param: In]
            [param: MarshalAs(UnmanagedType.BStr)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            set;
        }
        
        /// <summary>
        /// The getter returns the handle as an int, the same 32-bit form that FreeDIB and the DIB
        /// methods take by ref.
        /// </summary>
        [DispId(1745027073)]
        int GetOpenedDIB {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
        }
        
        [DispId(1745027072)]
        short ScanPages {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
            [param: In]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            set;
        }
        
        /// <summary>
        /// ReadImage's parameters are in-only and passed by value, matching the class declaration.
        /// </summary>
        [DispId(1610809362)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void ReadImage([In] [MarshalAs(UnmanagedType.BStr)] string vstrFilePath, [In] short vintPageNumber);
        
        [DispId(1610809363)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void ScanIn();
        
        [DispId(1610809364)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void SelectSource([In] bool vblnScanSource);
        
        [DispId(1610809365)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void SetAbsoluteZoomLevel([In] double vdblZoomLevel);
        
        [DispId(1610809366)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void ZoomHeight();
        
        [DispId(1610809367)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void ZoomWidth();
        
        [DispId(1610809368)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void ZoomFit();
        
        [DispId(1610809369)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void ZoomIn();
        
        [DispId(1610809370)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void ZoomOut();
        
        [DispId(1610809371)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void SetGrayScale([In] GrayScaleOption venumGrayScale);
        
        /// <summary>
        /// The eight ref parameters must stay in this order and with these types. Swapping the
        /// short vintCompress and the int vlngColorMap, for example, would misread the values the
        /// control writes back.
        /// </summary>
        [DispId(1610809372)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void GetTifInfo([In] [Out] [MarshalAs(UnmanagedType.BStr)] ref string vstrFilePath, [In] [Out] ref short vintPageNumber, [In] [Out] ref int vlngWidth, [In] [Out] ref int vlngHeight, [In] [Out] ref short vintCompress, [In] [Out] ref int vlngColorMap, [In] [Out] ref short vintTotalPages, [In] [Out] ref short vintResolution);
        
        [DispId(1610809373)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void GetTifInfoDIB([In] [Out] ref int vlgHhDib, [In] [Out] ref int vlngWidth, [In] [Out] ref int vlngHeight, [In] [Out] ref short vintCompress, [In] [Out] ref short vintResolution);
        
        /// <summary>
        /// FreeDIB takes the handle by ref here as well, so the caller passes the variable that
        /// holds it.
        /// </summary>
        [DispId(1610809374)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void FreeDIB([In] [Out] ref int vlnghDib);
        
        [DispId(1610809375)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void DeletePage([In] [Out] [MarshalAs(UnmanagedType.BStr)] ref string vstrFilePath, [In] short vintPage);
        
        [DispId(1610809376)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void WriteImage([In] [Out] [MarshalAs(UnmanagedType.BStr)] ref string vstrFilePath, [In] [Out] ref short vintResolution, [In] [Out] ref short vintPage, [In] [Out] ref short vintErrorMode);
        
        [DispId(1610809377)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void WriteTif([In] [Out] [MarshalAs(UnmanagedType.BStr)] ref string vstrFilePath, [In] [Out] ref short vintCompress, [In] [Out] ref short vintResolution, [In] bool vblnAppend, [In] [Out] ref short vintPageNumber);
        
        /// <summary>
        /// The In-only bool vblnAppend sits between ref shorts, matching WriteTif's layout before
        /// the trailing handle.
        /// </summary>
        [DispId(1610809378)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void WriteTifDIB([In] [Out] [MarshalAs(UnmanagedType.BStr)] ref string vstrFilePath, [In] [Out] ref short vintCompress, [In] [Out] ref short vintResolution, [In] bool vblnAppend, [In] [Out] ref short vintPageNumber, [In] [Out] ref int vlghDib);
        
        [DispId(1610809379)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void DoRotate([In] [Out] ref double vdblDegree, [In] [Out] ref int vlngBackColor);
        
        [DispId(1610809380)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void DoRotateDIB([In] [Out] ref int vlnghDib, [In] [Out] ref double vdblDegree, [In] [Out] ref int vlngBackColor);
        
        /// <summary>
        /// The parameter type is SmoothingOptEnum, the same as on the class, so GrayScaleOption
        /// values need the same cast here.
        /// </summary>
        [DispId(1610809381)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void SmoothingOpt([In] SmoothingOptEnum venumSmoothingOpt);
        
        [DispId(1610809382)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void RemoveBorder([In] [Out] ref int vlgTolerance);
        
        [DispId(1610809383)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void WriteImageDIB([In] [Out] [MarshalAs(UnmanagedType.BStr)] ref string vstrFilePath, [In] [Out] ref int vlnghDib, [In] [Out] ref short vintResolution, [In] [Out] ref short vintPageNumber);
        
        /// <summary>
        /// PackTif is the last member, so new members appended after it do not shift the position
        /// of any existing one.
        /// </summary>
        [DispId(1610809384)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void PackTif();
    }
    
    /// <summary>
    /// ClassInterfaceType.None keeps the runtime from generating an extra class interface, so COM
    /// sees only __DigiDoc on this sink.
    /// </summary>
    [ClassInterface(ClassInterfaceType.None)]
    internal sealed class __DigiDoc_SinkHelper : __DigiDoc {
        
        /// <summary>
        /// The cookie stays 0 until a connection is made. Unadvising needs this value, so it must
        /// be kept per sink.
        /// </summary>
        public int m_dwCookie;
        
        /// <summary>
        /// The constructor is internal, so only code in this assembly can create a sink.
        /// </summary>
        internal __DigiDoc_SinkHelper() {
            // The cookie starts at 0 here; the existing rule that it stays 0 until a connection is
            // made depends on nothing else writing it first.
            m_dwCookie = 0;
        }
    }
    
    internal sealed partial class __DigiDoc_EventProvider : __DigiDoc_Event, IDisposable {
        
        /// <summary>
        /// Init looks up the control's connection point by IID and creates the list of sinks. It
        /// must run before any sink is added or removed, since both fields stay null until then.
        /// </summary>
        private void Init() {
            // Starts as null because the out argument of FindConnectionPoint overwrites it.
            UCOMIConnectionPoint tmpConnectionPoint = null;
            // This IID is built from raw bytes, so its byte order must not be changed.
            Guid tmpIID = new Guid(new byte[] { 0xc6, 0x4e, 0xbb, 0x74, 0x1c, 0x5a, 0x50, 0x47, 0xa9, 0xfe, 0xab, 0xc0, 0x3d, 0x7f, 0x9b, 0x6a });
            // FindConnectionPoint reports failure through an exception here, so a container
            // without this event interface fails at Init rather than at a later advise.
            m_ConnectionPointContainer.FindConnectionPoint(ref tmpIID, out tmpConnectionPoint);
            // This runs only after FindConnectionPoint returns. If that call throws, both
            // m_ConnectionPoint and m_aEventSinkHelpers stay null.
            m_ConnectionPoint = ((UCOMIConnectionPoint)(tmpConnectionPoint));
            // A new list is created on every Init, so calling Init a second time discards any sink
            // entries already held.
            m_aEventSinkHelpers = new System.Collections.ArrayList();
        }
        
        /// <summary>
        /// Set only by the constructor and read by Init. It is the object the connection point is
        /// looked up on.
        /// </summary>
        private UCOMIConnectionPointContainer m_ConnectionPointContainer;
        
        /// <summary>
        /// An untyped ArrayList that is null before Init and replaced by each call to Init.
        /// </summary>
        private System.Collections.ArrayList m_aEventSinkHelpers;
        
        /// <summary>
        /// Null until Init succeeds.
        /// </summary>
        private UCOMIConnectionPoint m_ConnectionPoint;
        
        /// <summary>
        /// The container must implement the connection point container interface. Otherwise the
        /// cast throws InvalidCastException at construction.
        /// </summary>
        public __DigiDoc_EventProvider(object container) {
            // A null container passes this cast, because casting null to an interface type yields
            // null. The failure then appears later, as a NullReferenceException when Init calls
            // FindConnectionPoint.
            m_ConnectionPointContainer = ((UCOMIConnectionPointContainer)(container));
        }
        
        /// <summary>
        /// Dispose has no guard, so each call runs Finalize again through reflection.
        /// </summary>
        public void Dispose() {
            // Runs this object's Finalize through reflection, then suppresses the runtime's own
            // finalizer call, so the cleanup in Finalize does not run a second time during
            // collection. Keep the two calls in this order.
            typeof(object).GetMethod("Finalize", BindingFlags.Instance | BindingFlags.NonPublic).Invoke(this, null);
            // If Finalize throws, Invoke wraps the exception in a TargetInvocationException and
            // this line is never reached. The runtime finalizer then stays scheduled.
            GC.SuppressFinalize(this);
        }
    }
}
