/*
 * Handler delegate receiving a PropertyPages collection marshaled as a COM interface pointer.
 */
namespace Outlook
{
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    [ComVisible(false)]
    public delegate void ApplicationEvents_OptionsPagesAddEventHandler([In, MarshalAs(UnmanagedType.Interface)] PropertyPages Pages);
}
