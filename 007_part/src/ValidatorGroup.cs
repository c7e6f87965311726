using System.Windows.Forms;

/// <summary>
/// A form's edit validators (CredentialsDialog): each shows its message beside its edit when the edit is left empty.
/// </summary>
public class ValidatorGroup
{
	private readonly ErrorProvider provider = new ErrorProvider();

	// The control whose click the group refuses while a field is empty (the click has the focus on it); without one, the messages only show.
	protected Control trigger;

	public void a(RequiredFieldValidator validator)
	{
		validator.Edit.Validating += (s, e) =>
		{
			bool empty = validator.Edit.Text.Trim().Length == 0;
			provider.SetError(validator.Edit, empty ? validator.Message : "");
			e.Cancel = empty && trigger != null && trigger.Focused;
		};
	}
}

public class RequiredFieldValidator
{
	public readonly Control Edit;
	public readonly string Message;

	public RequiredFieldValidator(Control edit, string message)
	{
		Edit = edit;
		Message = message;
	}
}
