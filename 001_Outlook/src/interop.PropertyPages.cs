namespace Outlook
{
    using System;

    /// <summary>
    /// The pages of an options dialog.
    /// </summary>
    public interface PropertyPages
    {
    }
}
