/*
 * Shows a borderless modal wait form while a caller-supplied callback runs. Execute builds the
 * dialog, stores the callback and optional owner, and blocks in ShowDialog. The Shown event starts
 * the progress panel and a background thread. That thread runs the callback directly, or on the
 * owner's UI thread through Invoke. When the callback ends or fails, the thread invokes Close on
 * the dialog, which ends ShowDialog. Failures go to the error logger, some of them through the
 * static ParentForm.
 */
using System;
using System.ComponentModel;
using System.Threading;
using System.Windows.Forms;

public class WaitDialog : BaseForm
{
    /// <summary>
    /// Shared by every dialog: the message-and-callback Execute uses it as owner, and RunCallback
    /// reports errors through it. It must be set before a callback can fail.
    /// </summary>
    public static new Form ParentForm;
    /// <summary>
    /// The callback to run while the dialog is shown.
    /// </summary>
    private MethodInvoker callback;
    /// <summary>
    /// The form on which the callback is invoked, if any.
    /// </summary>
    private Form owner;
    /// <summary>
    /// The background thread that runs the user's function.
    /// </summary>
    private Thread workerThread;
    private IContainer components;
    /// <summary>
    /// Execute overwrites the text that InitializeComponent assigns to this label.
    /// </summary>
    private Label messageLabel;
    /// <summary>
    /// Started when the form is shown and stopped by the worker when the callback ends.
    /// </summary>
    private ProgressPanel progressPanel;
    private DevExpress.LookAndFeel.DefaultLookAndFeel defaultLookAndFeel;
    private DevExpress.XtraEditors.GroupControl groupControl;
    /// <summary>
    /// Hide the constructor for the dialog box.
    /// </summary>
    private WaitDialog()
    {
        this.InitializeComponent();
        // Runs after InitializeComponent, so this skin name and back color replace the values
        // assigned there.
        this.groupControl.LookAndFeel.SkinName = StringLookup.Resolve("", 3);
        this.groupControl.BackColor = Palette.PanelBackColor;
        this.ApplyTitle();
    }
    private void ApplyTitle()
    {
        // The same resolved string goes to both the window text and the group caption.
        string title = StringLookup.Resolve("", 1);
        this.Text = title;
        this.groupControl.Text = title;
    }
    /// <summary>
    /// Create a modal dialog box and run the callback from a second thread, while waiting.
    /// </summary>
    public static void Execute(Form owner, string message, MethodInvoker callback)
    {
        try
        {
            // A null callback throws, but the catch below reports the exception. The caller sees
            // no exception and no dialog appears.
            if (callback == null)
            {
                throw new System.ArgumentException(StringLookup.Resolve("", 3));
            }
            var dialog = new WaitDialog();
            dialog.callback = callback;
            dialog.owner = owner;
            dialog.messageLabel.Text = message;
            // Blocks until RunCallback invokes Close. Callback and owner are set first because the
            // Shown handler starts the worker.
            dialog.ShowDialog();
        }
        catch (System.Exception ex)
        {
            ErrorLogger.ReportException(ex);
        }
    }
    /// <summary>
    /// Create a modal dialog box then run the callback in a different thread, while waiting.
    /// </summary>
    public static void Execute(MethodInvoker callback)
    {
        try
        {
            // Passes a null owner, so RunCallback calls the callback directly on the worker
            // thread.
            WaitDialog.Execute(null, StringLookup.Resolve("", 5), callback);
        }
        catch (System.Exception ex)
        {
            ErrorLogger.ReportException(ex);
        }
    }
    /// <summary>
    /// Create a modal dialog box then run the callback in a different thread, while waiting.
    /// </summary>
    public static void Execute(string message, MethodInvoker callback)
    {
        try
        {
            // If ParentForm is null, this behaves like the callback-only overload except for the
            // message.
            WaitDialog.Execute(WaitDialog.ParentForm, message, callback);
        }
        catch (System.Exception ex)
        {
            ErrorLogger.ReportException(ex);
        }
    }
    private void WaitDialog_Shown(object sender, System.EventArgs e)
    {
        try
        {
            // Runs once the form is visible, so the worker cannot close the dialog before it is
            // shown.
            this.progressPanel.Start();
            // RunCallback matches ParameterizedThreadStart, and Start gets no argument, so state
            // is null and unused.
            var thread = this.workerThread = new Thread(this.RunCallback);
            thread.Priority = ThreadPriority.Normal;
            // A background thread does not keep the process alive if the application exits during
            // the callback.
            thread.IsBackground = true;
            workerThread.Start();
        }
        catch (System.Exception ex)
        {
            ErrorLogger.ReportException(ex);
        }
    }
    /// <summary>
    /// Invoke the callback from a different thread, while waiting.
    /// </summary>
    private void RunCallback(object state)
    {
        try
        {
            // Invoke runs the callback on the owner's UI thread and makes this worker wait.
            // Exceptions from the callback come back here through Invoke.
            if (this.owner != null)
            {
                owner.Invoke(callback);
            }
            else
            {
                callback();
            }
        }
        catch (System.Threading.ThreadAbortException)
        {
            // An aborted thread gets a message box instead of an error report.
            MessageBoxes.d(StringLookup.Resolve("", 1));
        }
        catch (System.Exception ex)
        {
            var error = ex;
            // Closes the wait form before any error message is shown.
            Invoke(new System.Windows.Forms.MethodInvoker(Close));
            // Errors whose message contains the resolved text get a message box on ParentForm's
            // thread and an event log entry. All other errors are reported through ReportException
            // on that thread.
            if (error.Message.Contains(StringLookup.Resolve("", 4)))
            {
                ParentForm.Invoke(
                    new System.Windows.Forms.MethodInvoker(
                        () =>
                        {
                            MessageBoxes.d(StringLookup.Resolve("", 3));
                        }
                    )
                );
                // Runs on the worker after the message box returns, because Invoke waits for its
                // delegate.
                ErrorLogger.WriteToEventLog(error);
            }
            else
            {
                ParentForm.Invoke(
                    new System.Windows.Forms.MethodInvoker(
                        () => { ErrorLogger.ReportException(error); }
                    )
                );
            }
        }
        finally
        {
            try
            {
                // Runs on every exit path, including success. Any exception from stopping the
                // panel or closing the form is passed to IgnoreException.
                this.progressPanel.Stop();
                Invoke(new System.Windows.Forms.MethodInvoker(Close));
            }
            catch (System.Exception ex)
            {
                ErrorLogger.IgnoreException(ex);
            }
        }
    }
    protected override void Dispose(bool disposing)
    {
        // Disposes the container that owns defaultLookAndFeel before the base class releases the
        // form.
        if (disposing && (this.components != null))
        {
            components.Dispose();
        }
        base.Dispose(disposing);
    }
    /// <summary>
    /// Places groupControl to fill ContentPanel, holding the progress panel above the message
    /// label. Layout is suspended while properties are set and resumed at the end. Shown is wired
    /// here, which is what starts the worker.
    /// </summary>
    private void InitializeComponent()
    {
        this.components = new System.ComponentModel.Container();
        this.messageLabel = new System.Windows.Forms.Label();
        this.defaultLookAndFeel = new DevExpress.LookAndFeel.DefaultLookAndFeel(this.components);
        this.groupControl = new DevExpress.XtraEditors.GroupControl();
        this.progressPanel = new ProgressPanel();
        this.ContentPanel.SuspendLayout();
        ((System.ComponentModel.ISupportInitialize)(this.groupControl)).BeginInit();
        this.groupControl.SuspendLayout();
        this.SuspendLayout();
        this.ContentPanel.Controls.Add(this.groupControl);
        this.ContentPanel.Size = new System.Drawing.Size(395, 81);
        this.messageLabel.AutoEllipsis = true;
        this.messageLabel.BackColor = System.Drawing.Color.Transparent;
        this.messageLabel.Location = new System.Drawing.Point(5, 60);
        this.messageLabel.Name = StringLookup.Resolve("", 0);
        this.messageLabel.Size = new System.Drawing.Size(382, 13);
        this.messageLabel.TabIndex = 2;
        this.messageLabel.Text = StringLookup.Resolve("", 4);
        this.messageLabel.TextAlign = System.Drawing.ContentAlignment.TopRight;
        this.defaultLookAndFeel.LookAndFeel.SkinName = StringLookup.Resolve("", 4);
        this.groupControl.Controls.Add(this.progressPanel);
        this.groupControl.Controls.Add(this.messageLabel);
        this.groupControl.Dock = System.Windows.Forms.DockStyle.Fill;
        this.groupControl.Location = new System.Drawing.Point(0, 0);
        this.groupControl.LookAndFeel.SkinName = StringLookup.Resolve("", 8);
        this.groupControl.LookAndFeel.UseDefaultLookAndFeel = false;
        this.groupControl.Name = StringLookup.Resolve("", 4);
        this.groupControl.Size = new System.Drawing.Size(395, 81);
        this.groupControl.TabIndex = 5;
        this.groupControl.Text = StringLookup.Resolve("", 8);
        this.progressPanel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
        this.progressPanel.ForeColor = System.Drawing.Color.FromArgb(192, (int)(192), 255);
        this.progressPanel.Location = new System.Drawing.Point(5, 27);
        this.progressPanel.Name = StringLookup.Resolve("", 8);
        this.progressPanel.Size = new System.Drawing.Size(382, 15);
        this.progressPanel.TabIndex = 3;
        this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
        this.ClientSize = new System.Drawing.Size(395, 81);
        this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None;
        this.Name = StringLookup.Resolve("", 3);
        this.ShowInTaskbar = false;
        this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
        this.Text = StringLookup.Resolve("", 5);
        this.Shown += new System.EventHandler(this.WaitDialog_Shown);
        this.ContentPanel.ResumeLayout(false);
        ((System.ComponentModel.ISupportInitialize)(this.groupControl)).EndInit();
        this.groupControl.ResumeLayout(false);
        this.ResumeLayout(false);
    }
}
