/*
 * Handler delegate whose single argument arrives as an IDispatch object reference.
 */
namespace Outlook
{
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    [ComVisible(false)]
    public delegate void ApplicationEvents_ReminderEventHandler([MarshalAs(UnmanagedType.IDispatch), In] object Item);
}
