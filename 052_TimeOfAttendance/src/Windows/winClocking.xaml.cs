/*
 * Runs a full-screen clocking kiosk window: a person is identified by typing or scanning an ID, or
 * by a camera face match, and can then be clocked in or out, given an indirect task or allocated
 * to a production line. The constructor checks settings, the database connection, licences and
 * user roles. It then starts face detection when a subscription key is configured. Each successful
 * lookup stores the person in logicPerson and shows their last status. The action buttons read
 * that shared field. One timer, whose interval switches between a short and a long delay, calls
 * the same clear routine that empties the screen and forgets the person.
 */
using DalviTra;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Timers;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;
using System.Windows.Media.Imaging;
using TimeOfAttendance.Logic;

namespace TimeOfAttendance.Windows
{
    public partial class winClocking : Window
    {
        /// <summary>
        /// Person whose details are on screen. Set by a successful ID or face lookup and reset to
        /// null by btnClock_Clear_Click. The clock, task and production line handlers all read it.
        /// </summary>
        private Logic.Person logicPerson;
        private const string faceDetectionMode = "FACE DETECTED";

        /// <summary>
        /// A System.Timers.Timer, so Elapsed fires on a pool thread. Its Interval is switched
        /// between the success and fail delays before each start, and on expiry it clears the
        /// screen.
        /// </summary>
        private Timer timClearUI;

        private User CurrentUser;
        private Site Site;

        #region Constructors

        /// <summary>
        /// Stores the user first so that AccessDenied and later error logging use it. The window is
        /// only shown if that user holds one of the three roles.
        /// </summary>
        public bool? ShowDialog(User User)
        {
            this.CurrentUser = User;
            if (AccessDenied(User)) return false;
            this.WindowStyle = WindowStyle.SingleBorderWindow;
            return this.ShowDialog();
        }

        public void Show(User User)
        {
            this.CurrentUser = User;
            if (AccessDenied(User)) return;
            this.WindowStyle = WindowStyle.SingleBorderWindow;
            this.Show();
        }

        // A user given to Show or ShowDialog is checked for the roles the constructor checks.
        private bool AccessDenied(User User)
        {
            if (User.IsInRole("Admin") || User.IsInRole("Labour") || User.IsInRole("HR")) return false;
            MessageBox.Show(DalviTra.Template.TemplateValue("Application_Access_Denied"), PritaRia.Licensed_Modules.Access_Denied_Title, System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Information);
            this.Close();
            return true;
        }

        /// <summary>
        /// Delays in milliseconds before the screen clears. The success delay is 2 s and the fail
        /// delay is 10 s; the fail delay is also used while a found person is waiting for an
        /// action.
        /// </summary>
        private int timer_Success_Message_Delay = 2000;
        private int timer_Fail_Message_Delay = 10000;

