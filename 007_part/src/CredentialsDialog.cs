/*
 * Modal sign-in dialog that passes a user name and password to LicenseManager.Activate and sets
 * LicenseManager.IsValidated when activation succeeds. The constructor is private, so callers open
 * it only through ShowCredentialsDialog. ApplyTexts runs after InitializeComponent and replaces
 * the captions set there. When the form is first shown, a background thread blinks the help
 * button's text and makes each colour change on the UI thread through Invoke.
 */
using DevExpress.XtraEditors;
using System;
using System.ComponentModel;
using System.Diagnostics;
using System.Drawing;
using System.Threading;
using System.Windows.Forms;

public class CredentialsDialog : BaseForm
{
	/// <summary>
	/// Dispose disposes this only when it is not null, and InitializeComponent never assigns it.
	/// </summary>
	private IContainer components;
	private Label passwordLabel;
	private Label userNameLabel;
	private TextEdit userNameEdit;
	private TextEdit passwordEdit;
	private SimpleButton cancelButton;
	private SimpleButton loginButton;
	private SimpleButton helpButton;

	private CredentialsDialog()
	{
		this.InitializeComponent();
		ToolTip value = new ToolTip();
		value.SetToolTip(this.helpButton, StringLookup.Resolve("Куда следует писать в случае затруднений.", 2));
		ValidatorGroup validators = new ValidatorGroup();
		validators.a(new RequiredFieldValidator(this.userNameEdit, StringLookup.Resolve("Имя пользователя.", 6)));
		validators.a(new RequiredFieldValidator(this.passwordEdit, StringLookup.Resolve("Пароль.", 4)));
		this.ApplyTexts();
	}

	private void ApplyTexts()
	{
		this.userNameLabel.Text = StringLookup.Resolve("&Пароль:", 4);
		this.passwordLabel.Text = StringLookup.Resolve("&Имя пользователя:", 5);
		this.loginButton.Text = StringLookup.Resolve("Вход", 6);
		this.cancelButton.Text = StringLookup.Resolve("&Отмена", 4);
		this.helpButton.Text = StringLookup.Resolve("Помощь", 2);
		this.Text = StringLookup.Resolve("Авторизация", 1);
	}

	/// <summary>
	/// Blocks until the dialog closes. It returns OK only after a successful activation; the cancel
	/// button, Escape or the close box give Cancel.
	/// </summary>
	public static DialogResult ShowCredentialsDialog()
	{
		return new CredentialsDialog().ShowDialog();
	}

    private void OnHelpClick(object sender, EventArgs e)
    {
        try
        {
            // While this flag is set, the message is shown and no process is started.
            if (Palette.__n6b86b273ff34fce19d6b804e)
            {
                MessageService.c(StringLookup.Resolve("Внимание!~Вход в систему для данной{0} "
                    + "сборки программы недоступен.", 1));

                return;
            }

            // Any failure to start the process goes to the catch, which puts the second resolved
            // string into the {0} placeholder of its message.
            Process.Start(StringLookup.Resolve("http://www.w.obtatec.com/", 4),
                StringLookup.Resolve("UI01[\n03\u0003\u0019\u000b\u0016B\u0019Y\b\u0010\u0007\bY", 1));
        }
        catch (Exception)
        {
            MessageService.d(string.Format(StringLookup.Resolve("Невозможно открыть страницу документации "
                + "в случае необходимости зайдите пожалуйста по адресу {0}", 1),
                StringLookup.Resolve("UI01[\n03\u0003\u0019\u000b\u0016B\u0019Y\b\u0010\u0007\bY", 1)));
        }           
    }

	private void OnCancelClick(object sender, EventArgs e)
	{
		base.Close();
	}

