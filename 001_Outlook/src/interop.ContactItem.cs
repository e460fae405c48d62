/*
 * Declares a COM-imported class whose extern members have no managed bodies and are bound by the
 * runtime to the COM object. Creating it with new makes an instance of the COM class identified by
 * the Guid, and events arrive through the interfaces listed in ComSourceInterfaces. It has the
 * same close, copy, move, save and display members, with the same dispatch IDs, as the other item
 * classes here, and adds ForwardAsVcard.
 */
namespace Outlook
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    [ClassInterface(ClassInterfaceType.None), ComSourceInterfaces("Outlook.ItemEvents_10\0Outlook.ItemEvents\0\0"), Guid("00061031-0000-0000-C000-000000000046")]
    [ComImport]
    public class ContactItemClass : _ContactItem, ContactItem, ItemEvents_10_Event, ItemEvents_Event
    {
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0xf023)]
        public virtual extern void Close([In] OlInspectorClose SaveMode);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0xf032)]
        [return: MarshalAs(UnmanagedType.IDispatch)]
        public virtual extern object Copy();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0xf04a)]
        public virtual extern void Delete();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0xf0a6)]
        public virtual extern void Display([MarshalAs(UnmanagedType.Struct), Optional, In] object Modal);
        [DispId(0xf034), MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.IDispatch)]
        public virtual extern object Move([In, MarshalAs(UnmanagedType.Interface)] MAPIFolder DestFldr);
        [DispId(0xf033), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void PrintOut();
        [DispId(0xf048), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void Save();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0xf051)]
        public virtual extern void SaveAs([MarshalAs(UnmanagedType.BStr), In] string Path, [In, MarshalAs(UnmanagedType.Struct), Optional] object Type);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0xf8a1)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern MailItem ForwardAsVcard();
        [DispId(0xfa0b), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void ShowCategoriesDialog();
    }
}
