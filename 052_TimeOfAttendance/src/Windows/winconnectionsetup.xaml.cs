/*
 * Two-step setup dialog. The first Save applies the typed server, database and login to the data
 * layer's connection string, stores them in the application settings, and then loads a data-layer
 * user as a connection test. If that test succeeds, a second panel appears with the site list and
 * display options. The second Save stores the chosen site and options and closes the dialog with
 * DialogResult true. The Windows-authentication toggle keeps its state as "TRUE" or "FALSE" text
 * in the button's Tag, which decides both whether the login boxes are enabled and what the
 * connection string contains. Text is entered through a pop-up on-screen keyboard.
 */
using System;
using System.Windows.Controls;
using DalviTra;
using System.Collections.Generic;
using System.Windows.Media.Imaging;

namespace TimeOfAttendance.Windows
{
    /// <summary>
    /// Interaction logic for winConnectionSetup.xaml
    /// </summary>
    public partial class winConnectionSetup : System.Windows.Window
    {
        /// <summary>
        /// Submit is true only when the on-screen keyboard was confirmed with non-blank text;
        /// otherwise StringValue stays empty.
        /// </summary>
        protected struct KeyboardResult
        {
            public string StringValue;
            public bool Submit;
        }

        /// <summary>
        /// Stays null until the first Save loads a user, so errors logged before then pass a null
        /// user to Log.Exception.
        /// </summary>
        private User CurrentUser;

        public winConnectionSetup()
        {
            InitializeComponent();
            // The site panel starts hidden; btnSave_Click uses this visibility to tell whether it
            // is on the connection step or the site step.
            grdOtherSelection.Visibility = System.Windows.Visibility.Collapsed;
        }

        /// <summary>
        /// Sets Owner before showing the window modally; the result is true only when the site step
        /// has saved.
        /// </summary>
        public bool? ShowDialog(System.Windows.Window Owner_)
        {
            Owner = Owner_;
            return base.ShowDialog();
        }

        private void btnWindowsAuth_Click(object sender, System.Windows.RoutedEventArgs e)
        {
            try
            {
                // The comparison is case-insensitive through ToUpper; any Tag other than "TRUE"
                // counts as off and flips to "TRUE".
                if (btnWindowsAuth.Tag.ToString().ToUpper() == "TRUE")
                {
                    btnWindowsAuth.Tag = "FALSE";
                }
                else
                {
                    btnWindowsAuth.Tag = "TRUE";
                }
                UpdateWindowsAuth();
            }
            catch (Exception Ex)
            {
                Interfaces.ErrorMessageBox.Show(Ex, "TimeOfAttendance.Windows.winConnectionSetup", "Window.btnWindowsAuth_Click");
                Log.Exception(CurrentUser, Ex);
            } 
       }

        /// <summary>
        /// Brings the icon and the login boxes into line with the Tag; under Windows authentication
        /// the username and password boxes are disabled, because btnSave_Click reads them only when
        /// integrated security is off.
        /// </summary>
        protected void UpdateWindowsAuth()
        {
            try
            {
                if (btnWindowsAuth.Tag.ToString().ToUpper() == "TRUE")
                {
                    // Both URIs are absolute pack URIs with siteoforigin, so the images are loaded
                    // from files beside the application rather than from embedded resources.
                    btnWindowsAuth_Image.Source = new BitmapImage(new Uri(@"pack://siteoforigin:,,,/Resources/Images/notification_done.png"));
                    txtAuth_Password.IsEnabled = false;
                    txtAuth_Username.IsEnabled = false;
                }
                else
                {
                    btnWindowsAuth_Image.Source = new BitmapImage(new Uri(@"pack://siteoforigin:,,,/Resources/Images/notification_error.png", UriKind.Absolute));
                    txtAuth_Password.IsEnabled = true;
                    txtAuth_Username.IsEnabled = true;
                }
            }
            catch (Exception Ex)
            {
                throw new Exception(Ex.Message + Environment.NewLine + @"Windows.winConnectionSetup.UpdateWindowsAuth", Ex);
            }
        }

