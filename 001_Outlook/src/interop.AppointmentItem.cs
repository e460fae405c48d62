/*
 * Declares a COM-imported class whose members have no managed bodies: each extern method is bound
 * by the runtime to the COM object through the interface it implements, carrying its dispatch ID.
 * Creating it with new asks COM for an instance of the class identified by the Guid. The object
 * raises events through the two interfaces listed in ComSourceInterfaces. Arguments are converted
 * as their MarshalAs attributes state: object becomes a VARIANT, string a BSTR, and typed objects
 * interface pointers.
 */
namespace Outlook
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    [Guid("00061030-0000-0000-C000-000000000046")]
    [ComSourceInterfaces("Outlook.ItemEvents_10\0Outlook.ItemEvents\0\0")]
    [ClassInterface(ClassInterfaceType.None)]
    [ComImport]
    public class AppointmentItemClass : _AppointmentItem, AppointmentItem, ItemEvents_10_Event, ItemEvents_Event
    {
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0xf023)]
        public virtual extern void Close([In] OlInspectorClose SaveMode);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0xf032)]
        [return: MarshalAs(UnmanagedType.IDispatch)]
        public virtual extern object Copy();
        [DispId(0xf04a), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void Delete();
        [DispId(0xf0a6), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void Display([Optional, MarshalAs(UnmanagedType.Struct), In] object Modal);
        [DispId(0xf034), MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.IDispatch)]
        public virtual extern object Move([MarshalAs(UnmanagedType.Interface), In] MAPIFolder DestFldr);
        [DispId(0xf033), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void PrintOut();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0xf048)]
        public virtual extern void Save();
        [DispId(0xf051), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void SaveAs([MarshalAs(UnmanagedType.BStr), In] string Path, [Optional, MarshalAs(UnmanagedType.Struct), In] object Type);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0xf0a5)]
        public virtual extern void ClearRecurrencePattern();
        [DispId(0xf547), MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern MailItem ForwardAsVcal();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0xf0a4)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern RecurrencePattern GetRecurrencePattern();
        /// <summary>
        /// Response crosses as its underlying integer; the two Optional flags travel as VARIANTs
        /// and a caller may leave them out.
        /// </summary>
        [DispId(0xf502), MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern MeetingItem Respond([In] OlMeetingResponse Response, [In, Optional, MarshalAs(UnmanagedType.Struct)] object fNoUI, [Optional, MarshalAs(UnmanagedType.Struct), In] object fAdditionalTextDialog);
        [DispId(0xf075), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void Send();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0xfa0b)]
        public virtual extern void ShowCategoriesDialog();
    }
}
