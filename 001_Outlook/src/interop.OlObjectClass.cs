namespace Outlook
{
    using System;

    /// <summary>
    /// Kind of object, as returned by Class.
    /// </summary>
    public enum OlObjectClass
    {
    }
}
