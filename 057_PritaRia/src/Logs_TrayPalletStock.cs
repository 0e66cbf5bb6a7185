/*
 * Plain data for a tray and pallet stock log entry: quantity, two message texts, and who entered
 * it and when.
 */
using System;

namespace PritaRia
{
    public class Logs_TrayPalletStock
    {
        public Guid ID;

        public Guid Pallet;

        public Guid Tray;

        public string Message;

        public string Message_Additional;

        public int Quantity;

        public Guid EnteredBy;

        public DateTime EnteredDate;
    }
}
