// A product a SkinPreviewPanel row shows: its name (a), description (b) and version (d); the row's toggle keeps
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

	public string a() => name;

	public string b() => description;

	public string d() => version;
}