        public winClocking()
        {

            InitializeComponent();

            DalviTra.Encryption ee = new Encryption(Guid.Parse("00000000-0000-0000-0000-000000000000"));

            try
            {
                //Check for settings upgrade
                if (Properties.Settings.Default.UpdateRequired)
                {
                    // Upgrade copies values from the previous settings store. Clearing
                    // UpdateRequired and saving stops the copy running again on the next start.
                    Properties.Settings.Default.Upgrade();
                    Properties.Settings.Default.UpdateRequired = false;
                    Properties.Settings.Default.Save();
                }

                // The window is maximised for kiosk use, but left at its designed size while a
                // debugger is attached.
                if (!Debugger.IsAttached)
                {
                    this.WindowState = System.Windows.WindowState.Maximized;
                }

                // This runs before the timer exists. Any Close it triggers therefore happens with
                // timClearUI still null.
                SetupConnectionString();
                
                //Setup timer to clear screen once person details have been shown.
                timClearUI = new Timer(timer_Success_Message_Delay);
                timClearUI.Elapsed += timClearUI_Elapsed;

                // Optional controls start hidden and are revealed by ValidPersonFound,
                // StartFaceDetectConfig or the status display.
                btnProductionLine_Select.Visibility = Visibility.Collapsed;
                btnSetTask.Visibility = Visibility.Collapsed;

                btnCamera.Visibility = Visibility.Collapsed;
                grPerson_Status.Visibility = Visibility.Collapsed;

                //Check that the correct licenses are active
                DalviTra.Licensed_Modules.CheckLicense();
                if (!DalviTra.Licensed_Modules.ActiveLicense.Active)
                {
                    MessageBox.Show(PritaRia.Licensed_Modules.Invalid_Licensed_Message, PritaRia.Licensed_Modules.LicenseMessage_Title, MessageBoxButton.OK, MessageBoxImage.Asterisk);
                    this.Close();
                    return;
                }

                if (!PritaRia.Licensed_Modules.Labour)
                {
                    MessageBox.Show(PritaRia.Licensed_Modules.Not_Licensed_Module_Message, PritaRia.Licensed_Modules.LicenseMessage_Title, MessageBoxButton.OK, MessageBoxImage.Asterisk);
                    this.Close();
                    return;
                }

                // CurrentUser is only assigned by Show(User) or ShowDialog(User), which run after
                // construction. At this point the fixed user created here is therefore the one
                // whose roles are checked; Show or ShowDialog later replaces it with the user
                // passed in.
                if (CurrentUser == null)
                {
                    CurrentUser = new User("admin.strator");
                }

                if (CurrentUser == null)
                {
                    MessageBox.Show(DalviTra.Template.TemplateValue("Application_Invalid_StartUp"), PritaRia.Licensed_Modules.InvalidStartup_Title, System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Warning);
                    this.Close();
                }
                else if (!CurrentUser.IsInRole("Admin") && !CurrentUser.IsInRole("Labour") && !CurrentUser.IsInRole("HR"))
                {
                    MessageBox.Show(DalviTra.Template.TemplateValue("Application_Access_Denied"), PritaRia.Licensed_Modules.Access_Denied_Title, System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Information);
                    this.Close();
                }
                
                // Properties.Settings.Default.Site must hold a GUID string by now;
                // SetupConnectionString is what fills it or asks for it. A value that does not
                // parse throws, and the exception is reported by the catch below.
                Site = new Site(Guid.Parse(Properties.Settings.Default.Site));

                // Face recognition is only configured when the subscription key setting is
                // non-empty. StartFaceDetectConfig is handed over as the callback that switches
                // the UI into camera mode.
                if (Settings.Setting("FaceAzureSubscriptionKey") != string.Empty)
                {
                    FacialRecognition.setSubscriptionKey = Settings.Setting("FaceAzureSubscriptionKey");
                    FacialRecognition.setDatacentre = Settings.Setting("FacialRecognitionLocation");
                    Person_Face.CheckandCreatePersonGroup(this.StartFaceDetectConfig);
                }

                // Focus is set in Loaded because controls cannot take keyboard focus before the
                // window is loaded.
                this.Loaded += (sender, e) =>
                {
                    txtPerson_ID.Focus();
                };
            }
            catch (Exception ex)
            {
                Interfaces.ErrorMessageBox.Show(ex, this.GetType().FullName, "Window.Load");
                Log.Exception(CurrentUser, ex);
            }
        }

        /// <summary>
        /// Makes sure a database connection and a valid site GUID exist, in three steps. First, if
        /// the site setting is missing or not a GUID while a connection is present, and the site
        /// list has exactly one row, that row's ID is saved as the site. Second, missing connection
        /// details are loaded from settings. Third, if the data source or site is still unusable,
        /// the connection setup dialog is shown, and cancelling it closes this window.
        /// </summary>
        private void SetupConnectionString()
        {
            if (
                Database_Connection.SQLConnection == null
                || string.IsNullOrEmpty(Database_Connection.ConnectionString)
                || Properties.Settings.Default.Site == null
                || string.IsNullOrEmpty(Properties.Settings.Default.Site)
                || Guid.TryParse(Properties.Settings.Default.Site, out var temp) == false
                )
            {
                if (
                    string.IsNullOrEmpty(Properties.Settings.Default.Site)
                    || Guid.TryParse(Properties.Settings.Default.Site, out var temp1) == false
                    )
                {
                    if (
                        Database_Connection.SQLConnection != null 
                        && string.IsNullOrEmpty(Database_Connection.ConnectionString) == false
                        )
                    {
                        DataTable dt = Site.List();
                        // Only a single site can be chosen without asking. With zero rows or two
                        // or more rows the setting stays empty, and the setup dialog below is
                        // shown.
                        if (dt.Rows.Count == 1)
                        {
                            Properties.Settings.Default.Site = dt.Rows[0]["ID"].ToString();
                            Properties.Settings.Default.Save();
                        }
                    }
                }

                //Make sure connection details exist.
                if (Database_Connection.SQLConnection == null || string.IsNullOrEmpty(Database_Connection.ConnectionString))
                {
                    ConnectionStringBuilder.LoadFromSettings();
                }

                //Check for site settings
                if (
                    string.IsNullOrWhiteSpace(Database_Connection.SQLConnection.DataSource)
                    || Properties.Settings.Default.Site == null
                    || string.IsNullOrEmpty(Properties.Settings.Default.Site)
                    || Guid.TryParse(Properties.Settings.Default.Site, out var temp2) == false
                    )
                {
                    //Setup the connection details.
                    winConnectionSetup frmSetup = new winConnectionSetup();
                    var result = frmSetup.ShowDialog();
                    // ShowDialog returns a nullable bool, so only an explicit false (cancel)
                    // closes the window; a null result continues.
                    if (result == false)
                    {
                        this.Close();
                        return;
                    }
                }
            }
        }
        #endregion

