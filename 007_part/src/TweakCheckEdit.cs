using System;
using DevExpress.XtraEditors;
using Interfaces;

// A check box bound to a boolean tweak: shows the tweak's value (turned over when Inverted) and, with AutoApply,
// writes a change back to the tweak.
public class TweakCheckEdit : CheckEdit
{
	private IBooleanTweaker tweaker;
	private bool loading;

	public IBooleanTweaker Tweaker
	{
		get => tweaker;
		set
		{
			tweaker = value;
			ReadTweak();
		}
	}

	public bool Inverted { get; set; }

	public bool AutoApply { get; set; } = true;

	private void ReadTweak()
	{
		if (tweaker == null)
		{
			return;
		}
		loading = true;
		try
		{
			Checked = tweaker.Value != Inverted;
		}
		catch (Exception ex)
		{
			// A tweak whose setting this machine lacks shows unchecked; the failure goes to the log.
			ErrorLogger.WriteToEventLog(ex);
		}
		loading = false;
	}

	protected override void OnCheckedChanged(EventArgs e)
	{
		base.OnCheckedChanged(e);
		if (!loading && AutoApply && tweaker != null)
		{
			tweaker.Value = Checked != Inverted;
		}
	}
}
