namespace Outlook
{
    using System;

    /// <summary>
    /// Distribution-list members.
    /// </summary>
    public interface _DistListItem
    {
    }
}