        /// <summary>
        /// Restores the short delay as the default for the next cycle. Stopping first prevents the
        /// auto-resetting timer from firing again.
        /// </summary>
        private void timClearUI_Elapsed(object source, ElapsedEventArgs e)
        {
            try
            {
                timClearUI.Stop();
                timClearUI.Interval = timer_Success_Message_Delay;
                // Elapsed runs off the UI thread, so the clear routine is marshalled onto the
                // window's dispatcher before it touches controls.
                this.Dispatcher.Invoke(() =>
                {
                    btnClock_Clear_Click(timClearUI, null);
                }
                );
            }
            catch (Exception never)
            {
                var abc = never.Message;
            }
        }

        /// <summary>
        /// Enter ends an ID entry, typed or sent by a card scanner. Other keys are left to the text
        /// box.
        /// </summary>
        private void txtPerson_ID_KeyDown(object sender, KeyEventArgs e)
        {
            try
            {
                if (e.Key == Key.Return)
                {
                    // An empty Enter, such as an extra return from a card scan, just resets the
                    // screen.
                    if (string.IsNullOrEmpty(txtPerson_ID.Text))
                    {
                        //No ID added, may have been returns from card scan.
                        // Clear UI and start again
                        btnClock_Clear_Click(sender, null);
                        grPerson_Status.Visibility = Visibility.Collapsed;
                        return;
                    }
                    
                    // The entered text is looked up as a person ID. A null person or an empty GUID
                    // means no match, and the screen is reset without a message.
                    logicPerson = new Logic.Person(txtPerson_ID.Text);
                    if (logicPerson.Person_ == null || logicPerson.Person_.ID == Guid.Empty)
                    {
                        btnClock_Clear_Click(sender, null);
                        return;
                    }

                    ValidPersonFound(logicPerson);

                }
            }
            catch (Exception ex)
            {
                Interfaces.ErrorMessageBox.Show(ex, this.GetType().FullName, "Window.txtPerson_ID_KeyDown");
                Log.Exception(CurrentUser, ex);
            }
        }

