namespace Outlook
{
    using System;

    /// <summary>
    /// Kinds of new item for Items.Add.
    /// </summary>
    public enum OlItemType
    {
        olMailItem = 0
    }
}
