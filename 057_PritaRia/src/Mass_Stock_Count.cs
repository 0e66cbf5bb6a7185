/*
 * Holds one stock count entry by cold store, rack, product and customer, with recount and
 * committed flags. DepotDayDate is nullable, so a count may have no depot day date.
 */
using System;

namespace PritaRia
{
    public class Mass_Stock_Count
    {
        public Guid ID;

        public Guid ColdStore;

        public Guid Rack;

        public Guid Product;

        public int Quantity;

        public bool Recounted;

        public DateTime DateEntered;

        public Guid EnteredBy;

        public Guid Customer;

        public bool Commited;

        public string Notes;

        public string DepotDay;

        public DateTime? DepotDayDate;

        public decimal ForecastQuantityUsed;
    }
}
