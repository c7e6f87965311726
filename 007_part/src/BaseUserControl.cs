using System.Windows.Forms;

// The base of every page: a title strip on top, the page's caption on it,
// and the commands the ribbon shows for the page.
public class BaseUserControl : UserControl
{
	protected readonly Label panelTitle = new Label { Dock = DockStyle.Top, Height = 18 };

	public BaseUserControl()
	{
		Controls.Add(panelTitle);
	}

	public BaseUserControl(string title) : this()
	{
		Appearance = title;
	}

	public CommandItem[] Commands { get; set; }

	public string Appearance
	{
		get => panelTitle.Text;
		set => panelTitle.Text = Localizer.Displayable(value);
	}

	// Whether opening the page is a long job to run behind the wait dialog.
	public bool OpensSlowly;

	// Mono hands window texts to X11 as UTF-8: the page's decoded texts are shown through Localizer.Displayable.
	protected override void OnHandleCreated(System.EventArgs e)
	{
		Localizer.Displayable(this);
		base.OnHandleCreated(e);
	}
}
