/*
 * Shows one production line's current counter value and target in labels and plots both on a chart
 * that restarts each day. The constructor first makes sure connection settings exist, opening
 * winConnectionSetup if no server has been saved. It then builds the connection string from
 * settings, adds the two chart series and starts a timer. Each tick stops the timer, refreshes the
 * display, then restarts it aimed at the next whole minute. A settings icon guarded by a numeric
 * password reopens the setup dialog. The window position is restored after showing and saved on
 * closing.
 */
using System;
using System.Windows;
using System.Windows.Input;
using System.Windows.Media;
using System.Windows.Forms;
using System.Windows.Controls;
using System.Windows.Threading;

namespace Overlay_Screens.Windows
{
    public partial class winProductionLine_Counter : System.Windows.Window
    {
        /// <summary>
        /// Drives UpdateUI; its interval is recomputed on every tick.
        /// </summary>
        private System.Windows.Threading.DispatcherTimer timUpdateUI;
        /// <summary>
        /// Length in seconds of the update cycle used by GetTimerInterval.
        /// </summary>
        private int timInterval = 60;
        /// <summary>
        /// Production line on display, parsed from settings in the constructor.
        /// </summary>
        private Guid guidProductionLine;
        /// <summary>
        /// Chart points of the counter value over the current day.
        /// </summary>
        private LiveCharts.ChartValues<LiveCharts.Defaults.DateTimePoint> serHistory = new LiveCharts.ChartValues<LiveCharts.Defaults.DateTimePoint>();
        /// <summary>
        /// Chart points of the target, added alongside each counter point so both lines share the
        /// same times.
        /// </summary>
        private LiveCharts.ChartValues<LiveCharts.Defaults.DateTimePoint> serHistory_Target = new LiveCharts.ChartValues<LiveCharts.Defaults.DateTimePoint>();

        public winProductionLine_Counter()
        {
            InitializeComponent();
            try
            {
                DalviTra.Encryption encrypt = new DalviTra.Encryption(new Guid("{00000000-0000-0000-0000-000000000000}"));
                // An empty saved server name is taken as a first start: the setup dialog must
                // return true, or the window closes.
                if (string.IsNullOrEmpty(Properties.Settings.Default.SQLServer))
                {
                    Windows.winConnectionSetup winConnection = new Windows.winConnectionSetup();
                    if (winConnection.ShowDialog().Value)
                    {
                        // Parsed only after the dialog saved a line; an empty or malformed setting
                        // throws FormatException, which is caught below and logged, leaving the
                        // timer unstarted.
                        guidProductionLine = Guid.Parse(Properties.Settings.Default.ProductionLine);
                        setupDatabaseConnection();
                    }
                    else
                    {
                        this.Close();
                        return;
                    }
                }
                else
                {
                    guidProductionLine = Guid.Parse(Properties.Settings.Default.ProductionLine);
                    setupDatabaseConnection();
                }

                // ====Chart Sereis======
                var lines = new LiveCharts.Wpf.LineSeries
                {
                    Title = string.Empty,
                    Values = serHistory,
                    Stroke = System.Windows.Media.Brushes.Green,
                    Fill = System.Windows.Media.Brushes.PaleGreen,
                    StrokeThickness = 15
                };
                chrHistory.Series.Add(lines);
                var linesTarget = new LiveCharts.Wpf.LineSeries
                {
                    Title = string.Empty,
                    Values = serHistory_Target,
                    Stroke = System.Windows.Media.Brushes.Red,
                    Fill = System.Windows.Media.Brushes.Transparent,
                    StrokeThickness = 15
                };
                chrHistory.Series.Add(linesTarget);

                timUpdateUI = new System.Windows.Threading.DispatcherTimer();
                timUpdateUI.Interval = new TimeSpan(0, 0, 1); //Set to a second so that first run updates the UI immediately (On timer tick, mod the time)
                timUpdateUI.Tick += new EventHandler(UpdateUI_Tick);
                timUpdateUI.Start();
            }
            catch (Exception ex)
            {
                DalviTra.Log.Exception(new DalviTra.User("admin.strator"), ex);
            }
        }

        /// <summary>
        /// Called by App after Show so the saved position and maximized state override the default
        /// placement.
        /// </summary>
        internal void SetLocation()
        {
            this.Top = Properties.Settings.Default.Top;
            this.Left = Properties.Settings.Default.Left;
            if (Properties.Settings.Default.Maximized)
            {
                this.WindowState = System.Windows.WindowState.Maximized;
            }
        }

        /// <summary>
        /// RestoreBounds keeps the normal-state position even while the window is maximized; the
        /// values are persisted only by the Save call in Window_Closing.
        /// </summary>
        private void SaveLocation()
        {
            Properties.Settings.Default.Top = this.RestoreBounds.Top;
            Properties.Settings.Default.Left = this.RestoreBounds.Left;
            Properties.Settings.Default.Maximized = true;
        }

        #region methods

        /// <summary>
        /// Rebuilds the global connection string from saved settings in the same way as
        /// btnSave_Click in winConnectionSetup; SQLWindowsAuth must hold TRUE or FALSE or
        /// bool.Parse throws.
        /// </summary>
        private void setupDatabaseConnection()
        {
            //Database connection variables (For every review)
            System.Data.SqlClient.SqlConnectionStringBuilder stringBuilder = new System.Data.SqlClient.SqlConnectionStringBuilder();
            stringBuilder.DataSource = Properties.Settings.Default.SQLServer;
            stringBuilder.InitialCatalog = Properties.Settings.Default.SQLDatabase;
            stringBuilder.IntegratedSecurity = bool.Parse(Properties.Settings.Default.SQLWindowsAuth.ToUpper());
            if (!stringBuilder.IntegratedSecurity)
            {
                stringBuilder.UserID = Properties.Settings.Default.SQLUsername;
                stringBuilder.Password = Properties.Settings.Default.SQLPassword;
            }
            stringBuilder.Encrypt = true; //The intranet doesn't support trusted connections.
            stringBuilder.TrustServerCertificate = true;  //So we need to ignore security by accepting the server certificate without checking (Encrypt still works)
            DalviTra.Database_Connection.ConnectionString = stringBuilder.ConnectionString;
        }



