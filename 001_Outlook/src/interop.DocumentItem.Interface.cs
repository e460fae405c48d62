namespace Outlook
{
    using System;

    /// <summary>
    /// A document item; its members are on _DocumentItem.
    /// </summary>
    public interface DocumentItem : _DocumentItem
    {
    }
}