        /// <summary>
        /// Shows the found person and arms the action buttons. The ID box is disabled so another
        /// scan cannot replace the person until the screen is cleared.
        /// </summary>
        private void ValidPersonFound(Logic.Person person)
        {
            try
            {
                txtPerson_ID.IsEnabled = false;

                lblPerson_Name.Text = person.Person_.FirstName + " " + person.Person_.Surname;

                Logic.Clocking.Clocking_Status cs = Logic.Clocking.CurrentStatus(person.Person_);

                string dbStatus;
                string dbDateTime;

                // A status date of DateTime.MinValue is treated as never clocked. The status word
                // then becomes "Never" with an empty time.
                if (cs.Date == DateTime.MinValue)
                {
                    dbStatus = Localisation.Strings.Never;
                    dbDateTime = string.Empty;
                    imgPersonFace.Source = null;
                }
                else
                {
                    dbStatus = cs.Status == Logic.Clocking.Status.In ? Localisation.Strings.In : Localisation.Strings.Out;

                    dbDateTime = $"{cs.Date.ToLongDateString()} {cs.Date.ToLongTimeString()}";
                }

                if (person.Person_.Photo != null)
                {
                    // The photo bytes are decoded through a MemoryStream. If the bytes are not a
                    // valid image, EndInit throws and the catch below reports it.
                    BitmapImage myBitmapImage = new BitmapImage();
                    myBitmapImage.BeginInit();
                    myBitmapImage.StreamSource = new MemoryStream(person.Person_.Photo);
                    myBitmapImage.EndInit();
                    imgPersonFace.Source = myBitmapImage;
                }
                else
                {
                    imgPersonFace.Source = null;
                }

                // The production line button only appears when the setting equals "True" ignoring
                // case, so "true" and "TRUE" both enable it. The task button is shown for every
                // found person.
                if (Settings.Setting("TandA_ProductionLineMode").ToUpper() == Boolean.TrueString.ToUpper())
                {
                    btnProductionLine_Select.Visibility = Visibility.Visible;
                }
                btnSetTask.Visibility = Visibility.Visible;

                if (Properties.Settings.Default.ShowLastClockedTime)
                {
                    // Both format strings receive the same three arguments: status word, date-time
                    // text and full name. The ShowLastClockedTime setting only chooses which
                    // template lays them out.
                    lblPerson_Status.Text = $"{string.Format(Localisation.Strings.PersonFoundStatus_WithTime, dbStatus, dbDateTime, person.Person_.FirstName + " " + person.Person_.Surname)}";
                }
                else
                {
                    lblPerson_Status.Text = $"{string.Format(Localisation.Strings.PersonFoundStatus, dbStatus, dbDateTime, person.Person_.FirstName + " " + person.Person_.Surname)}";
                }
                grPerson_Status.Visibility = Visibility.Visible;

                // The long delay gives the person 10 s to choose an action before the screen
                // clears.
                timClearUI.Interval = timer_Fail_Message_Delay;
                timClearUI.Start();
            }
            catch (Exception ex)
            {
                Interfaces.ErrorMessageBox.Show(ex, this.GetType().FullName, "ValidPersonFound");
                Log.Exception(CurrentUser, ex);
            }
        }

        private void txtPerson_ID_LostKeyboardFocus(object sender, KeyboardFocusChangedEventArgs e)
        {
            // Forces focus back to the ID box whenever it leaves, so scanner input always lands
            // there.
            txtPerson_ID.Focus();
        }

        private void btnClock_In_Click(object sender, RoutedEventArgs e)
        {
            try
            {
                // Without a found person nothing can be clocked, so the screen is reset. The timer
                // is still started after either branch.
                if (logicPerson == null || logicPerson.Person_ == null)
                {
                    btnClock_Clear_Click(sender, null);
                }
                else
                {
                    // The clocking is recorded under the window's current user at the configured
                    // site. Update_UI then chooses the message and the clear delay.
                    Logic.Clocking clock = new Logic.Clocking(CurrentUser);
                    Logic.Clocking.Clocking_Status result = clock.Clock_In(logicPerson.Person_, Site);
                    Update_UI(result, logicPerson.Person_);
                }
                timClearUI.Start();
            }
            catch (Exception ex)
            {
                Interfaces.ErrorMessageBox.Show(ex, this.GetType().FullName, "Window.btnClock_In_Click");
                Log.Exception(CurrentUser, ex);
            }
        }

        /// <summary>
        /// On success this shows a short confirmation. On failure it loads the person's attendance
        /// record so the message can explain the current state.
        /// </summary>
        public void Update_UI(Logic.Clocking.Clocking_Status Status, DalviTra.Person Person)
        {
            try
            {
                if (Status.Success == true)
                {
                    SuccessClockingMessage(Status);
                    return;
                }

                //Failed - get status to see what is going on.
                Time_of_Attendance_Clocking toac = new Time_of_Attendance_Clocking(Person);
                FailedClockingMessage(Status, toac);
            }
            catch (Exception ex)
            {
                Interfaces.ErrorMessageBox.Show(ex, this.GetType().FullName, "Window.Update_UI");
                Log.Exception(CurrentUser, ex);
            }
        }

        private void SuccessClockingMessage(Logic.Clocking.Clocking_Status Status)
        {
            // Success switches the pending clear to the 2 s delay. Setting Interval on a running
            // System.Timers.Timer restarts its count.
            timClearUI.Interval = timer_Success_Message_Delay;
            if (Status.Status == Logic.Clocking.Status.In)
            {
                lblPerson_Status.Text = Localisation.Strings.Clocked_in_Successfully;
                return;
            }
            //Was Out
            lblPerson_Status.Text = Localisation.Strings.Clocked_out_Successfully;
        }

