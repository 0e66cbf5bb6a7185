/*
 * Holds a haulier manifest as public fields: vehicle and trailer, loading checks, temperatures,
 * rate, comments and a signature kept as a raw byte array. There is no behavior.
 */
using Newtonsoft.Json;
using System;

namespace PritaRia
{
    public class Haulier_Manifest
    {
        #region Properties

        public Guid ID;

        public int ManifestNumber;

        public Guid Supplier;

        public DateTime DespatchDate;

        public string VehicleReg;

        public string Trailer;

        public bool Despatched;

        public DateTime LastModified;

        public Guid LastModifiedBy;

        public bool KeysOnHook;

        public bool UnitPresent;

        public bool TrailerClean;

        public DateTime TimeLoaded;

        public bool TrailerTemperatureSet;

        public decimal TrailerTemperatureSetTo;

        public decimal ProduceTemperature;

        public string Comments;

        public decimal Rate;

        /// <summary>
        /// Null until assigned, and no format for the bytes is set here.
        /// </summary>
        public byte[] Signature;

        #endregion Properties

        #region Constructors

        public Haulier_Manifest()
        {
        }

        #endregion Constructors
    }
}
