/*
 * Declares empty EDI and EDI_Line classes, separate from the Core ones.
 */
namespace DalviTra.EDI
{
    public class EDI
    {
    }

    public class EDI_Line
    {
    }
}
