namespace Outlook
{
    using System;

    /// <summary>
    /// Session members; GetDefaultFolder gives one of the standard folders.
    /// </summary>
    public interface _NameSpace
    {
        MAPIFolder GetDefaultFolder(OlDefaultFolders FolderType);
    }
}
