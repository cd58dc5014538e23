/*
 * Describes the SmartGraph COM control to managed code. _SGraph holds its properties and the RESET
 * and ANALYZE methods. __SGraph is the source interface whose six callbacks the control raises.
 * SGraph joins _SGraph with __SGraph_Event, the managed view of those callbacks as events.
 * SGraphClass is the imported class that implements all of these, and the CoClass attribute on
 * SGraph lets managed code write new SGraph() to create it. The runtime sends each event
 * subscription to __SGraph_EventProvider, which turns every handler into its own connection to
 * __SGraph.
 */
namespace SmartGraph {
    using System;
    using System.Runtime.InteropServices;
    using System.Runtime.CompilerServices;
    
    
    /// <summary>
    /// Signature for ReadProperties handlers. The property bag is marshaled In and Out by
    /// reference, so if a handler assigns a different bag, that object goes back to the caller as
    /// an interface pointer.
    /// </summary>
    [ComVisible(false)]
    public delegate void __SGraph_ReadPropertiesEventHandler([In] [Out] [MarshalAs(UnmanagedType.Interface)] ref VBRUN.PropertyBag PropBag);
    
    /// <summary>
    /// Same shape as the ReadProperties handler, used for WriteProperties. ComVisible false keeps
    /// these delegate types out of what COM sees of this assembly.
    /// </summary>
    [ComVisible(false)]
    public delegate void __SGraph_WritePropertiesEventHandler([In] [Out] [MarshalAs(UnmanagedType.Interface)] ref VBRUN.PropertyBag PropBag);

