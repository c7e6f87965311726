global using ModuleContent = BaseUserControl;
using System.Windows.Forms;

// The base of every page (003 calls it ModuleContent): a title strip on top, the page's caption on it,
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

	// The title strip under the names the pages' designers give it.
	protected Label es => panelTitle;
	protected Label canalT => panelTitle;
	protected Label scMain => panelTitle;

	public CommandItem[] Commands { get; set; }

	public CommandItem[] b
	{
		get => Commands;
		set => Commands = value;
	}

	public string Appearance
	{
		get => panelTitle.Text;
		set => panelTitle.Text = Localizer.Displayable(value);
	}

	public string c
	{
		get => Appearance;
		set => Appearance = value;
	}

	public bool a;

	// Mono hands window texts to X11 as UTF-8: the page's decoded texts are shown through Localizer.Displayable.
	protected override void OnHandleCreated(System.EventArgs e)
	{
		Localizer.Displayable(this);
		base.OnHandleCreated(e);
	}
}
