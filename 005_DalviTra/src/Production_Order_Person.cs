/*
 * Adds nothing to the portable Production_Order_Person base beyond a parameterless constructor.
 */
using System.Data.SqlClient;

namespace DalviTra
{
    public class Production_Order_Person : DalviTra_Portable.Production_Order_Person
    {
        public Production_Order_Person() 
        {
        }
    }
}
