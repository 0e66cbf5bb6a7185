using System;

namespace Overlay_Screens
{
    public class App : System.Windows.Application
    {
        protected override void OnStartup(System.Windows.StartupEventArgs e)
        {
            base.OnStartup(e);
            Windows.winProductionLine_Counter win = new Windows.winProductionLine_Counter();
            win.Show();
            win.SetLocation();
        }

        [System.STAThreadAttribute()]
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [System.CodeDom.Compiler.GeneratedCodeAttribute("PresentationBuildTasks", "4.0.0.0")]
        public static void Main()
        {
            App app = new Overlay_Screens.App();
            app.Run();
        }
    }
}
