using System;
using System.Drawing;
using System.Windows.Forms;
using DevExpress.XtraEditors;

public partial class LinkLabelPanel : UserControl
{
    #region Properties
    private bool _visited = false;
    private bool _newItem = false;
    private Image _statusImage = null;

    /// <summary>
    /// Occurs when the user clicks the LinkLabelPanel control.
    /// </summary>
    public event EventHandler Click = null;

    /// <summary>
    /// Gets or sets the text associated with this control.
    /// </summary>
    public string Title
    {
        get
        {
            return _title.Text;
        }
        set
        {
            _title.Text = value;
        }
    }

    /// <summary>
    /// Gets or sets a value indicating whether mark current item was visited
    /// </summary>
    public bool ShowWarning
    {
        get
        {
            return _visited;
        }
        set
        {
            if (_visited != value)
            {
                _visited = value;
                Invalidate();
            }
        }
    }

    /// <summary>
    /// Gets or sets a value indicating whether mark current item isnew
    /// </summary>
    public bool ShowAlert
    {
        get
        {
            return _newItem;
        }
        set
        {
            if (_newItem != value)
            {
                _newItem = value;
                Invalidate();
            }
        }
    }
    #endregion

    #region Constructors
    /// <summary>
    /// Initializes a new instance of the LinkLabelPanel class.
    /// </summary>
    public LinkLabelPanel()
    {
        InitializeComponent();
        DoubleBuffered = true;
        this.ControlAdded += new ControlEventHandler(this.OnChildControlAdded);
        MouseEnter += new EventHandler(OnMouseEnter);
        MouseLeave += new EventHandler(OnMouseLeave);
        this.Cursor = Cursors.Hand;
        _title.Click += new EventHandler(Title_Click);
        _title.MouseLeave +=new EventHandler(OnMouseLeave);
        _title.MouseEnter += new EventHandler(OnMouseEnter);

    }
    #endregion

    #region Events
    private void OnMouseEnter(object sender, EventArgs e)
    {
        Font font = _title.Font;
        _title.Font = new Font(font, FontStyle.Underline);
        if (_title.Font != font) font.Dispose();
        _title.ForeColor = Color.Navy;
    }

    private void OnMouseLeave(object sender, EventArgs e)
    {
        Rectangle clientRectangle = this.ClientRectangle;
        if (!clientRectangle.Contains(this.PointToClient(Control.MousePosition)))
        {
            Font font = _title.Font;
            _title.Font = new Font(font, FontStyle.Regular);
            if (_title.Font != font) font.Dispose();
            _title.ForeColor = SystemColors.ControlText;
        }
    }
    #endregion

    #region Overrides
    protected Image Thumbnail
    {
        get
        {
            return _statusImage;
        }
        set
        {
            if (_statusImage != value)
            {
                Invalidate();
                _statusImage = value;
            }
        }
    }

    protected override void OnPaint(PaintEventArgs e)
    {
        base.OnPaint(e);
        if (DesignMode)
            return;

        if (Thumbnail != null)
        {
            var x = (int)(this.Thumbnail.Size.Width * ControlLayoutScaler.ScaleFactor - this.Thumbnail.Size.Width) / 2;
            x = (x >= 0) ? x : 0;
            e.Graphics.DrawImage(this.Thumbnail, x, 0);

            if (_newItem)
            {
                var imgNewFlag = ImageLoader.GetBitmap("new_flag");
                e.Graphics.DrawImage(imgNewFlag, x, this.Thumbnail.Size.Height - 21);
            }
            else if (_visited)
            {
                var imgVisitedCheck = ImageLoader.GetBitmap("Visited");
                e.Graphics.DrawImage(imgVisitedCheck, x, this.Thumbnail.Size.Height - 21);
            }
        }
    }

    protected string DateCaption(DateTime date)
    {
        if (date == DateTime.MinValue)
            return "Unknown";

        var dateDifference = (int)((DateTime.UtcNow - date).TotalDays);
        if (dateDifference == 0) //today
            return "Today";
        else if (dateDifference == 1) //yesterday
            return "Yesterday";
        else
            return string.Format("{0} days ago", dateDifference);
    }
    #endregion

    #region Event Handlers
    private void ItemButton_Resize(object sender, EventArgs e)
    {
    }

    /// <summary>
    /// Event handler when child control was added
    /// User can click any child label to raise click event
    /// </summary>
    /// <param name="sender">Sender object</param>
    /// <param name="e">Event parameters</param>
    private void OnChildControlAdded(object sender, ControlEventArgs e)
    {
        Control c = e.Control;
        c.MouseLeave += this.OnMouseLeave;
        c.MouseEnter += this.OnMouseEnter;
        if (c is LabelControl || c is Label)
        {
            c.Click += new EventHandler(ControlClick);
        }
    }

    private void Title_Click(object sender, EventArgs e)
    {
        this.OnClick(EventArgs.Empty);
        if (Click != null)
        {
            Click(null, EventArgs.Empty);
        }
    }

    /// <summary>
    /// Event handler occur then user click any child label
    /// We raise click event for LinkLabelPanel
    /// </summary>
    /// <param name="sender">Sender object</param>
    /// <param name="e">Event parameters</param>
    private void ControlClick(object sender, EventArgs e)
    {
        Title_Click(sender, e);
    }
    #endregion
}
