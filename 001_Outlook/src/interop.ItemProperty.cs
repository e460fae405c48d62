namespace Outlook
{
    using System;

    /// <summary>
    /// One property of an item.
    /// </summary>
    public interface ItemProperty
    {
    }
}
