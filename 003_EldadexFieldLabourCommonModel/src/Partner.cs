/*
 * Holds one partner's ID, name, number, login domain and API key as plain settable properties.
 */
using System;

namespace Eldadex.Field.Labour.Common.Model
{
    public class Partner
    {
        public Guid ID { get; set; }
        public String Name { get; set; }
        public Int32 Number { get; set; }
        public String Login_Domain { get; set; }
        public String API_Key { get; set; }
    }
}
