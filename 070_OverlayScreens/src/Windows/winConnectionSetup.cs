/*
 * Lets an administrator enter SQL Server connection details on a touch screen and pick a
 * production line, storing both in the application settings. On load, Grid_Loaded fills the fields
 * from saved settings or from an existing connection, refreshes the Windows-authentication toggle,
 * and quietly tries to list production lines. Saving takes two clicks. The first btnSave_Click
 * builds and applies the connection string, saves the credentials and loads the production-line
 * list, revealing its panel. The second stores the chosen line and closes with a true result. Text
 * fields are filled through a pop-up on-screen keyboard.
 */
using System;

namespace Overlay_Screens.Windows
{
    public partial class winConnectionSetup : System.Windows.Window
    {
        /// <summary>
        /// User passed to the error log; it stays null until the first btnSave_Click has applied a
        /// connection, so errors before then are logged with no user.
        /// </summary>
        private DalviTra.User CurrentUser;

        public winConnectionSetup()
        {
            InitializeComponent();
            // The production-line panel starts hidden; btnSave_Click uses its visibility to tell
            // the connection step from the line-selection step.
            grdOtherSelection.Visibility = System.Windows.Visibility.Collapsed;
        }

        /// <summary>
        /// Sets the owner before showing the window modally, so the dialog is tied to the calling
        /// window.
        /// </summary>
        public Nullable<bool> ShowDialog(System.Windows.Window Owner_)
        {
            this.Owner = Owner_;
            return base.ShowDialog();
        }

        #region events

        private void btnWindowsAuth_Click(object sender, System.Windows.RoutedEventArgs e)
        {
            try
            {
                // The button's Tag holds the toggle state as the string TRUE or FALSE, compared
                // case-insensitively by upper-casing; a null Tag would throw here and be reported
                // below.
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
            catch (Exception ex)
            {
                Interfaces.ErrorMessageBox.Show(ex, this.GetType().ToString(), "Window.btnWindowsAuth_Click");
                DalviTra.Log.Exception(this.CurrentUser, ex);
            }
        }

        /// <summary>
        /// Makes the icon and the credential boxes match the Tag: with Windows authentication on,
        /// user name and password are disabled because the integrated login is used instead.
        /// </summary>
        protected void UpdateWindowsAuth()
        {
            try
            {
                if (btnWindowsAuth.Tag.ToString().ToUpper() == "TRUE")
                {
                    //Checked
                    btnWindowsAuth_Image.Source = new System.Windows.Media.Imaging.BitmapImage(new Uri("pack://siteoforigin:,,,/Resources/Images/notification_done.png"));
                    txtAuth_Password.IsEnabled = false;
                    txtAuth_Username.IsEnabled = false;
                }
                else
                {
                    //Unchecked
                    btnWindowsAuth_Image.Source = new System.Windows.Media.Imaging.BitmapImage(new Uri("pack://siteoforigin:,,,/Resources/Images/notification_error.png", UriKind.Absolute));
                    txtAuth_Password.IsEnabled = true;
                    txtAuth_Username.IsEnabled = true;
                }
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + System.Environment.NewLine + "Windows.winConnectionSetup.UpdateWindowsAuth", ex);
            }
        }

