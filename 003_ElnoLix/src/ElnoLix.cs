/*
 * Declares the .NET interop view of a COM server that works with an AutoCAD application object.
 * _ZActiveX carries the methods a client calls on a control object, and _ZActiveX_EXE hands out
 * such objects through NewZActiveX. __ZActiveX is the source interface the server calls back
 * through, matched by dispatch ID. ZActiveX and ZActiveX_EXE tie each method interface to a
 * creatable class through CoClass. ZActiveX also inherits __ZActiveX_Event, so one reference gives
 * both the methods and C# events whose delegate types mirror the __ZActiveX signatures.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

#pragma warning disable 1591
#pragma warning disable 1573

namespace ElnoLix
{
    /// <summary>
    /// The runtime treats this ComImport interface as dual, so early-bound calls go to vtable slots
    /// in declaration order. Members must not be reordered, inserted or removed unless the server's
    /// layout changes to match. Late-bound callers use the DispIds instead.
    /// </summary>
    [Guid("4F4692A7-C110-427C-9791-F8D93D3EFEFE")]
    [TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    [ComImport]
    public interface _ZActiveX
    {
        /// <summary>
        /// The getter and setter share one DispId, as the two accessors of a COM property do.
        /// Because they are declared as plain methods, C# callers call get_LoadingType and
        /// set_LoadingType directly rather than using a property.
        /// </summary>
        [DispId(1745027081)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        short get_LoadingType();

        /// <summary>
        /// The value is passed by reference with In and Out, so after the call the caller's
        /// variable holds whatever the server left in it. A local variable must be passed, not a
        /// literal.
        /// </summary>
        [DispId(1745027081)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        void set_LoadingType([In] [Out] ref short value);

        /// <summary>
        /// AcadApp is marshaled as an IDispatch pointer and Password as a BSTR. Both are in/out
        /// refs, so either caller variable may be replaced when the call returns.
        /// </summary>
        [DispId(1610809354)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        void SetAcad([In][MarshalAs(UnmanagedType.IDispatch)] [Out] ref object AcadApp, [In][MarshalAs(UnmanagedType.BStr)] [Out] ref string Password);
        
        /// <summary>
        /// Password and Parent are marked Optional. GetObject and RemoveObject take the same BSTR
        /// IDName and optional IDispatch Parent, so one name and parent pair reaches all three.
        /// </summary>
        [DispId(1610809355)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        void AddObject([In][MarshalAs(UnmanagedType.IDispatch)] [Out] ref object NewObj, [In][MarshalAs(UnmanagedType.BStr)] [Out] ref string IDName, [In][MarshalAs(UnmanagedType.BStr)] [Optional] [Out] ref string Password, [In][MarshalAs(UnmanagedType.IDispatch)] [Optional] [Out] ref object Parent);

        /// <summary>
        /// The IDispatch result arrives wrapped in a runtime-callable wrapper typed as object. Its
        /// members are reached by casting to a known interface or through late binding.
        /// </summary>
        [DispId(1610809356)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.IDispatch)]
        object GetObject([In][MarshalAs(UnmanagedType.BStr)] [Out] ref string IDName, [In][MarshalAs(UnmanagedType.IDispatch)] [Optional] [Out] ref object Parent);

        [DispId(1610809357)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        void RemoveObject([In][MarshalAs(UnmanagedType.BStr)] [Out] ref string IDName, [In][MarshalAs(UnmanagedType.IDispatch)] [Optional] [Out] ref object Parent);

        /// <summary>
        /// Its parameters match __ZActiveX.ObjectBeginClose one for one: an IDispatch object and a
        /// BSTR description.
        /// </summary>
        [DispId(1610809359)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        void RaiseEventObjectBeginClose([In][MarshalAs(UnmanagedType.IDispatch)] [Out] ref object AnyObject, [In][MarshalAs(UnmanagedType.BStr)] [Optional] [Out] ref string Desc);

        [DispId(1610809360)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        void Close7();

        /// <summary>
        /// PropertyName is a BSTR here. __ZActiveX.ObjectModified declares its second argument as a
        /// VARIANT, so handlers receive it as object rather than string.
        /// </summary>
        [DispId(1610809362)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        void RaiseEventObjectModified([In][MarshalAs(UnmanagedType.IDispatch)] [Out] ref object AnyObject, [In][MarshalAs(UnmanagedType.BStr)] [Optional] [Out] ref string PropertyName);

        [DispId(1610809363)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        void RaiseEventThisDrawingActivate();

        [DispId(1610809364)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        void RaiseEventThisDrawingSelectionChanged();

        /// <summary>
        /// WindowState is an in/out short, the same type and ref form as the WindowState argument
        /// of __ZActiveX.AcadWindowChanged.
        /// </summary>
        [DispId(1610809365)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        void RaiseEventAcadWindowChanged([In] [Out] ref short WindowState);

        [DispId(1610809366)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        void RaiseEventEnterModal();

        [DispId(1610809367)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        void RaiseEventLeaveModal();

        [DispId(1610809368)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        void RaiseEventThisDrawingBeginClose();
    }
    
    [Guid("44C5A3EB-24B4-4598-A22F-DC1AE79AE11E")]
    [TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    [ComImport]
    public interface _ZActiveX_EXE
    {
        /// <summary>
        /// The result is marshaled as an interface pointer typed as ZActiveX, so it exposes both
        /// the _ZActiveX methods and the __ZActiveX_Event events without a further cast.
        /// </summary>
        [DispId(1610809344)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.Interface)]
        ZActiveX NewZActiveX([In][MarshalAs(UnmanagedType.BStr)] [Out] ref string Password);

        /// <summary>
        /// Returns a raw byte with no boolean conversion by the runtime, so callers compare it with
        /// zero themselves.
        /// </summary>
        [DispId(1610809345)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        byte Is64bit();
    }

    /// <summary>
    /// InterfaceIsIDispatch sends every call through IDispatch::Invoke by DispId. The numbers 1 to
    /// 10 must therefore match the server's, while declaration order does not affect binding.
    /// </summary>
    [TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    [Guid("11D52A8F-9189-470C-8CA4-790DB6BBCB12")]
    [ComImport]
    public interface __ZActiveX
    {
        /// <summary>
        /// PropertyName is marshaled as a VARIANT. The object can hold any variant type, and an
        /// empty variant arrives as null.
        /// </summary>
        [DispId(1)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        void ObjectModified([In][MarshalAs(UnmanagedType.IDispatch)] [Out] ref object AnyObject, [In][MarshalAs(UnmanagedType.Struct)] [Out] ref object PropertyName);

        [DispId(2)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        void ObjectBeginClose([In][MarshalAs(UnmanagedType.IDispatch)] [Out] ref object AnyObject, [In][MarshalAs(UnmanagedType.BStr)] [Out] ref string Desc);

        [DispId(3)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        void ThisDrawingActivate();

        [DispId(4)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        void ThisDrawingSelectionChanged();

        [DispId(5)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        void ThisDrawingBeginClose();

        [DispId(6)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        void BeginClose();

        [DispId(7)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        void EnterModal();

        [DispId(8)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        void LeaveModal();

        [DispId(9)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        void Terminate();

        [DispId(10)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        void AcadWindowChanged([In] [Out] ref short WindowState);
    }
    
    /// <summary>
    /// Each delegate copies the parameter list and marshaling of the __ZActiveX method with the
    /// same name, so a handler sees the callback arguments with the same types and ref form.
    /// ComVisible(false) keeps the delegate types out of COM export.
    /// </summary>
    [ComVisible(false)]
    public delegate void __ZActiveX_ObjectModifiedEventHandler([In][MarshalAs(UnmanagedType.IDispatch)] [Out] ref object AnyObject, [In][MarshalAs(UnmanagedType.Struct)] [Out] ref object PropertyName);

    [ComVisible(false)]
    public delegate void __ZActiveX_ObjectBeginCloseEventHandler([In][MarshalAs(UnmanagedType.IDispatch)] [Out] ref object AnyObject, [In][MarshalAs(UnmanagedType.BStr)] [Out] ref string Desc);

    [ComVisible(false)]
    public delegate void __ZActiveX_ThisDrawingActivateEventHandler();

    [ComVisible(false)]
    public delegate void __ZActiveX_ThisDrawingSelectionChangedEventHandler();

    [ComVisible(false)]
    public delegate void __ZActiveX_ThisDrawingBeginCloseEventHandler();

    [ComVisible(false)]
    public delegate void __ZActiveX_BeginCloseEventHandler();

    [ComVisible(false)]
    public delegate void __ZActiveX_EnterModalEventHandler();

    [ComVisible(false)]
    public delegate void __ZActiveX_LeaveModalEventHandler();

    [ComVisible(false)]
    public delegate void __ZActiveX_TerminateEventHandler();

    /// <summary>
    /// Handlers take WindowState by ref, matching the in/out short of __ZActiveX.AcadWindowChanged.
    /// </summary>
    [ComVisible(false)]
    public delegate void __ZActiveX_AcadWindowChangedEventHandler([In] [Out] ref short WindowState);

    /// <summary>
    /// This shares its GUID with _ZActiveX, so it names the same COM interface. CoClass lets C#
    /// code write new ZActiveX() and receive a ZActiveXClass instance. Inheriting __ZActiveX_Event
    /// adds the events to the same reference.
    /// </summary>
    [ComImport]
    [Guid("4F4692A7-C110-427C-9791-F8D93D3EFEFE")]
    [CoClass(typeof(ZActiveXClass))]
    public interface ZActiveX : _ZActiveX, __ZActiveX_Event
    {
    }

    /// <summary>
    /// This shares its GUID with _ZActiveX_EXE, and CoClass makes new ZActiveX_EXE() create a
    /// ZActiveX_EXEClass instance.
    /// </summary>
    [ComImport]
    [Guid("44C5A3EB-24B4-4598-A22F-DC1AE79AE11E")]
    [CoClass(typeof(ZActiveX_EXEClass))]
    public interface ZActiveX_EXE : _ZActiveX_EXE
    {
    }

    /// <summary>
    /// The .NET face of the __ZActiveX source interface: adding or removing a handler here goes to
    /// the add_/remove_ methods of __ZActiveX_EventProvider.
    /// </summary>
    [ComEventInterface(typeof(__ZActiveX), typeof(__ZActiveX_EventProvider))]
    [TypeLibType(TypeLibTypeFlags.FHidden)]
    [ComVisible(false)]
    public interface __ZActiveX_Event
    {
        /// <summary>
        /// Each event pairs by name with a __ZActiveX member and uses the delegate declared for it.
        /// Subscribing with += on a ZActiveX reference is how a client receives that callback.
        /// </summary>
        event __ZActiveX_ObjectModifiedEventHandler ObjectModified;
        event __ZActiveX_ObjectBeginCloseEventHandler ObjectBeginClose;
        event __ZActiveX_ThisDrawingActivateEventHandler ThisDrawingActivate;
        event __ZActiveX_ThisDrawingSelectionChangedEventHandler ThisDrawingSelectionChanged;
        event __ZActiveX_ThisDrawingBeginCloseEventHandler ThisDrawingBeginClose;
        event __ZActiveX_BeginCloseEventHandler BeginClose;
        event __ZActiveX_EnterModalEventHandler EnterModal;
        event __ZActiveX_LeaveModalEventHandler LeaveModal;
        event __ZActiveX_TerminateEventHandler Terminate;
        event __ZActiveX_AcadWindowChangedEventHandler AcadWindowChanged;
    }
}
