namespace Outlook
{
    using System;

    /// <summary>
    /// A folder in the store; Items holds what is in it.
    /// </summary>
    public interface MAPIFolder
    {
        Items Items { get; }
    }
}
