/*
 * Parameterless handler delegate, hidden from COM by ComVisible(false).
 */
namespace Outlook
{
    using System.Runtime.InteropServices;

    [ComVisible(false)]
    public delegate void ApplicationEvents_QuitEventHandler();
}
