/*
 * Exposes the Visual Basic Computer device helpers through a project-level subclass that adds no
 * members of its own.
 */
namespace EvtaVio.My
{
    using Microsoft.VisualBasic.Devices;
    using System.CodeDom.Compiler;
    using System.ComponentModel;
    using System.Diagnostics;
    using System.Runtime.CompilerServices;
    using Microsoft.VisualBasic;
    using Microsoft.VisualBasic.CompilerServices;

    [EditorBrowsable(EditorBrowsableState.Never), CompilerGenerated, GeneratedCode("MyTemplate", "8.0.0.0")]
    internal class MyComputer : Computer
    {
        /// <summary>
        /// The constructor is empty, so all setup comes from the Computer base constructor.
        /// </summary>
        [DebuggerHidden, EditorBrowsable(EditorBrowsableState.Never)]
        public MyComputer()
        {
        }
    }
}
