/*
 * Declares COM interop types that have no managed bodies: the runtime turns each call on these
 * interfaces into a call on a COM object that is identified by the interface Guid. ItemEvents and
 * ItemEvents_10 are dispatch-only event interfaces that list the same events under the same
 * DispIds, and ItemEvents_10 adds BeforeDelete. Each interface has a family of delegates, one per
 * event, and each delegate mirrors that event's signature. ItemProperties is a dual collection
 * interface whose Count, Item and GetEnumerator members let callers count, index and enumerate its
 * entries.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using System.Collections;
using System.Reflection;

namespace Outlook
{
	/// <summary>
	/// Because this interface is dispatch-only, each call goes through IDispatch by its DispId. The
	/// DispId values, not the order of the members, must match the COM source.
	/// </summary>
	[ComImport]
	[TypeLibType(TypeLibTypeFlags.FDispatchable)]
	[Guid("0006303A-0000-0000-C000-000000000046")]
	[InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
	public interface ItemEvents
	{
		[DispId(61443)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		void Open([In] ref bool Cancel);

		/// <summary>
		/// Action and Response are marshaled as IDispatch, so the receiver gets them as untyped
		/// objects and must cast them or use late binding to reach their members.
		/// </summary>
		[DispId(61446)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		void CustomAction([In][MarshalAs(UnmanagedType.IDispatch)] object Action, [In][MarshalAs(UnmanagedType.IDispatch)] object Response, [In] ref bool Cancel);

		/// <summary>
		/// Name crosses the boundary as a BSTR and arrives as an ordinary managed string.
		/// </summary>
		[DispId(61448)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		void CustomPropertyChange([In][MarshalAs(UnmanagedType.BStr)] string Name);

		/// <summary>
		/// The parameter has the same name as the method. Dispatch uses only DispId 62568, so that
		/// number, not either name, ties this member to its COM event.
		/// </summary>
		[DispId(62568)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		void Forward([In][MarshalAs(UnmanagedType.IDispatch)] object Forward, [In] ref bool Cancel);

		[DispId(61444)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		void Close([In] ref bool Cancel);

		[DispId(61449)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		void PropertyChange([In][MarshalAs(UnmanagedType.BStr)] string Name);

		/// <summary>
		/// Read is the only event in both interfaces that has no parameters, and its matching
		/// delegates take none either.
		/// </summary>
		[DispId(61441)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		void Read();

		[DispId(62566)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		void Reply([In][MarshalAs(UnmanagedType.IDispatch)] object Response, [In] ref bool Cancel);

		[DispId(62567)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		void ReplyAll([In][MarshalAs(UnmanagedType.IDispatch)] object Response, [In] ref bool Cancel);

		[DispId(61445)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		void Send([In] ref bool Cancel);

		[DispId(61442)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		void Write([In] ref bool Cancel);

		[DispId(61450)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		void BeforeCheckNames([In] ref bool Cancel);

		/// <summary>
		/// Unlike the IDispatch parameters elsewhere, Attachment is marshaled as a typed interface
		/// pointer, so the receiver gets it already typed as Attachment.
		/// </summary>
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		[DispId(61451)]
		void AttachmentAdd([MarshalAs(UnmanagedType.Interface)][In] Attachment Attachment);

		[DispId(61452)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		void AttachmentRead([MarshalAs(UnmanagedType.Interface)][In] Attachment Attachment);

		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		[DispId(61453)]
		void BeforeAttachmentSave([MarshalAs(UnmanagedType.Interface)][In] Attachment Attachment, [In] ref bool Cancel);
	}

	/// <summary>
	/// Repeats every ItemEvents member under the same DispId and adds BeforeDelete under 64117. The
	/// distinct Guid is what lets COM tell the two event interfaces apart, so the two declarations
	/// must not share one Guid.
	/// </summary>
	[ComImport]
	[Guid("0006302B-0000-0000-C000-000000000046")]
	[TypeLibType(TypeLibTypeFlags.FDispatchable)]
	[InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
	public interface ItemEvents_10
	{
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		[DispId(61443)]
		void Open([In] ref bool Cancel);

		[DispId(61446)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		void CustomAction([In][MarshalAs(UnmanagedType.IDispatch)] object Action, [In][MarshalAs(UnmanagedType.IDispatch)] object Response, [In] ref bool Cancel);

		[DispId(61448)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		void CustomPropertyChange([In][MarshalAs(UnmanagedType.BStr)] string Name);

		[DispId(62568)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		void Forward([In][MarshalAs(UnmanagedType.IDispatch)] object Forward, [In] ref bool Cancel);

		[DispId(61444)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		void Close([In] ref bool Cancel);

		[DispId(61449)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		void PropertyChange([In][MarshalAs(UnmanagedType.BStr)] string Name);

		[DispId(61441)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		void Read();

		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		[DispId(62566)]
		void Reply([In][MarshalAs(UnmanagedType.IDispatch)] object Response, [In] ref bool Cancel);

		[DispId(62567)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		void ReplyAll([In][MarshalAs(UnmanagedType.IDispatch)] object Response, [In] ref bool Cancel);

		[DispId(61445)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		void Send([In] ref bool Cancel);

		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		[DispId(61442)]
		void Write([In] ref bool Cancel);

		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		[DispId(61450)]
		void BeforeCheckNames([In] ref bool Cancel);

		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		[DispId(61451)]
		void AttachmentAdd([MarshalAs(UnmanagedType.Interface)][In] Attachment Attachment);

		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		[DispId(61452)]
		void AttachmentRead([MarshalAs(UnmanagedType.Interface)][In] Attachment Attachment);

		[DispId(61453)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		void BeforeAttachmentSave([MarshalAs(UnmanagedType.Interface)][In] Attachment Attachment, [In] ref bool Cancel);

		/// <summary>
		/// Item is marshaled as IDispatch, so this signature does not fix the object's concrete
		/// type, and handlers must inspect or cast it.
		/// </summary>
		[DispId(64117)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		void BeforeDelete([In][MarshalAs(UnmanagedType.IDispatch)] object Item, [In] ref bool Cancel);
	}

	/// <summary>
	/// Each ItemEvents_10_ delegate below matches one ItemEvents_10 method parameter for parameter,
	/// including its MarshalAs and In attributes. ComVisible(false) keeps the delegates out of any
	/// type library or COM registration that is generated from this assembly.
	/// </summary>
	[ComVisible(false)]
	public delegate void ItemEvents_10_AttachmentAddEventHandler([In][MarshalAs(UnmanagedType.Interface)] Attachment Attachment);

	[ComVisible(false)]
	public delegate void ItemEvents_10_AttachmentReadEventHandler([In][MarshalAs(UnmanagedType.Interface)] Attachment Attachment);

	[ComVisible(false)]
	public delegate void ItemEvents_10_BeforeAttachmentSaveEventHandler([In][MarshalAs(UnmanagedType.Interface)] Attachment Attachment, [In] ref bool Cancel);

	[ComVisible(false)]
	public delegate void ItemEvents_10_BeforeCheckNamesEventHandler([In] ref bool Cancel);

	[ComVisible(false)]
	public delegate void ItemEvents_10_BeforeDeleteEventHandler([In][MarshalAs(UnmanagedType.IDispatch)] object Item, [In] ref bool Cancel);

	[ComVisible(false)]
	public delegate void ItemEvents_10_CloseEventHandler([In] ref bool Cancel);

	[ComVisible(false)]
	public delegate void ItemEvents_10_CustomActionEventHandler([In][MarshalAs(UnmanagedType.IDispatch)] object Action, [In][MarshalAs(UnmanagedType.IDispatch)] object Response, [In] ref bool Cancel);

	[ComVisible(false)]
	public delegate void ItemEvents_10_CustomPropertyChangeEventHandler([In][MarshalAs(UnmanagedType.BStr)] string Name);

	[ComVisible(false)]
	public delegate void ItemEvents_10_ForwardEventHandler([In][MarshalAs(UnmanagedType.IDispatch)] object Forward, [In] ref bool Cancel);

	[ComVisible(false)]
	public delegate void ItemEvents_10_OpenEventHandler([In] ref bool Cancel);

	[ComVisible(false)]
	public delegate void ItemEvents_10_PropertyChangeEventHandler([In][MarshalAs(UnmanagedType.BStr)] string Name);

	[ComVisible(false)]
	public delegate void ItemEvents_10_ReadEventHandler();

	[ComVisible(false)]
	public delegate void ItemEvents_10_ReplyAllEventHandler([In][MarshalAs(UnmanagedType.IDispatch)] object Response, [In] ref bool Cancel);

	[ComVisible(false)]
	public delegate void ItemEvents_10_ReplyEventHandler([In][MarshalAs(UnmanagedType.IDispatch)] object Response, [In] ref bool Cancel);

	[ComVisible(false)]
	public delegate void ItemEvents_10_SendEventHandler([In] ref bool Cancel);

	[ComVisible(false)]
	public delegate void ItemEvents_10_WriteEventHandler([In] ref bool Cancel);

	/// <summary>
	/// The ItemEvents_ delegates mirror the ItemEvents interface and have no BeforeDelete
	/// counterpart, because that interface declares no such member.
	/// </summary>
	[ComVisible(false)]
	public delegate void ItemEvents_AttachmentAddEventHandler([In][MarshalAs(UnmanagedType.Interface)] Attachment Attachment);

	[ComVisible(false)]
	public delegate void ItemEvents_AttachmentReadEventHandler([In][MarshalAs(UnmanagedType.Interface)] Attachment Attachment);

	[ComVisible(false)]
	public delegate void ItemEvents_BeforeAttachmentSaveEventHandler([In][MarshalAs(UnmanagedType.Interface)] Attachment Attachment, [In] ref bool Cancel);

	[ComVisible(false)]
	public delegate void ItemEvents_BeforeCheckNamesEventHandler([In] ref bool Cancel);

	[ComVisible(false)]
	public delegate void ItemEvents_CloseEventHandler([In] ref bool Cancel);

	[ComVisible(false)]
	public delegate void ItemEvents_CustomActionEventHandler([In][MarshalAs(UnmanagedType.IDispatch)] object Action, [In][MarshalAs(UnmanagedType.IDispatch)] object Response, [In] ref bool Cancel);

	[ComVisible(false)]
	public delegate void ItemEvents_CustomPropertyChangeEventHandler([In][MarshalAs(UnmanagedType.BStr)] string Name);

	[ComVisible(false)]
	public delegate void ItemEvents_ForwardEventHandler([In][MarshalAs(UnmanagedType.IDispatch)] object Forward, [In] ref bool Cancel);

	[ComVisible(false)]
	public delegate void ItemEvents_OpenEventHandler([In] ref bool Cancel);

	[ComVisible(false)]
	public delegate void ItemEvents_PropertyChangeEventHandler([In][MarshalAs(UnmanagedType.BStr)] string Name);

	[ComVisible(false)]
	public delegate void ItemEvents_ReadEventHandler();

	[ComVisible(false)]
	public delegate void ItemEvents_ReplyAllEventHandler([In][MarshalAs(UnmanagedType.IDispatch)] object Response, [In] ref bool Cancel);

	[ComVisible(false)]
	public delegate void ItemEvents_ReplyEventHandler([In][MarshalAs(UnmanagedType.IDispatch)] object Response, [In] ref bool Cancel);

	[ComVisible(false)]
	public delegate void ItemEvents_SendEventHandler([In] ref bool Cancel);

	[ComVisible(false)]
	public delegate void ItemEvents_WriteEventHandler([In] ref bool Cancel);

	/// <summary>
	/// No InterfaceType attribute is given, so the runtime treats this interface as dual, and
	/// early-bound calls go through vtable slots in declaration order. Reordering or inserting
	/// members would call the wrong slot. DefaultMember names Item for late-bound callers, to match
	/// DispId 0 below.
	/// </summary>
	[ComImport]
	[DefaultMember("Item")]
	[Guid("000630A8-0000-0000-C000-000000000046")]
	[TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable)]
	public interface ItemProperties : IEnumerable
	{
		/// <summary>
		/// The DispId is repeated on the getter. Only get is declared, so the property is read-only
		/// from managed code, and the result arrives as a typed interface pointer.
		/// </summary>
		[DispId(61440)]
		Application Application
		{
			[MethodImpl(MethodImplOptions.InternalCall)]
			[DispId(61440)]
			[return: MarshalAs(UnmanagedType.Interface)]
			get;
		}

		[DispId(61450)]
		OlObjectClass Class
		{
			[MethodImpl(MethodImplOptions.InternalCall)]
			[DispId(61450)]
			get;
		}

		[DispId(61451)]
		NameSpace Session
		{
			[return: MarshalAs(UnmanagedType.Interface)]
			[DispId(61451)]
			[MethodImpl(MethodImplOptions.InternalCall)]
			get;
		}

		/// <summary>
		/// Parent comes back as IDispatch, so its type is not fixed here, and the caller must cast
		/// it or use late binding.
		/// </summary>
		[DispId(61441)]
		object Parent
		{
			[DispId(61441)]
			[return: MarshalAs(UnmanagedType.IDispatch)]
			[MethodImpl(MethodImplOptions.InternalCall)]
			get;
		}

		/// <summary>
		/// There is no managed backing field, so each read of Count is a separate COM call that
		/// returns the server's current value.
		/// </summary>
		[DispId(80)]
		int Count
		{
			[MethodImpl(MethodImplOptions.InternalCall)]
			[DispId(80)]
			get;
		}

		/// <summary>
		/// DispId 0 is the COM default-member id. Index is marshaled as a VARIANT through
		/// UnmanagedType.Struct, so whatever key type the server accepts can be passed; Remove, by
		/// contrast, accepts only an int.
		/// </summary>
		[DispId(0)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		[return: MarshalAs(UnmanagedType.Interface)]
		ItemProperty Item([In][MarshalAs(UnmanagedType.Struct)] object Index);

		/// <summary>
		/// DispId -4 is the standard new-enumerator id. The custom marshaler wraps the COM
		/// enumerator returned there in an IEnumerator, which is what lets foreach work through the
		/// inherited IEnumerable. FHidden keeps the member out of type-library browsing.
		/// </summary>
		[DispId(-4)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		[return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=1.0.3300.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
		[TypeLibFunc(TypeLibFuncFlags.FHidden)]
		IEnumerator GetEnumerator();

		/// <summary>
		/// Name is sent as a BSTR and Type as a plain value. The two Optional VARIANT parameters
		/// may be omitted by C# callers, and the interop layer then passes a missing-argument value
		/// in place of a real one.
		/// </summary>
		[DispId(102)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		[return: MarshalAs(UnmanagedType.Interface)]
		ItemProperty Add([In][MarshalAs(UnmanagedType.BStr)] string Name, [In] OlUserPropertyType Type, [Optional][In][MarshalAs(UnmanagedType.Struct)] object AddToFolderFields, [Optional][In][MarshalAs(UnmanagedType.Struct)] object DisplayFormat);

		/// <summary>
		/// Remove takes a plain int rather than the VARIANT that Item accepts, so in this
		/// declaration entries can be removed by numeric index only.
		/// </summary>
		[DispId(82)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void Remove([In] int Index);
	}
}