	private void OnLoginClick(object sender, EventArgs e)
	{
		// Trim makes an entry of only spaces count as empty, but Activate receives the untrimmed
		// text.
		if (this.userNameEdit.Text.Trim().Length == 0)
		{
			MessageService.d(StringLookup.Resolve("Не введено имя пользователя.", 5));
			return;
		}
		if (this.passwordEdit.Text.Trim().Length == 0)
		{
			MessageService.d(StringLookup.Resolve("Не введен пароль пользователя.", 4));
			return;
		}
		try
		{
			// Any exception from here is passed to ErrorLogger.b, and the dialog stays open for
			// another try.
			if (LicenseManager.Activate(this.userNameEdit.Text, this.passwordEdit.Text))
			{
				// DialogResult must be set before Close so that ShowDialog returns OK instead of
				// Cancel.
				base.DialogResult = DialogResult.OK;
				base.Close();
				MessageService.c(string.Format(StringLookup.Resolve("{0}~Доступ разрешен.", 1), StringLookup.Resolve("Авторизация", 3), StringLookup.Resolve("UI0a_", 0)));
				LicenseManager.IsValidated = true;
			}
			else
			{
				string text = string.Format(StringLookup.Resolve("{0}~Для работы с программой необходима авторизация с "
                    + "правом {1}.", 6), StringLookup.Resolve("Авторизация", 3), StringLookup.Resolve("Администратор", 4));

				MessageService.d(StringLookup.Resolve("Авторизация~Для работы с программой необходима авторизация с "
                    + "правом Администратор.", 6) + text);
			}
		}
		catch (Exception ex)
		{
			ErrorLogger.b(ex);
		}
	}

	private void OnShown(object sender, EventArgs e)
	{
		Thread thread = new Thread(new ThreadStart(this.FlashHelpButton));
		thread.IsBackground = true;
		thread.Start();
	}

	private void FlashHelpButton()
	{
		try
		{
			Color originalColor = SystemColors.ControlText;
			this.Invoke(new MethodInvoker(delegate
			{
				originalColor = this.helpButton.ForeColor;
			}));
			MethodInvoker method = null;
			// Twenty passes 500 ms apart take about ten seconds. Starting from a colour that is
			// not red, pass 0 turns the text red, pass 1 restores it, and pass 19 leaves the
			// original colour.
			for (int i = 0; i < 20; i++)
			{
				// Before the handle exists, a pass only sleeps; after the form is disposed, the
				// loop stops.
				if (base.IsHandleCreated && !base.IsDisposed)
				{
					if (method == null)
					{
						method = delegate
						{
							this.helpButton.ForeColor = ((this.helpButton.ForeColor == Color.Red) ? originalColor : Color.Red);
						};
					}
					this.Invoke(method);
				}
				if (base.IsDisposed)
				{
					break;
				}
				Thread.Sleep(500);
			}
		}
		catch (Exception ex)
		{
			// The form can close between the check and Invoke, and an uncaught exception on this
			// thread would end the process.
			ErrorLogger.c(ex);
		}
	}

	protected override void Dispose(bool disposing)
	{
		if (disposing && this.components != null)
		{
			this.components.Dispose();
		}
		base.Dispose(disposing);
	}