        /// <summary>
        /// Builds the failure text from the person's clocking record, in this order. An empty ID
        /// means they never clocked. A clock-out time later than DateTime.MinValue means they are
        /// already out, and the out time is shown. Otherwise they are still in, and the in time is
        /// shown.
        /// </summary>
        private void FailedClockingMessage(Logic.Clocking.Clocking_Status Status, Time_of_Attendance_Clocking Clocking)
        {
            timClearUI.Interval = timer_Fail_Message_Delay;
            if (Clocking.ID == Guid.Empty)
            {
                //Never clocked
                lblPerson_Status.Text = string.Format(Localisation.Strings.Clocking_Failed, Localisation.Strings.Never, string.Empty, Status.Person.FirstName + " " + Status.Person.Surname);
                return;
            }
            if (Clocking.Clocked_Out > DateTime.MinValue)
            {
                //Already Out
                lblPerson_Status.Text = string.Format(Localisation.Strings.Clocking_Failed, Localisation.Strings.Out, $"{Clocking.Clocked_Out.ToLongDateString()} {Clocking.Clocked_Out.ToLongTimeString()}", Status.Person.FirstName + " " + Status.Person.Surname);
                return;
            }
            //Already In
            lblPerson_Status.Text = string.Format(Localisation.Strings.Clocking_Failed, Localisation.Strings.In, $"{Clocking.Clocked_In.ToLongDateString()} {Clocking.Clocked_In.ToLongTimeString()}", Status.Person.FirstName + " " + Status.Person.Surname);
        }

        /// <summary>
        /// Returns the screen to its idle state: empty and enabled ID box with focus, hidden
        /// status, action buttons and pick lists, stopped timer and no current person. It is also
        /// called with a null event argument by the timer and by handlers that find no person.
        /// </summary>
        private void btnClock_Clear_Click(object sender, RoutedEventArgs e)
        {
            try
            {
                imgPersonFace.Source = null;
                txtPerson_ID.Text = string.Empty;
                txtPerson_ID.IsEnabled = true;
                txtPerson_ID.Focus();
                grPerson_Status.Visibility = Visibility.Collapsed;

                btnProductionLine_Select.Visibility = Visibility.Collapsed;
                btnSetTask.Visibility = Visibility.Collapsed;

                // The timer may not exist if construction stopped before creating it.
                if (timClearUI != null)
                {
                    timClearUI.Stop();
                }
                logicPerson = null;

                gridProductionLine.Visibility = Visibility.Collapsed;
                gridIndirectTasks.Visibility = Visibility.Collapsed;
            }
            catch (Exception ex)
            {
                Interfaces.ErrorMessageBox.Show(ex, this.GetType().FullName, "Window.btnClock_Clear_Click");
                Log.Exception(CurrentUser, ex);
            }
        }

        /// <summary>
        /// Mirrors btnClock_In_Click but records a clock-out; the message and delay come from
        /// Update_UI.
        /// </summary>
        private void btnClock_Out_Click(object sender, RoutedEventArgs e)
        {
            try
            {
                if (logicPerson == null || logicPerson.Person_ == null)
                {
                    btnClock_Clear_Click(sender, null);
                }
                else
                {
                    Logic.Clocking clock = new Logic.Clocking(CurrentUser);
                    Logic.Clocking.Clocking_Status result = clock.Clock_Out(logicPerson.Person_, Site);
                    Update_UI(result, logicPerson.Person_);
                }
                timClearUI.Start();
            }
            catch (Exception ex)
            {
                Interfaces.ErrorMessageBox.Show(ex, this.GetType().FullName, "Window.btnClock_Out_Click");
                Log.Exception(CurrentUser, ex);
            }
        }

        private void imgEldadexLogo_MouseDown(object sender, MouseButtonEventArgs e)
        {
            try
            {
                // Only a right-click on the logo, followed by a correct admin code, closes the
                // kiosk window.
                if (e.RightButton == MouseButtonState.Pressed)
                {
                    //Check Access
                    if (AdminAccess())
                    {
                        this.Close();
                    }
                }
            }
            catch (Exception ex)
            {
                Interfaces.ErrorMessageBox.Show(ex, this.GetType().FullName, "Window.imgEldadexLogo_MouseDown");
                Log.Exception(CurrentUser, ex);
            }
        }

