namespace Outlook
{
    using System;

    /// <summary>
    /// A distribution list; its members are on _DistListItem.
    /// </summary>
    public interface DistListItem : _DistListItem
    {
    }
}