        private void btnSave_Click(object sender, System.Windows.RoutedEventArgs e)
        {
            try
            {
                // Builds the connection string from the form and applies it globally before
                // anything is saved, so the production-line list loaded below already queries the
                // new database.
                System.Data.SqlClient.SqlConnectionStringBuilder stringBuilder = new System.Data.SqlClient.SqlConnectionStringBuilder();
                stringBuilder.DataSource = txtConnection_Server.Text;
                stringBuilder.InitialCatalog = txtConnection_Database.Text;
                // bool.Parse accepts TRUE or FALSE; any other Tag text throws and the whole save
                // is abandoned with an error message.
                stringBuilder.IntegratedSecurity = bool.Parse(btnWindowsAuth.Tag.ToString().ToUpper());
                // SQL credentials go into the string only when integrated security is off.
                if (!stringBuilder.IntegratedSecurity)
                {
                    stringBuilder.UserID = txtAuth_Username.Text;
                    stringBuilder.Password = txtAuth_Password.Password;
                }
                stringBuilder.Encrypt = true; //The intranet doesn't support trusted connections.
                stringBuilder.TrustServerCertificate = true;  //So we need to ignore security by accepting the server certificate without checking (Encrypt still works)
                DalviTra.Database_Connection.ConnectionString = stringBuilder.ConnectionString;
                //We're Ok... set results
                Properties.Settings.Default.SQLServer = txtConnection_Server.Text;
                Properties.Settings.Default.SQLDatabase = txtConnection_Database.Text;
                Properties.Settings.Default.SQLUsername = txtAuth_Username.Text;
                Properties.Settings.Default.SQLPassword = txtAuth_Password.Password;
                Properties.Settings.Default.SQLWindowsAuth = btnWindowsAuth.Tag.ToString();
                Properties.Settings.Default.Save();
                // From here on, errors are logged against this fixed user instead of null.
                CurrentUser = new DalviTra.User("Admin.strator");
                // A collapsed panel means this is the first successful save in this dialog: load
                // the lines and show the panel, leaving the dialog open for a second click.
                if (grdOtherSelection.Visibility == System.Windows.Visibility.Collapsed)
                {
                    //Just connected to the db for the first time... Load any other selection data
                    Load_Combos(false);
                    grdOtherSelection.Visibility = System.Windows.Visibility.Visible;
                }
                else
                {
                    //all data is valid.  Save the selected production line
                    Properties.Settings.Default.ProductionLine = cboProductionLine.SelectedValue.ToString();
                    Properties.Settings.Default.Save();
                    //Leave dlg
                    this.DialogResult = true;
                    this.Close();
                }
            }
            catch (Exception ex)
            {
                Interfaces.ErrorMessageBox.Show(ex, this.GetType().ToString(), "Window.btnSave_Click");
                DalviTra.Log.Exception(this.CurrentUser, ex);
            }
        }

        private void btnCancel_Click(object sender, System.Windows.RoutedEventArgs e)
        {
            // Setting DialogResult on a window shown modally closes it, and ShowDialog then
            // returns false.
            this.DialogResult = false;
        }


        /// <summary>
        /// Shared handler for text boxes: shows the keyboard and replaces the text only when a
        /// non-blank value was submitted, so cancelling or submitting spaces keeps the old text.
        /// </summary>
        private void TextBox_MouseDown(object sender, System.Windows.Input.MouseButtonEventArgs e)
        {
            try
            {
                System.Windows.Controls.TextBox txtBox = (System.Windows.Controls.TextBox)sender;
                KeyboardResult result = PopupKeyboard(false);
                if (result.Submit)
                {
                    txtBox.Text = result.StringValue;
                }
            }
            catch (Exception ex)
            {
                Interfaces.ErrorMessageBox.Show(ex, this.GetType().ToString(), "Window.TextBox_MouseDown");
                DalviTra.Log.Exception(this.CurrentUser, ex);
            }
        }

        /// <summary>
        /// Carries the keyboard's text and whether the caller should apply it.
        /// </summary>
        protected struct KeyboardResult
        {
            public string StringValue;
            public bool Submit;
        }

        /// <summary>
        /// Opens the alphanumeric keyboard modally with an empty start value; Submit is true only
        /// for OK with text that is not null, empty or whitespace, otherwise StringValue stays
        /// empty.
        /// </summary>
        protected KeyboardResult PopupKeyboard(bool IsPassword)
        {
            try
            {
                KeyboardResult Results = new KeyboardResult();
                Results.StringValue = string.Empty;
                Results.Submit = false;
                Interfaces.kbdAlphaNumeric NumPad = new Interfaces.kbdAlphaNumeric();
                System.Windows.Forms.DialogResult result = NumPad.ShowDialog(string.Empty, IsPassword);
                if (result == System.Windows.Forms.DialogResult.OK)
                {
                    if (!string.IsNullOrWhiteSpace(NumPad.Value))
                    {
                        Results.StringValue = NumPad.Value;
                        Results.Submit = true;
                    }
                    else
                    {
                        Results.Submit = false;
                    }
                }
                else
                {
                    Results.Submit = false;
                }
                return Results;
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + System.Environment.NewLine + "Windows.winConnectionSetup.PopupKeyboard", ex);
            }
        }

