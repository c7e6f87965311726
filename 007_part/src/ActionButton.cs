using DevExpress.XtraEditors;

// A button of the shell menu page (SystemToolsControl); its designer clears `a`.
public class ActionButton : SimpleButton
{
	public object a { get; set; }
}
