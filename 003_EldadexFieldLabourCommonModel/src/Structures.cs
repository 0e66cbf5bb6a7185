/*
 * Nests a struct that pairs a Field_User and a Partner so both travel as one value.
 */
namespace Eldadex.Field.Labour.Common.Model
{
    public class Structures
    {
        public Structures()
        {

        }

        public struct UserAndPartner
        {
            public Field_User User { get; set; }
            public Partner Partner { get; set; }
        }
    }
}
