/*
 * Plain data for a queued label: pallet key, printer address and port, and a raw-label flag.
 */
using System;

namespace PritaRia
{
    public class Label_Print_Queue
    {
        public Guid ID;

        public Guid Pallet;

        public string PrinterAddress;

        public bool RawPalletLabel;

        public int Port;
    }
}