        /// <summary>
        /// Returns the wait until timInterval seconds after the start of the current minute: with
        /// 60, at 45 seconds past the minute this is 60 - 45 = 15 seconds, and at second 0 it is a
        /// full 60.
        /// </summary>
        private TimeSpan GetTimerInterval()
        {
            if (System.Diagnostics.Debugger.IsAttached)
            {
                timInterval = 60;
            }
            DateTime dat = DateTime.Now;
            int second = timInterval - dat.Second;
            // Reached only when timInterval is no more than the current second, e.g. 30 at second
            // 40 gives -10, so the wait falls back to a full timInterval.
            if (second <= 0)
            {
                second = timInterval; //make sure that if time does not divide by the >> timInterval >> the timer runs again at 60 seconds time
            }
            return new TimeSpan(0, 0, second);
        }

        /// <summary>
        /// Shows the line's name and the last count of its counter sensor against the line's
        /// target, and adds both to the chart's history (which starts again each day).
        /// </summary>
        private void UpdateUI()
        {
            // Reloads the line on each tick so changes to its name, counter link or target in the
            // database appear on the next refresh.
            DalviTra.Production_Line productionLine = new DalviTra.Production_Line(guidProductionLine);
            int count = 0;
            // Count stays 0 when the line has no counter sensor or the sensor has no last value
            // yet.
            if (productionLine.Counter != Guid.Empty)
            {
                DalviTra.External.Remote_Sensor counter = new DalviTra.External.Remote_Sensor(productionLine.Counter);
                if (counter.LastValue != null)
                {
                    count = counter.LastValue.Counter;
                }
            }

            lblProductionLineName.Content = productionLine.Name;
            lblNumber.Content = count.ToString();
            lblTarget.Content = productionLine.CounterTarget.ToString();

            DateTime now = DateTime.Now;
            // A first point from an earlier day means the day has rolled over: both series are
            // cleared so the chart holds only today's points.
            if (serHistory.Count > 0 && serHistory[0].DateTime.Date != now.Date)
            {
                serHistory.Clear();
                serHistory_Target.Clear();
            }
            serHistory.Add(new LiveCharts.Defaults.DateTimePoint(now, count));
            serHistory_Target.Add(new LiveCharts.Defaults.DateTimePoint(now, productionLine.CounterTarget));
        }

        #region timer

        /// <summary>
        /// Stopping first keeps another tick from firing during a slow update; the finally block
        /// recomputes the interval and restarts even after an error, so one failed refresh does not
        /// stop later ones.
        /// </summary>
        private void UpdateUI_Tick(object sender, EventArgs e)
        {
            try
            {
                this.timUpdateUI.Stop();
                UpdateUI();
            }
            catch (Exception ex)
            {
                DalviTra.Log.Exception(new DalviTra.User("admin.strator"), ex);
            }
            finally
            {
                this.timUpdateUI.Interval = GetTimerInterval();
                this.timUpdateUI.Start();
            }
        }

        #endregion

        #endregion

        #region events

        /// <summary>
        /// Only a left press opens the setup, and only after AdminAccess passes.
        /// </summary>
        private void imgConnectionSettings_MouseDown(object sender, System.Windows.Input.MouseButtonEventArgs e)
        {
            try
            {
                if (e.LeftButton == MouseButtonState.Pressed)
                {
                    if (AdminAccess()) //Manager Password.... Give them Admin Access
                    {
                        winConnectionSetup winConnection = new winConnectionSetup();
                        winConnection.Owner = this;
                        winConnection.ShowDialog();
                        // Reapplies the connection from settings whatever the dialog returned,
                        // since its first save step may already have changed them.
                        setupDatabaseConnection();
                    }
                }
            }
            catch (Exception ex)
            {
                Interfaces.ErrorMessageBox.Show(ex, this.GetType().ToString(), "Window.imgConnectionSettings_MouseDown");
                DalviTra.Log.Exception(new DalviTra.User("admin.strator"), ex);
            }
        }

        /// <summary>
        /// Shows the number pad with the admin prompt; returns true only for OK with a value whose
        /// text equals today's local date written as yyyyMMdd.
        /// </summary>
        protected bool AdminAccess()
        {
            try
            {
                Interfaces.kbdNumberPad NumPad = new Interfaces.kbdNumberPad();
                if (NumPad.ShowDialog(Localisation.Strings.AdminPassword, 0) == System.Windows.Forms.DialogResult.OK)
                {
                    if (NumPad.Value.ToString() == DateTime.Now.ToString("yyyyMMdd"))
                    {
                        return true;
                    }
                    else
                    {
                        return false;
                    }
                }
                else
                {
                    return false;
                }
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + Environment.NewLine + "{AdminAccess}", ex);
            }
        }

        #endregion

        /// <summary>
        /// Persists the window position with the other settings so SetLocation can restore it at
        /// the next start.
        /// </summary>
        private void Window_Closing(object sender, System.ComponentModel.CancelEventArgs e)
        {
            SaveLocation();
            Properties.Settings.Default.Save();
        }
    }
}
