// Stands in for the camera capture: no camera device can be had here, so the picture that the
// camera would take is chosen from an image file instead. The callers' use is unchanged:
// ShowDialog(PictureBox) puts the new picture into their PictureBox on OK.
using System;
using System.Drawing;
using System.IO;
using System.Windows.Forms;

namespace Common_Tasks
{
    public class frmCameraCapture : Form
    {
        private readonly PictureBox imgPreview = new PictureBox();
        private readonly Button cmdChoose = new Button();
        private readonly Button cmdOK = new Button();
        private readonly Button cmdCancel = new Button();

        private Image Captured;

        public frmCameraCapture()
        {
            Text = "Capture Image";
            StartPosition = FormStartPosition.CenterParent;
            ClientSize = new Size(520, 440);
            MinimizeBox = false;
            MaximizeBox = false;

            imgPreview.Location = new Point(10, 10);
            imgPreview.Size = new Size(500, 375);
            imgPreview.SizeMode = PictureBoxSizeMode.Zoom;
            imgPreview.BorderStyle = BorderStyle.FixedSingle;
            imgPreview.Anchor = AnchorStyles.Top | AnchorStyles.Bottom | AnchorStyles.Left | AnchorStyles.Right;

            cmdChoose.Text = "Choose Image...";
            cmdChoose.Location = new Point(10, 400);
            cmdChoose.Size = new Size(120, 28);
            cmdChoose.Anchor = AnchorStyles.Bottom | AnchorStyles.Left;
            cmdChoose.Click += cmdChoose_Click;

            cmdOK.Text = "OK";
            cmdOK.Location = new Point(334, 400);
            cmdOK.Size = new Size(85, 28);
            cmdOK.Anchor = AnchorStyles.Bottom | AnchorStyles.Right;
            cmdOK.Enabled = false;
            cmdOK.DialogResult = DialogResult.OK;

            cmdCancel.Text = "Cancel";
            cmdCancel.Location = new Point(425, 400);
            cmdCancel.Size = new Size(85, 28);
            cmdCancel.Anchor = AnchorStyles.Bottom | AnchorStyles.Right;
            cmdCancel.DialogResult = DialogResult.Cancel;

            Controls.AddRange(new Control[] { imgPreview, cmdChoose, cmdOK, cmdCancel });
            AcceptButton = cmdOK;
            CancelButton = cmdCancel;
        }

        /// <summary>
        /// Shows the capture dialog. On OK the picture box gets the new picture (a new Image
        /// object); on Cancel it is left as it was.
        /// </summary>
        public DialogResult ShowDialog(PictureBox Target)
        {
            DialogResult Result = ShowDialog();

            if (Result == DialogResult.OK && Captured != null)
            {
                Target.Image = Captured;
            }
            else
            {
                Result = DialogResult.Cancel;
                if (Captured != null) Captured.Dispose();
            }
            Captured = null;
            imgPreview.Image = null;

            return Result;
        }

        private void cmdChoose_Click(object sender, EventArgs e)
        {
            try
            {
                using (OpenFileDialog Dialog = new OpenFileDialog())
                {
                    Dialog.Title = Text;
                    Dialog.Filter = "Images|*.jpg;*.jpeg;*.png;*.bmp;*.gif|All files|*.*";
                    if (Dialog.ShowDialog(this) != DialogResult.OK) return;

                    // The picture is copied so the file is not held open.
                    Image Picture;
                    using (FileStream Stream = File.OpenRead(Dialog.FileName))
                    using (Image FromFile = Image.FromStream(Stream))
                        Picture = new Bitmap(FromFile);

                    if (Captured != null) Captured.Dispose();
                    Captured = Picture;
                    imgPreview.Image = Captured;
                    cmdOK.Enabled = true;
                }
            }
            catch (Exception ex)
            {
                MessageBox.Show(this, ex.Message, "Common_Tasks.frmCameraCapture.cmdChoose_Click", MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }
    }
}
