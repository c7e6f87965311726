using System;
using System.Linq;
using System.Windows.Forms;
using DevExpress.XtraEditors;
using Interfaces;

// The content of a ribbon entry: its pages, one under the other, under a header with the entry's caption.
internal class ContentGroup : Panel
{
	private readonly BaseUserControl[] contents;
	private readonly Label header = new Label { Dock = DockStyle.Top, Height = 24, Font = new System.Drawing.Font(Control.DefaultFont.FontFamily, 11f) };

	public ContentGroup(BaseUserControl[] contents)
	{
		this.contents = contents;
		AutoScroll = true;
		foreach (BaseUserControl content in Enumerable.Reverse(contents))
		{
			content.Dock = contents.Length == 1 ? DockStyle.Fill : DockStyle.Top;
			Controls.Add(content);
		}
		Controls.Add(header);
	}

	public BaseUserControl[] GetContents() => contents;

	// Whether opening it is a long job to run behind the wait dialog.
	public bool IsLongJob() => contents.Any(content => content.OpensSlowly);

	public void SetCaption(string caption) => header.Text = Localizer.Displayable(caption);

	// After showing: the pages that start or load then do so.
	public void StartContents()
	{
		foreach (IStartable content in contents.OfType<IStartable>())
		{
			content.Start();
		}
	}

	public void RefreshContents()
	{
		foreach (IRefreshable2 content in contents.OfType<IRefreshable2>())
		{
			content.Refresh();
		}
	}
}

// The last page's options button: opens the secure deletion options.
internal class OptionsButton : SimpleButton
{
	public OptionsButton()
	{
		Text = "Options...";
		Click += (s, e) => new OptionsDialog().ShowDialog();
	}
}

// Makes the control for each kind of tweak; each reads its tweak and writes it back when changed. A Vista-only tweak's
// control is disabled where VistaOnlyAttribute.IsDisabled says so.
internal static class TweakerAdapter
{
	public static Control CreateControl(IBooleanTweaker tweak) => new TweakCheckEdit { Text = tweak.Name, Tweaker = tweak, AutoSize = true, Enabled = !VistaOnlyAttribute.IsDisabled(tweak, false) };

	public static Control CreateControl(IIntervalSelecter tweak, int width) => Number(tweak, tweak.Minimum, tweak.Maximum, tweak.Increment, Read(() => tweak.Interval), value => tweak.Interval = value, width);

	public static Control CreateControl(IUpDownSelector tweak) => Number(tweak, tweak.MinValue, tweak.MaxValue, 1, Read(() => tweak.SelectedValue), value => tweak.SelectedValue = value, 200);

	public static Control CreateControl(IUpDownBooleanComponent tweak) => Number(tweak, tweak.MinValue, tweak.MaxValue, 1, Read(() => tweak.SelectedValue), value => tweak.SelectedValue = value, 200);

	public static Control CreateControl(ISelectTweaker tweak) => Choice(tweak, tweak.SubTweaks);

	public static Control CreateControl(ISelectBooleanComponent tweak)
	{
		Control panel = Choice(tweak, tweak.BoolVals);
		CheckEdit check = new CheckEdit { Checked = Read(() => tweak.Value), Dock = DockStyle.Left, Width = 20 };
		check.CheckedChanged += (s, e) => tweak.Value = check.Checked;
		panel.Controls.Add(check);
		return panel;
	}

	public static Control CreateControl(IProgramsLauncher tweak, int width)
	{
		SimpleButton button = new SimpleButton { Text = tweak.Name, Width = width, Enabled = !VistaOnlyAttribute.IsDisabled(tweak, false) };
		button.Click += (s, e) =>
		{
			try
			{
				tweak.Launch();
			}
			catch (Exception ex)
			{
				ErrorLogger.ReportException(ex);
			}
		};
		return button;
	}

	public static Control CreateControl(IFolderTweaker tweak)
	{
		TextEdit path = new TextEdit { Text = Read(() => tweak.FolderPath), Width = 200 };
		path.Validated += (s, e) => tweak.FolderPath = path.Text;
		return Labeled(tweak, path, 400);
	}

	// TweakGroups: one control per tweak, by the interface it has.
	public static Control[] CreateControls(ITweaker[] tweaks) => tweaks.Select(tweak =>
		tweak is IBooleanTweaker boolean ? CreateControl(boolean) :
		tweak is IIntervalSelecter interval ? CreateControl(interval, 155) :
		tweak is IUpDownBooleanComponent upDownBoolean ? CreateControl(upDownBoolean) :
		tweak is IUpDownSelector upDown ? CreateControl(upDown) :
		tweak is ISelectBooleanComponent selectBoolean ? CreateControl(selectBoolean) :
		tweak is ISelectTweaker select ? CreateControl(select) :
		tweak is IFolderTweaker folder ? CreateControl(folder) :
		CreateControl((IProgramsLauncher)tweak, 150)).ToArray();

	// A value this machine's settings don't hold reads as the default; the failure goes to the log.
	private static T Read<T>(Func<T> read)
	{
		try
		{
			return read();
		}
		catch (Exception ex)
		{
			ErrorLogger.WriteToEventLog(ex);
			return default(T);
		}
	}

	private static Panel Labeled(ITweaker tweak, Control editor, int width)
	{
		Panel panel = new Panel { Width = width, Height = 24, Enabled = !VistaOnlyAttribute.IsDisabled(tweak, false) };
		editor.Dock = DockStyle.Right;
		editor.Width = Math.Min(editor.Width, width / 2);
		panel.Controls.Add(new Label { Text = tweak.Name, Dock = DockStyle.Fill, TextAlign = System.Drawing.ContentAlignment.MiddleLeft });
		panel.Controls.Add(editor);
		return panel;
	}

	private static Control Number(ITweaker tweak, int minimum, int maximum, int increment, int value, Action<int> write, int width)
	{
		SpinEdit spin = new SpinEdit { Minimum = minimum, Maximum = maximum, Increment = Math.Max(1, increment), Width = 80 };
		spin.Value = Math.Max(minimum, Math.Min(maximum, value));
		spin.ValueChanged += (s, e) => write((int)spin.Value);
		return Labeled(tweak, spin, width);
	}

	private static Control Choice(ITweaker tweak, IBooleanTweaker[] options)
	{
		ComboBox combo = new ComboBox { DropDownStyle = ComboBoxStyle.DropDownList, Width = 120 };
		combo.Items.AddRange(options.Select(option => (object)option.Name).ToArray());
		combo.SelectedIndex = Array.FindIndex(options, option => Read(() => option.Value));
		combo.SelectedIndexChanged += (s, e) => options[combo.SelectedIndex].Value = true;
		return Labeled(tweak, combo, 300);
	}
}

// SettingsDialog's validators: ValidatorGroup and RequiredFieldValidator; the request button is refused while a field is empty.
internal class RequestValidatorGroup : ValidatorGroup
{
	public void SetTrigger(Control trigger)
	{
		this.trigger = trigger;
		// Only the request is refused: the dialog closes whatever its fields hold.
		trigger.FindForm().FormClosing += (s, e) => e.Cancel = false;
	}
}