        /// <summary>
        /// Shows a numeric pad and grants access only when its value, as text, equals today's local
        /// date formatted yyyyMMdd. Cancelling the pad returns false. Any exception is rethrown
        /// with the method name appended, for the calling handler's catch to report.
        /// </summary>
        protected bool AdminAccess()
        {
            try
            {
                //Get Admin Password
                Interfaces.kbdNumberPad kbdProxyAccess = new Interfaces.kbdNumberPad();

                if (kbdProxyAccess.ShowDialog(Localisation.Strings.AdminPassword,0) != System.Windows.Forms.DialogResult.OK)
                {
                    return false;
                }

                if (kbdProxyAccess.Value.ToString() == DateTime.Now.ToString("yyyyMMdd"))
                {
                    return true;
                }
                return false;
            }
            catch (Exception ex)
            {
                throw new Exception($"{ex.Message}{Environment.NewLine}{"{AdminAccess}"}", ex);
            }
        }

        private void imgConnectionSettings_MouseDown(object sender, MouseButtonEventArgs e)
        {
            try
            {
                // A left-click plus a correct admin code opens the connection setup dialog as a
                // modal child of this window.
                if (e.LeftButton == MouseButtonState.Pressed)
                {
                    //Check Access
                    if (AdminAccess())
                    {
                        winConnectionSetup winConnectionSetup = new winConnectionSetup();
                        winConnectionSetup.Owner = this;
                        winConnectionSetup.ShowDialog();
                    }
                }
            }
            catch (Exception ex)
            {
                Interfaces.ErrorMessageBox.Show(ex, this.GetType().FullName, "Window.imgConnectionSettings_MouseDown");
                Log.Exception(CurrentUser, ex);
            }
        }

        /// <summary>
        /// Public flag that other code can read to learn that this window has begun closing; it is
        /// set before the base closing logic runs.
        /// </summary>
        public bool Closed = false;
        protected override void OnClosing(CancelEventArgs e)
        {
            try
            {
                Closed = true;

                base.OnClosing(e);
            }
            catch (Exception ex)
            {
                Interfaces.ErrorMessageBox.Show(ex, this.GetType().FullName, "Window.btnSetTask_Click");
                Log.Exception(CurrentUser, ex);
            }
        }


        #region Facial Recognition

        //Use Facial Detection
        private async void btnCamera_Click(object sender, RoutedEventArgs e)
        {
            // The camera window's ShowDialog returns a string. "NOT_FOUND" means no face was
            // detected in the capture time, an empty string means no result, and anything else is
            // a face key.
            winCameraCapture winCamera = new winCameraCapture();
            winCamera.Owner = this;
            var result = winCamera.ShowDialog();
            if (result == "NOT_FOUND")
            {
                //No Face Detected within Capture time limit
                PersonNotFound();
            }
            else if (result == string.Empty)
            {
                //No Face Detected within timeframe
                txtPerson_ID.Text = string.Empty;
            }
            else
            {
                txtPerson_ID.Text = Localisation.Strings.Face_Detected;

                // The face key is looked up as a person ID of type Face; an empty GUID means no
                // person holds that key.
                DalviTra.Person person = new DalviTra.Person(result, DalviTra.Person.IDType.Face);
                if (person.ID == Guid.Empty)
                {
                    //Face Key not found - Trigger removal of face key in people collection
                    if (result != string.Empty)
                    {
                        // A key with no matching person is deleted from the "consuspeople" person
                        // group. The group is then retrained so the same face stops matching.
                        await FacialRecognition.DeletePerson(result, "consuspeople");
                        await FacialRecognition.TrainPersonGroup("consuspeople");
                    }

                    PersonNotFound();
                }
                else
                {
                    // A matched face goes down the same path as a typed ID, so the rest of the
                    // flow is identical.
                    logicPerson = new Logic.Person(person);
                    this.ValidPersonFound(logicPerson);
                }
            }

            if (Debugger.IsAttached)
            {
                // While debugging, the camera's face-scan count is prefixed to the ID box text.
                txtPerson_ID.Text = $"{winCamera.FaceScans} | {txtPerson_ID.Text}";
            }
        }

        /// <summary>
        /// Shows the not-detected text and locks the ID box. The screen clears itself after the 10
        /// s fail delay.
        /// </summary>
        private void PersonNotFound()
        {
            txtPerson_ID.Text = Localisation.Strings.Face_Not_Detected;
            txtPerson_ID.IsEnabled = false;

            timClearUI.Interval = timer_Fail_Message_Delay;
            timClearUI.Start();
        }

        /// <summary>
        /// Callback given to CheckandCreatePersonGroup. It shows the camera button and makes the ID
        /// box read-only so it only displays face results.
        /// </summary>
        private void StartFaceDetectConfig(string personGroup)
        {
            try
            {
                btnCamera.Visibility = Visibility.Visible;
                txtPerson_ID.IsReadOnly = true;
                txtPerson_ID.FontSize = 20;
            }
            catch (Exception ex)
            {
                Interfaces.ErrorMessageBox.Show(ex, this.GetType().FullName, "Window.StartFaceDetectConfig");
                Log.Exception(CurrentUser, ex);
            }
        }
        #endregion

