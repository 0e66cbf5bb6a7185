/*
 * Finds the first ScrollViewer inside a WPF visual tree so that a list's built-in scrolling can be
 * driven from separate buttons.
 */
using System;
using System.Windows;
using System.Windows.Media;
using System.Windows.Controls;
namespace TimeOfAttendance.Logic
{
    public class HelperFunctions
    {
        /// <summary>
        /// Depth-first search that checks the node itself before its children, taking children in
        /// index order, so the first match along the earliest branch wins; the result is null when
        /// the tree holds no ScrollViewer, for example before a template is applied.
        /// </summary>
        public static DependencyObject GetScrollViewer(DependencyObject obj)
        {
            try
            {
                if (obj is ScrollViewer)
                {
                    return obj;
                }

                for (int i = 0; i < VisualTreeHelper.GetChildrenCount(obj); i++)
                {
                    var child = VisualTreeHelper.GetChild(obj, i);

                    var result = GetScrollViewer(child);
                    if (result == null)
                    {
                        continue;
                    }
                    else
                    {
                        return result;
                    }
                }
                return null;
            }
            catch(Exception Ex)
            {
                // Each level of recursion catches and rewraps, so an error raised deep in the tree
                // gains one "{GetScrollViewer}" line per level it passes through.
                throw new Exception(Ex.Message + Environment.NewLine + "{GetScrollViewer}", Ex);
            }
        }
    }
}
