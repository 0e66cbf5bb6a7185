/*
 * Full-screen window that records an indirect task for a person. The person is identified by
 * typing or scanning a tag value and pressing Return, or by face capture through the camera
 * window; both routes go through ValidPersonFound, which reveals the task list and enables Save
 * only for a person whose record was found. Save stores a new indirect-task entry that starts now
 * and passes the person and the task name back through ClockingTaskResult from ShowDialog. Any key
 * pressed in the ID box hides the list and disables Save again until the next lookup. Closing
 * without saving needs a right-click on the logo and the admin code.
 */
using System;
using System.Windows;
using System.Windows.Controls;
namespace TimeOfAttendance.Windows
{
    /// <summary>
    /// Interaction logic for winTaskAssignment.xaml
    /// </summary>
    public partial class winTaskAssignment : Window
    {
        private DalviTra.User CurrentUser;
        private Logic.Person logicPerson;
        /// <summary>
        /// ShowDialog resets this value and btnSave_Click fills it before closing, so a window
        /// closed any other way returns TaskAssigned false with a null Person and Task.
        /// </summary>
        private ClockingTaskResult ReturnValue;
        public struct ClockingTaskResult
        {
            public DalviTra.Person Person;
            public string Task;
            public bool TaskAssigned;
        }

        /// <summary>
        /// With no parent the window becomes borderless and maximized; otherwise it copies the
        /// parent's style and state.
        /// </summary>
        public ClockingTaskResult ShowDialog(DalviTra.User User, Window Parent)
        {
            CurrentUser = User;
            if(Parent == null)
            {
                WindowStyle = WindowStyle.None;
                WindowState = WindowState.Maximized;
            }
            else
            {
                WindowStyle = Parent.WindowStyle;
                WindowState = Parent.WindowState;
            }
            ReturnValue = new ClockingTaskResult();
            base.ShowDialog();
            return ReturnValue;
        }

        /// <summary>
        /// Unlike ShowDialog, Show reads Parent without a null check, so Parent must not be null,
        /// and it does not reset ReturnValue.
        /// </summary>
        public void Show(DalviTra.User User, Window Parent)
        {
            CurrentUser = User;
            WindowStyle = Parent.WindowStyle;
            WindowState = Parent.WindowState;
            base.Show();
        }

        /// <summary>
        /// Runs before ShowDialog or Show sets CurrentUser, so errors here are logged with a null
        /// user.
        /// </summary>
        public winTaskAssignment()
        {
            InitializeComponent();
            try
            {
                System.Data.DataTable IndirectTasks = DalviTra.Labour_Indirect_Tasks.List(true);
                if (IndirectTasks != null && IndirectTasks.Rows.Count > 0)
                {
                    foreach (System.Data.DataRow Task in IndirectTasks.Rows)
                    {
                        ListBoxItem lstItem = new ListBoxItem();
                        lstItem.Content = Task["Name"];
                        // The task ID is stored as text; btnSave_Click turns it back into a Guid
                        // with new Guid.
                        lstItem.Tag = Task["ID"].ToString();
                        lstItem.FontSize = 24;
                        lstTasks.Items.Add(lstItem);
                    }
                }
                // Initial Setup
                txtPersonID.Focus();
                // The task list, the scroll buttons and Save stay hidden or disabled until
                // ValidPersonFound accepts a person.
                lstTasks.Visibility = Visibility.Hidden;
                grpScroll.Visibility = Visibility.Hidden;
                btnSave.IsEnabled = false;
            }
            catch (Exception Ex)
            {
                Interfaces.ErrorMessageBox.Show(Ex, "TimeOfAttendance.Windows.winTaskAssignment", "winTaskAssignment(New)");
                DalviTra.Log.Exception(CurrentUser, Ex);
            }
        }

        private void imgEldadexLogo_MouseDown(object sender, System.Windows.Input.MouseButtonEventArgs e)
        {
            try
            {
                // Closing requires both a right-button press and a correct admin code.
                if (e.RightButton == System.Windows.Input.MouseButtonState.Pressed && AdminAccess())
                {
                    Close();
                }
            }
            catch (Exception Ex)
            {
                Interfaces.ErrorMessageBox.Show(Ex, "TimeOfAttendance.Windows.winTaskAssignment", "Window.imgEldadexLogo_MouseDown");
                DalviTra.Log.Exception(CurrentUser, Ex);
            }
        }

