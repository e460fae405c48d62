/*
 * Declares a COM-imported class that has only the item members common to the classes here. Each
 * extern method is forwarded by the runtime to the COM object through the interface it implements,
 * and new asks COM for the class identified by the Guid. The object raises events through the
 * interfaces named in ComSourceInterfaces.
 */
namespace Outlook
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    [Guid("00061061-0000-0000-C000-000000000046"), ClassInterface(ClassInterfaceType.None), ComSourceInterfaces("Outlook.ItemEvents_10\0Outlook.ItemEvents\0\0")]
    [ComImport]
    public class DocumentItemClass : _DocumentItem, DocumentItem, ItemEvents_10_Event, ItemEvents_Event
    {
        [DispId(0xf023), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void Close([In] OlInspectorClose SaveMode);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0xf032)]
        [return: MarshalAs(UnmanagedType.IDispatch)]
        public virtual extern object Copy();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0xf04a)]
        public virtual extern void Delete();
        [DispId(0xf0a6), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void Display([In, Optional, MarshalAs(UnmanagedType.Struct)] object Modal);
        [DispId(0xf034), MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.IDispatch)]
        public virtual extern object Move([In, MarshalAs(UnmanagedType.Interface)] MAPIFolder DestFldr);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0xf033)]
        public virtual extern void PrintOut();
        [DispId(0xf048), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void Save();
        /// <summary>
        /// Path crosses as a BSTR; Type is an Optional VARIANT.
        /// </summary>
        [DispId(0xf051), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void SaveAs([In, MarshalAs(UnmanagedType.BStr)] string Path, [Optional, In, MarshalAs(UnmanagedType.Struct)] object Type);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0xfa0b)]
        public virtual extern void ShowCategoriesDialog();
    }
}
