/*
 * Declares a class with no members, so its instances carry no data.
 */
using System;

namespace PritaRia
{
    public class Production_Order_Person
    {

    }
}
