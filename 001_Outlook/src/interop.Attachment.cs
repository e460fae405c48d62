/*
 * Declares a dual COM interface, so calls can go either through its vtable or by dispatch ID.
 * Because it is ComImport, its members map to vtable slots in the order written here, and
 * reordering or inserting members would send calls to the wrong slot. Values cross as their
 * MarshalAs attributes state: BSTR strings, interface pointers, plain integers or enums.
 */
namespace Outlook
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    [TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable), Guid("00063007-0000-0000-C000-000000000046")]
    [ComImport]
    public interface Attachment
    {
        [DispId(0xf000)]
        Application Application { [DispId(0xf000), MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.Interface)] get; }
        [DispId(0xf00a)]
        OlObjectClass Class { [MethodImpl(MethodImplOptions.InternalCall), DispId(0xf00a)] get; }
        [DispId(0xf00b)]
        NameSpace Session { [MethodImpl(MethodImplOptions.InternalCall), DispId(0xf00b)] [return: MarshalAs(UnmanagedType.Interface)] get; }
        /// <summary>
        /// Returned as IDispatch, so the caller must cast or late-bind to use the result.
        /// </summary>
        [DispId(0x71)]
        object Parent { [DispId(0x71), MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.IDispatch)] get; }
        [DispId(0x3001)]
        string DisplayName { [DispId(0x3001), MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.BStr)] get; [DispId(0x3001), MethodImpl(MethodImplOptions.InternalCall)] [param: In, MarshalAs(UnmanagedType.BStr)] set; }
        [DispId(0x3704)]
        string FileName { [DispId(0x3704), MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.BStr)] get; }
        [DispId(0x5b)]
        int Index { [DispId(0x5b), MethodImpl(MethodImplOptions.InternalCall)] get; }
        /// <summary>
        /// FHidden keeps this member out of type browsers; it returns a raw IUnknown pointer rather
        /// than a typed wrapper.
        /// </summary>
        [DispId(0xf100)]
        object MAPIOBJECT { [MethodImpl(MethodImplOptions.InternalCall), DispId(0xf100), TypeLibFunc(TypeLibFuncFlags.FHidden)] [return: MarshalAs(UnmanagedType.IUnknown)] get; }
        [DispId(0x3708)]
        string PathName { [DispId(0x3708), MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.BStr)] get; }
        /// <summary>
        /// This property is writable: the getter and setter share one dispatch ID, and set takes a
        /// plain int.
        /// </summary>
        [DispId(0x72)]
        int Position { [DispId(0x72), MethodImpl(MethodImplOptions.InternalCall)] get; [DispId(0x72), MethodImpl(MethodImplOptions.InternalCall)] [param: In] set; }
        [DispId(0x3705)]
        OlAttachmentType Type { [DispId(0x3705), MethodImpl(MethodImplOptions.InternalCall)] get; }
        [DispId(0x69), MethodImpl(MethodImplOptions.InternalCall)]
        void Delete();
        /// <summary>
        /// The target path crosses as a BSTR.
        /// </summary>
        [DispId(0x68), MethodImpl(MethodImplOptions.InternalCall)]
        void SaveAsFile([MarshalAs(UnmanagedType.BStr), In] string Path);
    }
}
