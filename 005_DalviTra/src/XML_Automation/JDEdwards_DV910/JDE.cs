/*
 * Plain code-and-name pairs for customers and depots in the JDEdwards DV910 automation.
 */
using DalviTra;

namespace DalviTra.XML_Automation.JDEdwards_DV910
{
    public struct Customer
    {
        public string CustomerCode;
        public string CustomerName;
    }

    public struct Depot
    {
        public string DepotCode;
        public string DepotName;
    }
}
