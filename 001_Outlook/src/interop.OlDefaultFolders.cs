namespace Outlook
{
    using System;

    /// <summary>
    /// Standard folders for GetDefaultFolder.
    /// </summary>
    public enum OlDefaultFolders
    {
        olFolderOutbox = 4
    }
}