        private void btnSave_Click(object sender, System.Windows.RoutedEventArgs e)
        {
            try
            {
                System.Data.SqlClient.SqlConnectionStringBuilder sqlconstr = new System.Data.SqlClient.SqlConnectionStringBuilder();
                sqlconstr.DataSource = txtConnection_Server.Text;
                sqlconstr.InitialCatalog = txtConnection_Database.Text;
                // bool.Parse accepts the upper-cased "TRUE" or "FALSE"; any other Tag text throws,
                // and the click ends in the error box before anything is applied or saved.
                sqlconstr.IntegratedSecurity = bool.Parse(btnWindowsAuth.Tag.ToString().ToUpper());
                if (sqlconstr.IntegratedSecurity == false)
                {
                    sqlconstr.UserID = txtAuth_Username.Text;
                    sqlconstr.Password = txtAuth_Password.Password;
                }
                sqlconstr.Encrypt = true;
                // The connection string goes live, and the settings are saved below, before the
                // user lookup tests the connection, so whatever was typed is kept even if that
                // test fails.
                DalviTra.Database_Connection.ConnectionString = sqlconstr.ConnectionString;

                Properties.Settings.Default.SQLServer = txtConnection_Server.Text;
                Properties.Settings.Default.SQLDatabase = txtConnection_Database.Text;
                // The username and password are stored even under Windows authentication, so they
                // reappear in the boxes the next time the window opens.
                Properties.Settings.Default.SQLUsername = txtAuth_Username.Text;
                Properties.Settings.Default.SQLPassword = txtAuth_Password.Password;
                // The Tag text is stored as it is; ConnectionStringBuilder.LoadFromSettings parses
                // it with bool.Parse on a later start.
                Properties.Settings.Default.SQLWindowsAuth = btnWindowsAuth.Tag.ToString();
                Properties.Settings.Default.Save();

                // Get a user to test connection
                CurrentUser = new DalviTra.User(@"Admin.strator");
                // switch grids
                if (grdOtherSelection.Visibility == System.Windows.Visibility.Collapsed)
                {
                    // Reached only when the user lookup above did not throw, so a failed
                    // connection test keeps this panel hidden and the step can be retried; errors
                    // from the site list are shown this time rather than suppressed.
                    Load_Combos(false);
                    chkFlipCamera.IsChecked = Properties.Settings.Default.FlipCameraY;
                    chkShowLastClockedTime.IsChecked = Properties.Settings.Default.ShowLastClockedTime;
                    grdOtherSelection.Visibility = System.Windows.Visibility.Visible;
                }
                else // ok - we're done!
                {
                    // Check some settings
                    System.Data.DataRowView drv = (System.Data.DataRowView)cboSite.SelectedValue;
                    // Row 0 is the placeholder that Load_Combos adds with Guid.Empty, so leaving
                    // it selected, or selecting nothing, keeps the dialog open with no message.
                    if (drv != null && new Guid(drv["ID"].ToString()) != Guid.Empty)
                    {
                        Properties.Settings.Default.Site = drv["ID"].ToString();
                        // IsChecked.Value throws InvalidOperationException if a checkbox is in its
                        // null, indeterminate state.
                        Properties.Settings.Default.FlipCameraY = chkFlipCamera.IsChecked.Value;
                        Properties.Settings.Default.ShowLastClockedTime = chkShowLastClockedTime.IsChecked.Value;
                        Properties.Settings.Default.Save();
                        DialogResult = true;
                        Close();
                    }
                }
                
            }
            catch (Exception Ex)
            {
                Interfaces.ErrorMessageBox.Show(Ex, "TimeOfAttendance.Windows.winConnectionSetup", "Window.btnSave_Click");
                Log.Exception(CurrentUser, Ex);
            }
        }

        private void btnCancel_Click(object sender, System.Windows.RoutedEventArgs e)
        {
            // Setting DialogResult on a modally shown window closes it, so ShowDialog returns
            // false.
            DialogResult = false;
        }

        /// <summary>
        /// Replaces the text of whichever text box raised the event, and only when the keyboard
        /// returns non-blank text; cancelling or submitting blank leaves the old text in place.
        /// </summary>
        private void TextBox_MouseDown(object sender, System.Windows.Input.MouseButtonEventArgs e)
        {
            try
            {
                System.Windows.Controls.TextBox txtBox = (System.Windows.Controls.TextBox)sender;
                KeyboardResult Result = PopupKeyboard(false);
                if (Result.Submit)
                {
                    txtBox.Text = Result.StringValue;
                }
            }
            catch (Exception Ex)
            {
                Interfaces.ErrorMessageBox.Show(Ex, "TimeOfAttendance.Windows.winConnectionSetup", "Window.TextBox_MouseDown");
                Log.Exception(CurrentUser, Ex);
            }
        }

