// A product a SkinPreviewPanel row shows: its name, description and version; the row's toggle keeps
// its setting under the name.
public class ProductInfo
{
	private readonly string name;
	private readonly string description;
	private readonly string version;

	public ProductInfo(string name, string description, string version)
	{
		this.name = name;
		this.description = description;
		this.version = version;
	}

	public string GetName() => name;

	public string GetDescription() => description;

	public string GetVersion() => version;
}