        /// <summary>
        /// Same flow as TextBox_MouseDown, but a PasswordBox has to be filled through its Password
        /// property.
        /// </summary>
        private void txtAuth_Password_PreviewMouseDown(object sender, System.Windows.Input.MouseButtonEventArgs e)
        {
            try
            {
                KeyboardResult result = PopupKeyboard(false);
                if (result.Submit)
                {
                    txtAuth_Password.Password = result.StringValue;
                }
            }
            catch (Exception ex)
            {
                Interfaces.ErrorMessageBox.Show(ex, this.GetType().ToString(), "Window.txtAuth_Password_PreviewMouseDown");
                DalviTra.Log.Exception(this.CurrentUser, ex);
            }
        }

        /// <summary>
        /// Saved settings win: if a server name was stored, all fields and the toggle come from
        /// settings; otherwise, if a connection already exists, only its server and database are
        /// shown.
        /// </summary>
        private void Grid_Loaded(object sender, System.Windows.RoutedEventArgs e)
        {
            try
            {
                //Load last saved values from application config
                if (!string.IsNullOrEmpty(Properties.Settings.Default.SQLServer))
                {
                    txtConnection_Server.Text = Properties.Settings.Default.SQLServer;
                    txtConnection_Database.Text = Properties.Settings.Default.SQLDatabase;
                    txtAuth_Username.Text = Properties.Settings.Default.SQLUsername;
                    txtAuth_Password.Password = Properties.Settings.Default.SQLPassword;
                    btnWindowsAuth.Tag = Properties.Settings.Default.SQLWindowsAuth;
                }
                else if (DalviTra.Database_Connection.SQLConnection != null)
                {
                    txtConnection_Server.Text = DalviTra.Database_Connection.SQLConnection.DataSource;
                    txtConnection_Database.Text = DalviTra.Database_Connection.SQLConnection.Database;
                }
                // Runs even when nothing was loaded, so the icon and enabled boxes always reflect
                // the current Tag.
                UpdateWindowsAuth();
                // Errors are suppressed here because at first start there may be no working
                // connection yet.
                Load_Combos(true);
            }
            catch (Exception ex)
            {
                Interfaces.ErrorMessageBox.Show(ex, this.GetType().ToString(), "Window.Grid_Loaded");
                DalviTra.Log.Exception(this.CurrentUser, ex);
            }
        }

        /// <summary>
        /// Binds the production-line combo to the table from Production_Line.List with a
        /// placeholder row on top, showing Name and yielding ID as the selected value. When
        /// SupressError is true a failure leaves the combo as it was, with no message or log.
        /// </summary>
        protected void Load_Combos(bool SupressError)
        {
            try
            {
                System.Data.DataTable dtbl = DalviTra.Production_Line.List(true);
                System.Data.DataRow newrow = dtbl.NewRow();
                // The placeholder is inserted at index 0 and selected, so once loading succeeds
                // the combo always has a selection.
                newrow["ID"] = Guid.Empty;
                newrow["Name"] = "Please select a site";
                dtbl.Rows.InsertAt(newrow, 0);
                System.Windows.Data.Binding binding = new System.Windows.Data.Binding();
                binding.Source = dtbl;
                cboProductionLine.DisplayMemberPath = "Name";
                cboProductionLine.SelectedValuePath = "ID";
                cboProductionLine.SetBinding(System.Windows.Controls.ComboBox.ItemsSourceProperty, binding);
                cboProductionLine.SelectedIndex = 0;
            }
            catch (System.Exception ex)
            {
                if (!SupressError)
                {
                    Interfaces.ErrorMessageBox.Show(ex, this.GetType().ToString(), "Window.Load_Combos");
                    DalviTra.Log.Exception(this.CurrentUser, ex);
                }
            }
        }

        #endregion
    }
}