    /// <summary>
    /// The control's dual, dispatchable default interface, marked hidden. Because it is ComImport,
    /// every member call goes to the COM object and no managed body exists. It shares its GUID with
    /// SGraph, so both name the same COM interface.
    /// </summary>
    [Guid("56ef97f9-65d0-11d1-821d-444553540000")]
    [TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    [ComImport()]
    public interface _SGraph {

        /// <summary>
        /// Each property here has the same DispId as the matching property of SGraphClass, so calls
        /// by name and calls through the interface reach the same member.
        /// </summary>
        [DispId(1745027072)]
        float CurrentX { get; set; }

        [DispId(1745027073)]
        short BorderStyle { get; set; }

        [DispId(1745027074)]
        short Border2 { get; set; }

        [DispId(1745027075)]
        short Border1 { get; set; }

        [DispId(1745027076)]
        short BP_Level { get; set; }

        [DispId(1745027077)]
        float HIGH_prs { get; set; }

        [DispId(1745027078)]
        float MID_prs { get; set; }

        [DispId(1745027079)]
        float LOW_prs { get; set; }

        [DispId(1745027080)]
        short Max_places { get; set; }

        [DispId(1745027081)]
        float Value { get; set; }

        [DispId(1745027082)]
        float MAX_val { get; set; }

        [DispId(1745027083)]
        float MIN_val { get; set; }

        [DispId(1745027084)]
        short ScaleMode { get; set; }

        [DispId(1745027085)]
        int ForeColor { get; set; }

        /// <summary>
        /// FillColor and BackColor are uint while ForeColor and BorderColor are int, so moving a
        /// color from one pair to the other needs an explicit cast in C#.
        /// </summary>
        [DispId(1745027086)]
        uint FillColor { get; set; }

        [DispId(1745027087)]
        float CurrentY { get; set; }

        [DispId(1745027088)]
        int BorderColor { get; set; }

        [DispId(1745027089)]
        uint BackColor { get; set; }

        /// <summary>
        /// Appearance has only a getter, here and in SGraphClass, so it cannot be assigned through
        /// either type.
        /// </summary>
        [DispId(1745027090)]
        short Appearance { get; }
    
        // DispId: 1610809363
        // Return type: Struct
        [return: MarshalAs(UnmanagedType.Struct)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(1610809363)]
        object RESET();
        
        // DispId: 1610809364
        // Return type: Struct
        [return: MarshalAs(UnmanagedType.Struct)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(1610809364)]
        object ANALYZE();
    }

    /// <summary>
    /// The control's coclass interface: its default interface with the events of __SGraph.
    /// </summary>
    [Guid("56ef97f9-65d0-11d1-821d-444553540000")]
    [CoClass(typeof(SGraphClass))]
    [ComImport()]
    public interface SGraph : _SGraph, __SGraph_Event {
    }

    /// <summary>
    /// The events of the source interface __SGraph. The runtime hands their add and remove to
    /// __SGraph_EventProvider, which advises one sink per handler.
    /// </summary>
    [ComEventInterface(typeof(__SGraph), typeof(__SGraph_EventProvider))]
    [ComVisible(false)]
    public interface __SGraph_Event {
        /// <summary>
        /// The six events mirror the six methods of __SGraph. Adding a handler to any of them opens
        /// a new connection to the control through the provider; connections are not shared per
        /// event.
        /// </summary>
        event __SGraph_DblClickEventHandler DblClick;
        event __SGraph_ClickEventHandler Click;
        event __SGraph_WritePropertiesEventHandler WriteProperties;
        event __SGraph_ResizeEventHandler Resize;
        event __SGraph_ReadPropertiesEventHandler ReadProperties;
        event __SGraph_InitPropertiesEventHandler InitProperties;
    }

    /// <summary>
    /// The creatable control class. It is ComImport with extern members, so it has no managed
    /// logic, and ComSourceInterfaces names __SGraph as the interface its events arrive on.
    /// ClassInterface None stops the runtime from generating a class interface, so callers reach it
    /// through _SGraph, SGraph or __SGraph_Event.
    /// </summary>
    [Guid("56ef97fa-65d0-11d1-821d-444553540000")]
    [ComSourceInterfaces("SmartGraph.__SGraph\x0\x0")]
    [TypeLibType(TypeLibTypeFlags.FControl)]
    [ComImport()]
    [ClassInterface(ClassInterfaceType.None)]
    public class SGraphClass : _SGraph, SGraph, __SGraph_Event {

        /// <summary>
        /// Virtual extern, so every access is forwarded to the COM object. The DispIds repeat those
        /// of _SGraph member for member.
        /// </summary>
        [DispId(1745027072)]
        public virtual extern float CurrentX { get; set; }

        [DispId(1745027073)]
        public virtual extern short BorderStyle { get; set; }

        [DispId(1745027074)]
        public virtual extern short Border2 { get; set; }

        [DispId(1745027075)]
        public virtual extern short Border1 { get; set; }

        [DispId(1745027076)]
        public virtual extern short BP_Level { get; set; }

        [DispId(1745027077)]
        public virtual extern float HIGH_prs { get; set; }

        [DispId(1745027078)]
        public virtual extern float MID_prs { get; set; }

        [DispId(1745027079)]
        public virtual extern float LOW_prs { get; set; }

        [DispId(1745027080)]
        public virtual extern short Max_places { get; set; }

        [DispId(1745027081)]
        public virtual extern float Value { get; set; }

        [DispId(1745027082)]
        public virtual extern float MAX_val { get; set; }

        [DispId(1745027083)]
        public virtual extern float MIN_val { get; set; }

        [DispId(1745027084)]
        public virtual extern short ScaleMode { get; set; }

        [DispId(1745027085)]
        public virtual extern int ForeColor { get; set; }

        [DispId(1745027086)]
        public virtual extern uint FillColor { get; set; }

        [DispId(1745027087)]
        public virtual extern float CurrentY { get; set; }

        [DispId(1745027088)]
        public virtual extern int BorderColor { get; set; }

        [DispId(1745027089)]
        public virtual extern uint BackColor { get; set; }

        [DispId(1745027090)]
        public virtual extern short Appearance { get; }

        /// <summary>
        /// Handlers added here go through the provider named by the ComEventInterface attribute on
        /// __SGraph_Event, one sink per handler.
        /// </summary>
        public virtual extern event __SGraph_DblClickEventHandler DblClick;
        public virtual extern event __SGraph_ClickEventHandler Click;
        public virtual extern event __SGraph_WritePropertiesEventHandler WriteProperties;
        public virtual extern event __SGraph_ResizeEventHandler Resize;
        public virtual extern event __SGraph_ReadPropertiesEventHandler ReadProperties;
        public virtual extern event __SGraph_InitPropertiesEventHandler InitProperties;
        
        // DispId: 1610809363
        // Return type: Struct
        [return: MarshalAs(UnmanagedType.Struct)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(1610809363)]
        public virtual extern object RESET();
        
        // DispId: 1610809364
        // Return type: Struct
        [return: MarshalAs(UnmanagedType.Struct)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(1610809364)]
        public virtual extern object ANALYZE();
    }

    // Source interface: SmartGraph.__SGraph

    [Guid("56ef97fb-65d0-11d1-821d-444553540000")]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    [TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    [ComImport()]
    public interface __SGraph {
    
        // DispId: 3
        // Return type: Void
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(3)]
        void InitProperties();
        
        // DispId: 4
        // Return type: Void
        // Arguments:
        //   ARG_VBRUN_PropertyBag*: PropBag
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(4)]
        void ReadProperties([In, Out, MarshalAs(UnmanagedType.Interface)] ref VBRUN.PropertyBag PropBag);
        
        // DispId: 5
        // Return type: Void
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(5)]
        void Resize();
        
        // DispId: 6
        // Return type: Void
        // Arguments:
        //   ARG_VBRUN_PropertyBag*: PropBag
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(6)]
        void WriteProperties([In, Out, MarshalAs(UnmanagedType.Interface)] ref VBRUN.PropertyBag PropBag);
        
        // DispId: 1
        // Return type: Void
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(1)]
        void Click();
        
        // DispId: 2
        // Return type: Void
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(2)]
        void DblClick();
    }
    /// <summary>
    /// Handler type for InitProperties. It takes no arguments, as do Resize, DblClick and Click
    /// below, so these events carry no data.
    /// </summary>
    [ComVisible(false)]
    public delegate void __SGraph_InitPropertiesEventHandler();

    [ComVisible(false)]
    public delegate void __SGraph_ResizeEventHandler();

    /// <summary>
    /// DblClick and Click use separate delegate types of the same shape. One method can be attached
    /// to both, but each needs its own subscription.
    /// </summary>
    [ComVisible(false)]
    public delegate void __SGraph_DblClickEventHandler();

    [ComVisible(false)]
    public delegate void __SGraph_ClickEventHandler();
}