	/// <summary>
	/// The tab order runs user name, password, login, help, cancel. The SuspendLayout and BeginInit
	/// calls at the start are paired with ResumeLayout and EndInit at the end, and CancelButton
	/// lets Escape close the dialog with Cancel.
	/// </summary>
	private void InitializeComponent()
	{
		this.userNameLabel = new Label();
		this.passwordLabel = new Label();
		this.userNameEdit = new TextEdit();
		this.passwordEdit = new TextEdit();
		this.loginButton = new SimpleButton();
		this.cancelButton = new SimpleButton();
		this.helpButton = new SimpleButton();
		this.b.SuspendLayout();
		this.userNameEdit.Properties.BeginInit();
		this.passwordEdit.Properties.BeginInit();
		base.SuspendLayout();
		this.b.Controls.Add(this.helpButton);
		this.b.Controls.Add(this.cancelButton);
		this.b.Controls.Add(this.loginButton);
		this.b.Controls.Add(this.passwordEdit);
		this.b.Controls.Add(this.userNameEdit);
		this.b.Controls.Add(this.passwordLabel);
		this.b.Controls.Add(this.userNameLabel);
		this.b.Size = new Size(495, 173);
		this.userNameLabel.Location = new Point(22, 17);
		this.userNameLabel.Name = StringLookup.Resolve("qb均Я匰昮湒赤噀蟩-襧Z儚搞", 3);
		this.userNameLabel.Size = new Size(124, 13);
		this.userNameLabel.TabIndex = 1;
		this.userNameLabel.Text = StringLookup.Resolve("qb均Я匰昮湒赤噀蟩-襧Z儚搞", 3);
		this.passwordLabel.Location = new Point(22, 67);
		this.passwordLabel.Name = StringLookup.Resolve("~`均Я匰昮侼赥贷蟪a襏[儷播拺搟啎誣", 2);
		this.passwordLabel.Size = new Size(275, 13);
		this.passwordLabel.TabIndex = 3;
		this.passwordLabel.Text = StringLookup.Resolve("~`均Я匰昮侼赥贷蔊-襯\\儓搙嗗橄瀽輓", 8);
		this.userNameEdit.Anchor = (AnchorStyles.Top | AnchorStyles.Left | AnchorStyles.Right);
		this.userNameEdit.Location = new Point(23, 33);
		this.userNameEdit.Name = StringLookup.Resolve("~`均Я匰昮八赻贤蒺-襧H儝搝嗐橂瀦輊詊跅鿏䧦銗贘列㬓恚磫諥朘", 1);
		this.userNameEdit.Size = new Size(451, 20);
		this.userNameEdit.TabIndex = 0;
		this.passwordEdit.Anchor = (AnchorStyles.Top | AnchorStyles.Left | AnchorStyles.Right);
		this.passwordEdit.Location = new Point(23, 83);
		this.passwordEdit.Name = StringLookup.Resolve("qb均Я匰昮儔赤贺蒸-襣E儖搖嗕橃瀴輌詈", 4);
		this.passwordEdit.Size = new Size(451, 20);
		this.passwordEdit.TabIndex = 1;
		this.loginButton.Anchor = (AnchorStyles.Bottom | AnchorStyles.Right);
		this.loginButton.Location = new Point(188, 131);
		this.loginButton.Name = StringLookup.Resolve("qb均Я匰昮侚貀蒸塺部缄酦嬧澭☉蠐", 5);
		this.loginButton.Size = new Size(140, 30);
		this.loginButton.TabIndex = 2;
		this.loginButton.Text = StringLookup.Resolve("$NOŸ觐ǔ亇ً", 0);
		this.loginButton.Click += this.OnLoginClick;
		this.cancelButton.Anchor = (AnchorStyles.Bottom | AnchorStyles.Right);
        this.cancelButton.DialogResult = DialogResult.Cancel;
		this.cancelButton.Location = new Point(334, 131);
		this.cancelButton.Name = StringLookup.Resolve("qb均Я匰昮倜虞晅匐㭝跱鼽", 6);
		this.cancelButton.Size = new Size(140, 30);
		this.cancelButton.TabIndex = 4;
		this.cancelButton.Text = StringLookup.Resolve("qb均Я匰昮湒赤噀蟩-", 1);
		this.cancelButton.Click += this.OnCancelClick;
		this.helpButton.Anchor = (AnchorStyles.Bottom | AnchorStyles.Right);
		this.helpButton.Location = new Point(28, 131);
		this.helpButton.Name = StringLookup.Resolve("qb均Я匰昮侾贸蕒匂㭝跱鼽", 6);
		this.helpButton.Size = new Size(154, 30);
		this.helpButton.TabIndex = 3;
		this.helpButton.Text = StringLookup.Resolve("qb均Я匰昮侾贸蕒匂", 6);
		this.helpButton.Click += this.OnHelpClick;
		base.AutoScaleDimensions = new SizeF(6f, 13f);
		base.CancelButton = this.cancelButton;
		base.ClientSize = new Size(495, 173);
		base.MaximizeBox = false;
		base.MinimizeBox = false;
		base.Name = StringLookup.Resolve("qb均Я匰昮倐迲傂忪奢㘭", 6);
		base.ShowInTaskbar = false;
		base.StartPosition = FormStartPosition.CenterParent;
		this.Text = StringLookup.Resolve("qb均Я匰昮湒赤艤蠒-襧_儅搊嗘橅濶輒詒", 2);
		this.Shown += this.OnShown;
		this.b.ResumeLayout(false);
		this.userNameEdit.Properties.EndInit();
		this.passwordEdit.Properties.EndInit();
		base.ResumeLayout(false);
	}
}