        #region Indirect Tasks

        /// <summary>
        /// Fills the task list afresh on each open, with display name as content and ID string as
        /// tag. The panel opens even when no tasks are returned, and restarting the timer gives the
        /// full interval to choose.
        /// </summary>
        private void btnSetTask_Click(object sender, RoutedEventArgs e)
        {
            try
            {
                lstIndirectTasks.Items.Clear();
                
                var dataTable = Labour_Indirect_Tasks.List(true, null);
                if (dataTable != null && dataTable.Rows.Count > 0)
                {
                    foreach (System.Data.DataRow dr in dataTable.Rows)
                    {
                        ListBoxItem lbi = new ListBoxItem();
                        lbi.Content = dr["Name"];
                        lbi.Tag = dr["ID"].ToString();
                        lbi.FontSize = 24;
                        lstIndirectTasks.Items.Add(lbi);
                    }
                }
                gridIndirectTasks.Visibility = Visibility.Visible;
                timClearUI.Stop();
                timClearUI.Start();
            }
            catch (Exception ex)
            {
                Interfaces.ErrorMessageBox.Show(ex, this.GetType().FullName, "Window.btnSetTask_Click");
                Log.Exception(CurrentUser, ex);
            }
        }

        private void BtnIndirectTasks_Cancel_Click(object sender, RoutedEventArgs e)
        {
            gridIndirectTasks.Visibility = Visibility.Collapsed;
        }

        private void btnIndirectTasks_Save_Click(object sender, RoutedEventArgs e)
        {
            try
            {
                // With no item selected, selectedLBI is null, and the resulting exception is
                // reported by the catch block.
                ListBoxItem selectedLBI = (ListBoxItem)lstIndirectTasks.SelectedItem;
                // The task record starts now for the current person, with the task GUID parsed
                // back from the item's tag, and is saved under the window's current user.
                Person_Time_Of_Attendance_Indirect_Tasks ptoait = new Person_Time_Of_Attendance_Indirect_Tasks();
                ptoait.ClockedIn = DalviTra.WELTERA_Functions.CurrentDateTime();
                ptoait.Person = this.logicPerson.Person_.ID;
                ptoait.Task = Guid.Parse(selectedLBI.Tag.ToString());
                ptoait.Save(CurrentUser);

                // The name label is rewritten to show the assignment, and the status shows clocked
                // in. The pending clear timer still clears both.
                this.lblPerson_Name.Text = $"{logicPerson.Person_.FirstName} {logicPerson.Person_.Surname} {Localisation.Strings.AssignedTo} {selectedLBI.Content.ToString()}";
                this.lblPerson_Status.Text = Localisation.Strings.Clocked_In;
                this.gridIndirectTasks.Visibility = Visibility.Collapsed;
            }
            catch (Exception ex)
            {
                Interfaces.ErrorMessageBox.Show(ex, this.GetType().FullName, "Window.btnIndirectTasks_Save_Click");
                Log.Exception(CurrentUser, ex);
            }
        }

        #endregion Indirect Tasks

        #region Production Lines

        /// <summary>
        /// Unlike the task list, this panel and the timer restart only happen when at least one
        /// production line is returned.
        /// </summary>
        private void BtnProductionLine_Select_Click(object sender, RoutedEventArgs e)
        {
            try
            {
                lstProductionLine.Items.Clear();

                DataTable dataTable = Production_Line.List(true, null);
                if (dataTable != null && dataTable.Rows.Count > 0)
                {
                    foreach (System.Data.DataRow dr in dataTable.Rows)
                    {
                        ListBoxItem lbi = new ListBoxItem();
                        lbi.Content = dr["Name"];
                        lbi.Tag = dr["ID"].ToString();
                        lbi.FontSize = 24;
                        lstProductionLine.Items.Add(lbi);
                    }

                    gridProductionLine.Visibility = Visibility.Visible;
                    timClearUI.Stop();
                    timClearUI.Start();
                }
            }
            catch (Exception ex)
            {
                Interfaces.ErrorMessageBox.Show(ex, this.GetType().FullName, "Window.StartFaceDetectConfig");
                Log.Exception(CurrentUser, ex);
            }
        }

