using System;

namespace PritaRia
{
    /// <summary>
    /// An empty public class: it declares no members.
    /// </summary>
    public class Stock
    {

    }
}
