namespace Outlook
{
    using System;

    /// <summary>
    /// The items of a folder; Add makes a new item of the given OlItemType.
    /// </summary>
    public interface Items
    {
        object Add(object Type);
    }
}
