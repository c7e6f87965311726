using System.Windows.Forms;

/// <summary>
/// A form's edit validators (CredentialsDialog): each shows its message beside its edit when the edit is left empty.
/// </summary>
public class ValidatorGroup
{
	private readonly ErrorProvider provider = new ErrorProvider();

	public void a(RequiredFieldValidator validator)
	{
		validator.Edit.Validating += (s, e) => provider.SetError(validator.Edit, validator.Edit.Text.Trim().Length == 0 ? validator.Message : "");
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
