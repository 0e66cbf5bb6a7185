using System;

namespace PritaRia
{
    /// <summary>
    /// Holds one shelf-life trial record: what it was taken from (pallet, production order,
    /// variety, supplier, field, customer), its dates, weights, temperatures, daily readings,
    /// findings and sign-off. Its detail checks and samples refer back to it by a header Guid. The
    /// class only carries values: it computes none of them and checks no range.
    /// </summary>
    public class Shelf_Life
    {
        public Guid ID { get; set; }

        public Guid Pallet { get; set; }

        public Guid ProductionOrder { get; set; }

        public bool Active { get; set; }

        public Guid FailureComment_Control_Data_Code { get; set; }

        public Guid Variety { get; set; }

        public Guid Supplier { get; set; }

        public Guid Field { get; set; }

        public Guid Customer { get; set; }

        /// <summary>
        /// These nullable values can be left unset, unlike the plain decimals and DateTimes below,
        /// which read as zero or DateTime.MinValue when never assigned.
        /// </summary>
        public decimal? WeightLossEndOfBB { get; set; }

        public DateTime? HarvestDate { get; set; }

        public decimal? WeightEndOffBB { get; set; }

        public int Number { get; set; }

        /// <summary>
        /// Fourteen separate int slots, Day1 to Day14, one per day; unused days stay 0.
        /// </summary>
        public int Day1 { get; set; }

        public int Day2 { get; set; }

        public int Day3 { get; set; }

        public int Day4 { get; set; }

        public int Day5 { get; set; }

        public int Day6 { get; set; }

        public int Day7 { get; set; }

        public int Day8 { get; set; }

        public int Day9 { get; set; }

        public int Day10 { get; set; }

        public int Day11 { get; set; }

        public int Day12 { get; set; }

        public int Day13 { get; set; }

        public int Day14 { get; set; }

        /// <summary>
        /// Seven days each of O2 and CO2, held as separate decimals rather than arrays, so code
        /// reading them names each property.
        /// </summary>
        public decimal PerfotecDay1_O2 { get; set; }

        public decimal PerfotecDay2_O2 { get; set; }

        public decimal PerfotecDay3_O2 { get; set; }

        public decimal PerfotecDay4_O2 { get; set; }

        public decimal PerfotecDay5_O2 { get; set; }

        public decimal PerfotecDay6_O2 { get; set; }

        public decimal PerfotecDay7_O2 { get; set; }

        public decimal PerfotecDay1_CO2 { get; set; }

        public decimal PerfotecDay2_CO2 { get; set; }

        public decimal PerfotecDay3_CO2 { get; set; }

        public decimal PerfotecDay4_CO2 { get; set; }

        public decimal PerfotecDay5_CO2 { get; set; }

        public decimal PerfotecDay6_CO2 { get; set; }

        public decimal PerfotecDay7_CO2 { get; set; }

        /// <summary>
        /// EndWeight, MoistureLoss, MoistureLossEndOfBB and the weight fields are all stored; none
        /// is derived here from another.
        /// </summary>
        public decimal EndWeight { get; set; }

        public decimal MoistureLoss { get; set; }

        public int DayOfShelfLifeFail { get; set; }

        /// <summary>
        /// Raw bytes, null until set.
        /// </summary>
        public byte[] Signature { get; set; }

        public int QtyOfSamplesTaken { get; set; }

        public DateTime DisplayUntilDate { get; set; }

        public DateTime PerformChecksUntil { get; set; }

        public decimal Weight { get; set; }

        public int PreShelfLifeDays { get; set; }

        public bool Chilled { get; set; }

        public decimal PackedWeight { get; set; }

        public string Comments { get; set; }

        public string Texture { get; set; }

        public string EatingQuality { get; set; }

        public bool ActionsTaken { get; set; }

        public decimal ColdStorageTemp { get; set; }

        public decimal AmbientStorageTemp { get; set; }

        public decimal Brix { get; set; }

        public string Defects { get; set; }

        /// <summary>
        /// TotalLife and DaysOnShelfLife are stored ints, not worked out from StartDate.
        /// </summary>
        public int TotalLife { get; set; }

        public int DaysOnShelfLife { get; set; }

        public DateTime StartDate { get; set; }

        public bool Perfotec { get; set; }

        /// <summary>
        /// An int kept next to DisplayUntilDate; nothing here derives one from the other.
        /// </summary>
        public int DisplayUntilDate_JulianCode { get; set; }

        public string FailureComment { get; set; }

        public DateTime DateOfAction { get; set; }

        public decimal MoistureLossEndOfBB { get; set; }

        public DateTime LoggedOn { get; set; }

        public Guid LoggedBy { get; set; }
    }
}