        private void btnProductionLine_Save_Click(object sender, RoutedEventArgs e)
        {
            try
            {   //Assumption is that the list will only contain Production_Lines that the person can be allocated to.
                // One timestamp serves as both LastModified and StartDate so the two match. The
                // allocation is entered and saved under a fixed user account, not CurrentUser.
                DateTime now = DalviTra.WELTERA_Functions.CurrentDateTime();
                User user = new User("admin.strator");
                ListBoxItem selectedLBI = (ListBoxItem)lstProductionLine.SelectedItem;

                Production_Line_Person_Allocations pPlpa = new Production_Line_Person_Allocations();
                pPlpa.Action = Production_Line_Person_Allocations.ModeType.Add;
                pPlpa.LastModified = now;
                pPlpa.StartDate = now;
                pPlpa.EnteredBy = user.ID;
                pPlpa.Person = this.logicPerson.Person_.ID;
                pPlpa.ProductionLine = Guid.Parse(selectedLBI.Tag.ToString());
                // The window is passed to Save along with the user; what Save does with it is
                // decided in Save.
                pPlpa.Save(user, this);

                gridProductionLine.Visibility = Visibility.Collapsed;
                this.lblPerson_Name.Text = $"{logicPerson.Person_.FirstName} {logicPerson.Person_.Surname} {Localisation.Strings.AssignedTo} {selectedLBI.Content.ToString()}";
            }
            catch (Exception ex)
            {
                Interfaces.ErrorMessageBox.Show(ex, this.GetType().FullName, "Window.btnSetProductionLine_Click");
                Log.Exception(CurrentUser, ex);
            }
        }

        private void BtnProductionLine_Cancel_Click(object sender, RoutedEventArgs e)
        {
            gridProductionLine.Visibility = Visibility.Collapsed;
        }
        #endregion Production lines

        #region Common Scroll (ListBox) functions
        /// <summary>
        /// Shared by the scroll-up buttons. The button's Tag must equal a list box name, ignoring
        /// case, to pick the list, and an unmatched tag does nothing. Each scroll restarts the
        /// clear timer so browsing keeps the panel open.
        /// </summary>
        private void btnListBoxScrollUp_Click(object sender, RoutedEventArgs e)
        {
            try
            {
                string controlTag = ((Button)sender).Tag.ToString().ToUpper();
                ListBox FoundListBox;
                if (controlTag == lstProductionLine.Name.ToUpper())
                {
                    FoundListBox = lstProductionLine;
                }
                else if (controlTag == lstIndirectTasks.Name.ToUpper())
                {
                    FoundListBox = lstIndirectTasks;
                }
                else
                {
                    return;
                }

                // The ListBox's internal ScrollViewer is located by the helper. If none is found
                // the scroll is skipped, but the timer is still restarted.
                ScrollViewer sv = (ScrollViewer)HelperFunctions.GetScrollViewer(FoundListBox);
                if (sv != null)
                {
                    sv.LineUp();
                }
                timClearUI.Stop();
                timClearUI.Start();
            }
            catch (Exception ex)
            {
                Interfaces.ErrorMessageBox.Show(ex, this.GetType().FullName, "Window.btnListBoxScrollUp_Click");
                Log.Exception(CurrentUser, ex);
            }
        }

        /// <summary>
        /// Same tag matching as btnListBoxScrollUp_Click, but it moves the found list down one
        /// line.
        /// </summary>
        private void btnListBoxDown_Click(object sender, RoutedEventArgs e)
        {
            try
            {
                string controlTag = ((Button)sender).Tag.ToString().ToUpper();
                ListBox FoundListBox;
                if (controlTag == lstProductionLine.Name.ToUpper())
                {
                    FoundListBox = lstProductionLine;
                }
                else if (controlTag == lstIndirectTasks.Name.ToUpper())
                {
                    FoundListBox = lstIndirectTasks;
                }
                else
                {
                    return;
                }

                ScrollViewer sv = (ScrollViewer)HelperFunctions.GetScrollViewer(FoundListBox);
                if (sv != null)
                {
                    sv.LineDown();
                }
                // Stop then Start restarts the countdown from the full current interval.
                timClearUI.Stop();
                timClearUI.Start();
            }
            catch (Exception ex)
            {
                Interfaces.ErrorMessageBox.Show(ex, this.GetType().FullName, "Window.btnListBoxDown_Click");
                Log.Exception(CurrentUser, ex);
            }
        }
        #endregion
    }
}
