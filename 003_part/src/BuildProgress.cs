/*
 * Shows a borderless splash form while a task runs in the background, and closes it when the task
 * ends. RunWithDialog starts the worker only once the form is shown, then blocks in ShowDialog.
 * OnWorkerCompleted closes the form on the UI thread. If the task throws, the form closes and the
 * owner shows an error report. Progress updates marshal to the UI thread.
 */
using System;
using System.Drawing;
using System.ComponentModel;
using System.IO;
using System.Reflection;
using System.Windows.Forms;

// ReSharper disable once CheckNamespace
internal sealed class BuildProgress : Form
{
    private int progress;
    private readonly Image background;
    private IContainer components;
    private ProgressBar progressBar;
    private Label titleLabel;
    private Label statusLabel;

    public BuildProgress()
    {
        InitializeComponent();

        ShowInTaskbar = false;

        Stream stream = typeof(BuildProgress).Assembly.GetManifestResourceStream(Localizer.DecodeString("[800AB1", 2));
        if (stream != null)
        {
            background = new Bitmap(stream);
        }

        statusLabel.Text = Localizer.DecodeString("(3C68ACABA1B0B0", 8);

        Text = string.Format(Localizer.DecodeString("~0101", 6));
        titleLabel.Text = string.Format(Localizer.DecodeString("(3og+ss{o~{nss", 8), Localizer.DecodeString("KQQHaQ", 7), Localizer.DecodeString("G0", 0));

        CheckForIllegalCrossThreadCalls = false;
    }

    public void RunWithDialog(Form owner, Action task)
    {
        Action worker = () =>
        {
            try
            {
                task();
            }
            catch(Exception ex)
            {
                // Closing first ends the modal loop, so the owner's error report is not blocked
                // behind this dialog.
                Invoke(new MethodInvoker(Close));

                owner.Invoke(new MethodInvoker(() => ErrorLogger.ShowErrorReport(Localizer.DecodeString("(3og+ss{o~{nss", 8), ex)));
            }
        };

        // Starting in Shown guarantees a window exists before the completion callback tries to
        // close it.
        Shown += (sender, args) => worker.BeginInvoke(OnWorkerCompleted, null);

        ShowDialog(owner);
    }

    private void OnWorkerCompleted(IAsyncResult result)
    {
        // The callback runs on the worker thread, possibly after the form is gone.
        if (IsDisposed || Disposing)
        {
            return;
        }

        if (InvokeRequired)
        {
            Invoke(new MethodInvoker(() => OnWorkerCompleted(result)));
            return;
        }

        // After a failed task the form is already closed, so this check prevents a second Close.
        if (Visible)
        {
            Close();
        }
    }

    protected override void OnPaint(PaintEventArgs e)
    {
        base.OnPaint(e);

        if (background != null)
        {
            e.Graphics.DrawImage(background, 0, 0);
        }
    }

    public int Progress
    {
        get
        {
            return progress;
        }
        set
        {
            if (InvokeRequired)
            {
                // Re-enters this setter on the UI thread, where the else path runs.
                Invoke(new MethodInvoker(() => Progress = value));
                return;
            }

            Console.WriteLine(Localizer.DecodeString("X_R}\vXdR", 1), value);

            progress = value;
            // ProgressBar.Value throws unless value lies within Minimum..Maximum (0 to 100 by
            // default).
            progressBar.Value = value;

            // When called on the UI thread, this pumps pending messages so the bar repaints during
            // long work.
            Application.DoEvents();
        }
    }

    // Mono hands window texts to X11 as UTF-8: decoded texts are shown through Localizer.Displayable.
    protected override CreateParams CreateParams
    {
        get
        {
            CreateParams parameters = base.CreateParams;
            parameters.Caption = Localizer.Displayable(parameters.Caption);
            return parameters;
        }
    }

    protected override void OnHandleCreated(EventArgs e)
    {
        // Control texts are converted before base creates the child windows.
        Localizer.Displayable(this);
        base.OnHandleCreated(e);
    }

    protected override void Dispose(bool disposing)
    {
        if (disposing && (components != null)) components.Dispose();

        base.Dispose(disposing);
    }

    private void InitializeComponent()
    {
        progressBar = new ProgressBar();
        titleLabel = new Label();
        statusLabel = new Label();
        SuspendLayout();
        progressBar.Anchor = ((AnchorStyles)(((AnchorStyles.Bottom | AnchorStyles.Left) | AnchorStyles.Right))); progressBar.ForeColor = SystemColors.ControlText; progressBar.Location = new Point(0, 97); progressBar.Name = Localizer.DecodeString("[800AB1", 2); progressBar.Size = new Size(420, 3); progressBar.Style = ProgressBarStyle.Continuous; progressBar.TabIndex = 12;
        titleLabel.AutoSize = true; titleLabel.BackColor = Color.Transparent; titleLabel.Font = new Font(Localizer.DecodeString("H` caQ", 4), 14.25F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(204))); titleLabel.ForeColor = Color.White; titleLabel.Location = new Point(43, 20); titleLabel.Name = Localizer.DecodeString("(3C68ACABA1B0B0", 8); titleLabel.Size = new Size(189, 22); titleLabel.TabIndex = 13; titleLabel.Text = Localizer.DecodeString("(3C68ACABA1B0B0", 8);
        statusLabel.AutoSize = true; statusLabel.BackColor = Color.Transparent; statusLabel.ForeColor = Color.White; statusLabel.Location = new Point(44, 51); statusLabel.Name = Localizer.DecodeString("G0", 0); statusLabel.Size = new Size(285, 13); statusLabel.TabIndex = 14; statusLabel.Text = Localizer.DecodeString("(3C68ACABA1B0B0", 8);
        AutoScaleDimensions = new SizeF(6F, 13F); AutoScaleMode = AutoScaleMode.Font; BackColor = SystemColors.Control; ClientSize = new Size(420, 100); ControlBox = false; Controls.Add(statusLabel); Controls.Add(titleLabel); Controls.Add(progressBar); FormBorderStyle = FormBorderStyle.None; Name = Localizer.DecodeString("(3C68ACABA1B0B0", 8); StartPosition = FormStartPosition.CenterScreen; Text = Localizer.DecodeString("H` caQ", 4);
        ResumeLayout(false);
        PerformLayout();
    }
}
