/*
 * Plain data for one packaging stock log entry: batch, quantity, event type and text, notes,
 * reason, pallet, production order and value, plus who entered it and when.
 */
using System;

namespace PritaRia
{
    public class Logs_PackagingStock
    {
        public Guid ID;

        public Guid BatchID;

        public decimal Quantity;

        public Guid EventType;

        public string Event;

        public string Notes;

        public Guid EnteredBy;

        public DateTime EnteredDate;

        public Guid Pallet;

        public decimal TransactionValue;

        public Guid ProductionOrder;

        public string Reason;
    }
}
