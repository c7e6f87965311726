/// <summary>
/// Plain holder for one entry, made of five strings (key, label, detail, category, description) and
/// three flags (enabled, visible, selected). Each property reads or writes its backing field
/// directly, with no validation or change notification. Until they are assigned, the strings are
/// null and the flags false.
/// </summary>
public class EntryData
{
	private string key;

	private string label;

	private bool isEnabled;

	private string detail;

	private bool isVisible;

	private string category;

	private string description;

	private bool isSelected;

	public string Key
	{
		get
		{
			return this.key;
		}
		set
		{
			this.key = value;
		}
	}

	public string Label
	{
		get
		{
			return this.label;
		}
		set
		{
			this.label = value;
		}
	}

	public bool IsEnabled
	{
		get
		{
			return this.isEnabled;
		}
		set
		{
			this.isEnabled = value;
		}
	}

	public string Detail
	{
		get
		{
			return this.detail;
		}
		set
		{
			this.detail = value;
		}
	}

	public bool IsVisible
	{
		get
		{
			return this.isVisible;
		}
		set
		{
			this.isVisible = value;
		}
	}

	public string Category
	{
		get
		{
			return this.category;
		}
		set
		{
			this.category = value;
		}
	}

	public string Description
	{
		get
		{
			return this.description;
		}
		set
		{
			this.description = value;
		}
	}

	public bool IsSelected
	{
		get
		{
			return this.isSelected;
		}
		set
		{
			this.isSelected = value;
		}
	}
}
