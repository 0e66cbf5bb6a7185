/*
 * Plain data for a dated packaging forecast: purchase, usage and stock counts for a packaging,
 * pallet and tray, with no computation linking them.
 */
using System;

namespace PritaRia
{
    public class Forecast_Packaging
    {
        public Guid ID;

        public Guid Packaging;

        public Guid Pallet;

        public Guid Tray;

        public DateTime Date;

        public int Purchase;

        public int Usage;

        public int Stock;

        public String Comments;

        public DateTime LastModified;

        public Guid LastModifiedBy;
    }
}
