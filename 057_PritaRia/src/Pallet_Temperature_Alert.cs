/*
 * Records a temperature alert for one pallet, keeping the pallet number, quantity and product code
 * and name alongside the pallet Guid.
 */
using System;

namespace PritaRia
{
    public class Pallet_Temperature_Alert
    {
        /// <summary>
        /// ID and CurrentlyActive are public fields, not properties, so code that reflects only
        /// over properties will not see them.
        /// </summary>
        public Guid ID;

        public bool CurrentlyActive;

        public Guid Pallet { get; set; }

        public decimal Temperature { get; set; }

        public string Comments { get; set; }

        public Guid DisabledBy { get; set; }

        public int PalletNumber { get; set; }

        public decimal PalletQuantity { get; set; }

        public bool IsTooHot { get; set; }

        public string ProductCode { get; set; }

        public string ProductName { get; set; }

        public DateTime DateAlertLogged { get; set; }
    }
}