        protected KeyboardResult PopupKeyboard(bool IsPassword)
        {
            try
            {
                KeyboardResult kbdResult = new KeyboardResult();
                kbdResult.StringValue = string.Empty;
                kbdResult.Submit = false;
                Interfaces.kbdAlphaNumeric kbdwindow = new Interfaces.kbdAlphaNumeric();
                // Both conditions must hold, so confirming a blank or whitespace entry counts as a
                // cancel and a field cannot be cleared through the keyboard.
                if (kbdwindow.ShowDialog(string.Empty, IsPassword) == System.Windows.Forms.DialogResult.OK && !string.IsNullOrWhiteSpace(kbdwindow.Value))
                {
                    kbdResult.StringValue = kbdwindow.Value;
                    kbdResult.Submit = true;
                }
                return kbdResult;
            }
            catch (Exception Ex)
            {
                throw new Exception(Ex.Message + Environment.NewLine + @"Windows.winConnectionSetup.PopupKeyboard", Ex);
            }
        }

        /// <summary>
        /// A PasswordBox has no Text property, so it has its own handler that writes Password and
        /// opens the keyboard in password mode.
        /// </summary>
        private void txtAuth_Password_PreviewMouseDown(object sender, System.Windows.Input.MouseButtonEventArgs e)
        {
            try
            {
                KeyboardResult Result = PopupKeyboard(true);
                if (Result.Submit)
                {
                    txtAuth_Password.Password = Result.StringValue;
                }
            }
            catch (Exception Ex)
            {
                Interfaces.ErrorMessageBox.Show(Ex, "TimeOfAttendance.Windows.winConnectionSetup", "Window.txtAuth_Password_PreviewMouseDown");
                Log.Exception(CurrentUser, Ex);
            }
        }


        /// <summary>
        /// Prefills the fields from the settings when a server was saved, otherwise from the data
        /// layer's current connection if there is one; it then syncs the authentication controls
        /// and loads the sites with errors suppressed, since the connection may not work yet.
        /// </summary>
        private void Grid_Loaded(object sender, System.Windows.RoutedEventArgs e)
        {
            try
            {
                if(!(string.IsNullOrEmpty(Properties.Settings.Default.SQLServer)))
                {
                    txtConnection_Server.Text = Properties.Settings.Default.SQLServer;
                    txtConnection_Database.Text = Properties.Settings.Default.SQLDatabase;
                    txtAuth_Username.Text = Properties.Settings.Default.SQLUsername;
                    txtAuth_Password.Password = Properties.Settings.Default.SQLPassword;
                    // The stored text becomes the Tag again, and UpdateWindowsAuth compares it
                    // case-insensitively.
                    btnWindowsAuth.Tag = Properties.Settings.Default.SQLWindowsAuth;

                }
                else if (DalviTra.Database_Connection.SQLConnection != null)
                {
                    txtConnection_Server.Text = DalviTra.Database_Connection.SQLConnection.DataSource;
                    txtConnection_Database.Text = DalviTra.Database_Connection.SQLConnection.Database;
                }
                UpdateWindowsAuth();
                Load_Combos(true);
            }
            catch (Exception Ex)
            {
                Interfaces.ErrorMessageBox.Show(Ex, "TimeOfAttendance.Windows.winConnectionSetup", "Window.Grid_Loaded");
                Log.Exception(CurrentUser, Ex);
            }
        }

        /// <summary>
        /// Fills cboSite from the site table with a placeholder row at the top; when SupressError
        /// is true, failures are swallowed without a message or log entry.
        /// </summary>
        protected void Load_Combos(bool SupressError)
        {
            try
            {
                // cboSite
                System.Data.DataTable dt = DalviTra.Site.List();
                System.Data.DataRow dr = dt.NewRow();
                // Guid.Empty marks the placeholder, and btnSave_Click refuses to save while it is
                // selected.
                dr["ID"] = Guid.Empty;
                dr["Name"] = "Please select a site";
                dt.Rows.InsertAt(dr, 0);
                System.Windows.Data.Binding bSite = new System.Windows.Data.Binding();
                bSite.Source = dt;
                this.cboSite.DisplayMemberPath = "Name";
                // Binding to the DataTable makes each item a DataRowView, which is why
                // btnSave_Click casts SelectedValue to DataRowView and reads its "ID" column.
                this.cboSite.SetBinding(System.Windows.Controls.ItemsControl.ItemsSourceProperty, bSite);
            }
            catch (Exception Ex)
            {
                if (!SupressError)
                {
                    Interfaces.ErrorMessageBox.Show(Ex, "TimeOfAttendance.Windows.winConnectionSetup", "Window.Load_Combos");
                    Log.Exception(CurrentUser, Ex);
                }
            }
        }
    }
}
