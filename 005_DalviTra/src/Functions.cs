namespace DalviTra
{
    public class Functions
    {
        /// <summary>
        /// Areas of work that a user's roles give access to (see PreDespatch_Line.Verify_User_Access).
        /// </summary>
        public enum Access_Levels
        {
            /// <summary>
            /// Picking and loading pallets: roles Admin, Despatch or Stock.
            /// </summary>
            Warehouse
        }
    }
}
