/*
 * Declares a COM-imported class with no managed code: each extern member forwards through the
 * runtime to the COM object by way of the interface it implements, and new creates the COM class
 * identified by the Guid. Beyond the item members it has in common with the other item classes
 * here, it takes Recipients collections and single Recipient objects as interface pointers, and it
 * reads one Recipient back by int index.
 */
namespace Outlook
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    [ClassInterface(ClassInterfaceType.None), ComSourceInterfaces("Outlook.ItemEvents_10\0Outlook.ItemEvents\0\0"), Guid("0006103C-0000-0000-C000-000000000046")]
    [ComImport]
    public class DistListItemClass : _DistListItem, DistListItem, ItemEvents_10_Event, ItemEvents_Event
    {
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0xf023)]
        public virtual extern void Close([In] OlInspectorClose SaveMode);
        [DispId(0xf032), MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.IDispatch)]
        public virtual extern object Copy();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0xf04a)]
        public virtual extern void Delete();
        [DispId(0xf0a6), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void Display([In, MarshalAs(UnmanagedType.Struct), Optional] object Modal);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0xf034)]
        [return: MarshalAs(UnmanagedType.IDispatch)]
        public virtual extern object Move([MarshalAs(UnmanagedType.Interface), In] MAPIFolder DestFldr);
        [DispId(0xf033), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void PrintOut();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0xf048)]
        public virtual extern void Save();
        [DispId(0xf051), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void SaveAs([MarshalAs(UnmanagedType.BStr), In] string Path, [In, Optional, MarshalAs(UnmanagedType.Struct)] object Type);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0xf900)]
        public virtual extern void AddMembers([MarshalAs(UnmanagedType.Interface), In] Recipients Recipients);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0xf901)]
        public virtual extern void RemoveMembers([MarshalAs(UnmanagedType.Interface), In] Recipients Recipients);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0xf905)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern Recipient GetMember([In] int Index);
        [DispId(0xfa0b), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void ShowCategoriesDialog();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0xfa8c)]
        public virtual extern void AddMember([MarshalAs(UnmanagedType.Interface), In] Recipient Recipient);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0xfa8d)]
        public virtual extern void RemoveMember([MarshalAs(UnmanagedType.Interface), In] Recipient Recipient);
    }
}