        /// <summary>
        /// Accepts the number-pad entry only when its text equals the current local date formatted
        /// as yyyyMMdd; cancelling, or entering anything else, returns false.
        /// </summary>
        protected bool AdminAccess()
        {
            try
            {
                Interfaces.kbdNumberPad NumberPad = new Interfaces.kbdNumberPad();
                if (NumberPad.ShowDialog(TimeOfAttendance.Localisation.Strings.AdminPassword, 0) == System.Windows.Forms.DialogResult.OK)
                {
                    if (NumberPad.Value.ToString() == DateTime.Now.ToString("yyyyMMdd"))
                    {
                        return true;
                    }
                    return false;
                }
                return false;
            }
            catch (Exception Ex)
            {
                throw new Exception(Ex.Message + Environment.NewLine + "{AdminAccess}", Ex);
            }
        }

        /// <summary>
        /// KeyDown fires for every key, so each keystroke first hides the task list and disables
        /// Save; only Return then looks up the typed text as a tag value.
        /// </summary>
        private void txtPerson_ID_KeyDown(object sender, System.Windows.Input.KeyEventArgs e)
        {
            try
            {
                btnSave.IsEnabled = false;
                grpScroll.Visibility = Visibility.Hidden;
                lstTasks.Visibility = Visibility.Hidden;
                if (e.Key == System.Windows.Input.Key.Return)
                {
                    // Pressing Return on an empty box clears the current person and hides their
                    // details.
                    if (string.IsNullOrEmpty(txtPersonID.Text))
                    {
                        txtPersonID.Text = string.Empty;
                        logicPerson = null;
                        grpPersonInfo.Visibility = Visibility.Hidden;
                    }
                    else
                    {
                        // An unknown tag does not throw; it leaves Person_ null, which
                        // ValidPersonFound treats as not found and answers by clearing the box.
                        logicPerson = new Logic.Person(txtPersonID.Text);
                        ValidPersonFound(logicPerson);
                    }
                }
            }
            catch (Exception Ex)
            {
                Interfaces.ErrorMessageBox.Show(Ex, "TimeOfAttendance.Windows.winClocking", "Window.txtPerson_ID_KeyDown");
                DalviTra.Log.Exception(CurrentUser, Ex);
            }
        }

        private void btnSave_Click(object sender, RoutedEventArgs e)
        {
            try
            {
                // Nothing happens unless a person has been found and a task is selected.
                if (logicPerson != null && logicPerson.Person_ != null && lstTasks.SelectedItem != null)
                {
                    ListBoxItem lstItem = (ListBoxItem)lstTasks.SelectedItem;
                    DalviTra.Person_Time_Of_Attendance_Indirect_Tasks lItem = new DalviTra.Person_Time_Of_Attendance_Indirect_Tasks();
                    // The entry gets a start time, the person and the task ID; this window sets no
                    // end time.
                    lItem.ClockedIn = DalviTra.WELTERA_Functions.CurrentDateTime();
                    lItem.Person = logicPerson.Person_.ID;
                    lItem.Task = new Guid(lstItem.Tag.ToString());
                    lItem.Save(CurrentUser);
                    ReturnValue.Person = logicPerson.Person_;
                    ReturnValue.Task = lstItem.Content.ToString();
                    ReturnValue.TaskAssigned = true;
                    // Setting DialogResult closes the modal window, so ShowDialog returns the
                    // ReturnValue filled in just above.
                    DialogResult = true;
                }
            }
            catch (Exception Ex)
            {
                Interfaces.ErrorMessageBox.Show(Ex, "TimeOfAttendance.Windows.winTaskAssignment", "Window.btnSave_Click");
                DalviTra.Log.Exception(CurrentUser, Ex);
            }
        }

