namespace SmartGraph {
    using System;
    using System.Runtime.InteropServices;
    using System.Runtime.CompilerServices;
    
    
    /// <summary>
    /// The handler gets the bag by reference, so a handler that assigns a different bag sends that
    /// bag back to the control, because the parameter is marshaled both in and out.
    /// </summary>
    [TypeLibType(((short)(16)))]
    [ComVisible(false)]
    public delegate void __SGraph_ReadPropertiesEventHandler([In] [Out] [MarshalAs(UnmanagedType.Interface)] ref VBRUN.PropertyBag PropBag);
    
    /// <summary>
    /// This has the same by-reference contract as the read handler: the bag the handler leaves in
    /// PropBag is the one the control receives.
    /// </summary>
    [ComVisible(false)]
    [TypeLibType(((short)(16)))]
    public delegate void __SGraph_WritePropertiesEventHandler([In] [Out] [MarshalAs(UnmanagedType.Interface)] ref VBRUN.PropertyBag PropBag);

    /// <summary>
    /// This is the control's default interface. The DispIds must match the control's type library,
    /// because calls are bound by these numbers and not by the method names.
    /// </summary>
    [Guid("56ef97f9-65d0-11d1-821d-444553540000")]
    [TypeLibType(((short)(4304)))]
    [ComImport()]
    public interface _SGraph {
    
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
    /// The methods of this imported coclass have no managed body, and the runtime forwards each
    /// call to the COM object. ComSourceInterfaces takes a null-separated list of names, so
    /// "\x0\x0" ends the list after __SGraph, the only event source.
    /// </summary>
    [Guid("56ef97fa-65d0-11d1-821d-444553540000")]
    [ComSourceInterfaces("SmartGraph.__SGraph\x0\x0")]
    [TypeLibType(((short)(32)))]
    [ComImport()]
    [ClassInterface(((short)(0)))]
    public class SGraphClass : _SGraph, SGraph, __SGraph_Event {
        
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

    // Source interface: SmartGraph.__SGraph (TypeLibType 4240)

    [Guid("56ef97fb-65d0-11d1-821d-444553540000")]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    [TypeLibType(((short)(4240)))]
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
    /// The delegates with no arguments match the event methods of __SGraph that take no arguments.
    /// A handler's signature must match exactly, or it cannot be passed to the provider's events.
    /// </summary>
    [ComVisible(false)]
    [TypeLibType(((short)(16)))]
    public delegate void __SGraph_InitPropertiesEventHandler();

    [ComVisible(false)]
    [TypeLibType(((short)(16)))]
    public delegate void __SGraph_ResizeEventHandler();

    [TypeLibType(((short)(16)))]
    [ComVisible(false)]
    public delegate void __SGraph_DblClickEventHandler();

    [TypeLibType(((short)(16)))]
    [ComVisible(false)]
    public delegate void __SGraph_ClickEventHandler();
}
