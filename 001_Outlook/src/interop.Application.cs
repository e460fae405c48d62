namespace Outlook
{
    using System;

    /// <summary>
    /// The client's top object; GetNamespace("MAPI") opens the mail store.
    /// </summary>
    public interface Application
    {
        NameSpace GetNamespace(string Type);
    }
}
