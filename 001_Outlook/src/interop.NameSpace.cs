namespace Outlook
{
    using System;

    /// <summary>
    /// A session on a store; its members are on _NameSpace.
    /// </summary>
    public interface NameSpace : _NameSpace
    {
    }
}
