namespace Outlook
{
    using System;

    /// <summary>
    /// A contact; its members are on _ContactItem.
    /// </summary>
    public interface ContactItem : _ContactItem
    {
    }
}
