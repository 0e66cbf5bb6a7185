using System;

namespace TimeOfAttendance
{
    /// <summary>
    /// The clocking terminal's start: winClocking is its main window. The window sets up the
    /// connection, checks the licence and roles in its constructor and closes itself when one
    /// fails; then there is nothing to show and the program ends.
    /// </summary>
    public class App : System.Windows.Application
    {
        protected override void OnStartup(System.Windows.StartupEventArgs e)
        {
            base.OnStartup(e);
            Windows.winClocking win = new Windows.winClocking();
            if (win.Closed)
            {
                Shutdown();
                return;
            }
            win.Show();
        }

        [System.STAThreadAttribute()]
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [System.CodeDom.Compiler.GeneratedCodeAttribute("PresentationBuildTasks", "4.0.0.0")]
        public static void Main()
        {
            App app = new TimeOfAttendance.App();
            app.Run();
        }
    }
}
