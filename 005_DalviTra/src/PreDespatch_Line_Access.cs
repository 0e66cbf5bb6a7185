using System;

namespace DalviTra
{
    public partial class PreDespatch_Line
    {
        /// <summary>
        /// True when the user may work on the line in the given area: the user holds one of the
        /// roles of that access level (Warehouse: Admin, Despatch or Stock). The roles are the
        /// same for every line.
        /// </summary>
        public static bool Verify_User_Access(User CurrentUser, PreDespatch_Line Line, Functions.Access_Levels Level)
        {
            try
            {
                if (CurrentUser == null) return false;

                string[] Roles;
                switch (Level)
                {
                    case Functions.Access_Levels.Warehouse:
                        Roles = new[] { "Admin", "Despatch", "Stock" };
                        break;
                    default:
                        return false;
                }

                foreach (string Role in Roles)
                    if (CurrentUser.IsInRole(Role)) return true;

                return false;
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0}{1}{2}", ex.Message, Environment.NewLine, "{PreDespatch_Line.Verify_User_Access}"), ex);
            }
        }
    }
}
