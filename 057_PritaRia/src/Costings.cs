/*
 * Declares no members, so instances carry no data.
 */
using System;

namespace PritaRia
{
    public class Costings
    {

    }
}
