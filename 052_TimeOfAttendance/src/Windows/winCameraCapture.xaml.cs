// Stands in for the camera capture: the webcam (AForge/DirectShow) can't be had here, so no
// camera is opened. The face key is typed, or a picture file is picked and identified through
// the face service (DalviTra.Person_Face.Identify) as a frame from the camera would be.
using System;
using System.Windows;
using System.Windows.Media.Imaging;

namespace TimeOfAttendance.Windows
{
    /// <summary>
    /// Interaction logic for winCameraCapture.xaml
    /// </summary>
    public partial class winCameraCapture : Window
    {
        private string ReturnValue = string.Empty;

        /// <summary>How many pictures were sent to the face service.</summary>
        public int FaceScans { get; private set; }

        public winCameraCapture()
        {
            InitializeComponent();
            this.Loaded += (sender, e) =>
            {
                txtFaceKey.Focus();
            };
        }

        /// <summary>
        /// The face key of the person seen; "NOT_FOUND" when a picture was scanned and nobody in
        /// it was recognised; an empty string when the window was closed without a face.
        /// </summary>
        public new string ShowDialog()
        {
            base.ShowDialog();
            return ReturnValue;
        }

        private void btnOK_Click(object sender, RoutedEventArgs e)
        {
            ReturnValue = txtFaceKey.Text.Trim();
            DialogResult = true;
        }

        private async void btnPicture_Click(object sender, RoutedEventArgs e)
        {
            try
            {
                Microsoft.Win32.OpenFileDialog dlgPicture = new Microsoft.Win32.OpenFileDialog();
                dlgPicture.Filter = "Pictures|*.jpg;*.jpeg;*.png;*.bmp";
                if (dlgPicture.ShowDialog(this) != true)
                {
                    return;
                }

                byte[] picture = System.IO.File.ReadAllBytes(dlgPicture.FileName);
                imgCapture.Source = new BitmapImage(new Uri(dlgPicture.FileName));

                FaceScans++;
                string faceKey = string.Empty;
                await DalviTra.Person_Face.Identify(picture, (found) => faceKey = found);

                if (faceKey == string.Empty || faceKey == DalviTra.FacialRecognition.constPersonNotRecognised)
                {
                    ReturnValue = "NOT_FOUND";
                }
                else
                {
                    ReturnValue = faceKey;
                }
                DialogResult = true;
            }
            catch (Exception Ex)
            {
                Interfaces.ErrorMessageBox.Show(Ex, "TimeOfAttendance.Windows.winCameraCapture", "Window.btnPicture_Click");
            }
        }
    }
}
