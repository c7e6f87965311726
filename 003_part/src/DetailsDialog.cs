/// <summary>
/// Shown instead of a locked module (MainForm.ActivateEntry): the module's caption.
/// </summary>
public class DetailsDialog : HelpDialog
{
	public DetailsDialog(string caption) : base(caption)
	{
		Text = caption;
	}
}
