/*
 * Plain data for a farm: key, two name fields, supplier key and an enabled flag.
 */
using Newtonsoft.Json;
using System;

namespace PritaRia
{
   
    public class Farm
    {
        public Guid ID;
       
        public string Farm_Name;
        public string Name;
        public Guid Supplier;
        public bool Enabled;

        public Farm()
        {
        }
    }
}