        private void btnScrollUp_Click(object sender, RoutedEventArgs e)
        {
            try
            {
                // Scrolls the ScrollViewer inside the ListBox template by one line; the lookup
                // returns null before the template is built, hence the null check.
                ScrollViewer scrollviewer = (ScrollViewer)Logic.HelperFunctions.GetScrollViewer(lstTasks);
                if (scrollviewer != null)
                {
                    scrollviewer.LineUp();
                }
            }
            catch (Exception Ex)
            {
                Interfaces.ErrorMessageBox.Show(Ex, "TimeOfAttendance.Windows.winTaskAssignment", "Window.btnScrollUp_Click");
                DalviTra.Log.Exception(CurrentUser, Ex);
            }
        }

        private void btnScrollDown_Click(object sender, RoutedEventArgs e)
        {
            try
            {
                ScrollViewer scrollviewer = (ScrollViewer)Logic.HelperFunctions.GetScrollViewer(lstTasks);
                if (scrollviewer != null)
                {
                    scrollviewer.LineDown();
                }
            }
            catch (Exception Ex)
            {
                Interfaces.ErrorMessageBox.Show(Ex, "TimeOfAttendance.Windows.winTaskAssignment", "Window.btnScrollDown_Click");
                DalviTra.Log.Exception(CurrentUser, Ex);
            }
        }

        private void btnCamera_Click(object sender, RoutedEventArgs e)
        {
            try
            {
                // The capture window's string result chooses the case: "NOT_FOUND" shows the
                // no-face message and locks the box, an empty string clears it, and anything else
                // is used as a face ID.
                winCameraCapture captureWin = new winCameraCapture();
                captureWin.Owner = this;
                string ID = captureWin.ShowDialog();
                if (ID == "NOT_FOUND")
                {
                    txtPersonID.Text = TimeOfAttendance.Localisation.Strings.Face_Not_Detected;
                    txtPersonID.IsEnabled = false;
                }
                else if (ID == string.Empty)
                {
                    txtPersonID.Text = string.Empty;
                }
                else
                {
                    txtPersonID.Text = TimeOfAttendance.Localisation.Strings.Face_Detected;
                    // Looks the person up by face ID; ValidPersonFound rejects a result whose ID
                    // is Guid.Empty.
                    DalviTra.Person person = new DalviTra.Person(ID, DalviTra.Person.IDType.Face);
                    logicPerson = new Logic.Person(person);
                    ValidPersonFound(logicPerson);
                }
            }
            catch (Exception Ex)
            {
                Interfaces.ErrorMessageBox.Show(Ex, "TimeOfAttendance.Windows.btnCamera_Click", "Window.btnCamera_Click");
                DalviTra.Log.Exception(CurrentUser, Ex);
            }
        }

        /// <summary>
        /// Decides whether a lookup succeeded: a null or missing person, or one whose ID is
        /// Guid.Empty, clears the box, photo and details; otherwise it shows the name and photo,
        /// locks the ID box and reveals the task list and Save.
        /// </summary>
        private void ValidPersonFound(Logic.Person Person)
        {
            try
            {
                if (Person == null || Person.Person_ == null || Person.Person_.ID == Guid.Empty)
                {
                    txtPersonID.Text = string.Empty;
                    logicPerson = null;
                    grpPersonInfo.Visibility = Visibility.Hidden;
                    imgPersonFace.Source = null;
                }
                else
                {
                    txtPersonID.IsEnabled = false;
                    lblPersonName.Content = string.Format(@"{0} {1}", Person.Person_.FirstName, Person.Person_.Surname);
                    grpPersonInfo.Visibility = Visibility.Visible;
                    if (Person.Person_.Photo != null)
                    {
                        System.Windows.Media.Imaging.BitmapImage image = new System.Windows.Media.Imaging.BitmapImage();
                        image.BeginInit();
                        // The stored photo bytes are decoded as an image through a MemoryStream
                        // over the array.
                        image.StreamSource = new System.IO.MemoryStream(Person.Person_.Photo);
                        image.EndInit();
                        imgPersonFace.Source = image;
                    }
                    else
                    {
                        imgPersonFace.Source = null;
                    }
                    btnSave.IsEnabled = true;
                    grpScroll.Visibility = Visibility.Visible;
                    lstTasks.Visibility = Visibility.Visible; 
                }
            }
            catch (Exception Ex)
            {
                // The new exception carries only the message text and the method name, with no
                // InnerException.
                throw new Exception(Ex.Message + Environment.NewLine + "ValidPersonFound");
            }
        }
    }
}
