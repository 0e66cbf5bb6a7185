/*
 * Enables only the listed child controls of a container and disables every other direct child,
 * without visiting nested children, then returns the same container.
 */
using System.Linq;
using System.Windows.Forms;

namespace Common_Tasks
{
    public class Container
    {
        public static Control DisableExcludingMembers(Control Container, Control[] ExcludedMemberArray)
        {
            foreach (Control cMember in Container.Controls)
            {
                if (ExcludedMemberArray.Contains(cMember))
                {
                    cMember.Enabled = true;
                }
                else
                {
                    cMember.Enabled = false;
                }
            }

            return Container;
        }
    }
}
