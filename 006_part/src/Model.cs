public class Model
{
  private string name;
  private int size;
  private string label;
  private string path;
  private string source;
  private string target;
  private int width;
  private int height;
  private Model.Part[] parts;

  public string Name
  {
    get => this.name;
    set => this.name = value;
  }

  public int Size
  {
    get => this.size;
    set => this.size = value;
  }

  public string Label
  {
    get => this.label;
    set => this.label = value;
  }

  public string Path
  {
    get => this.path;
    set => this.path = value;
  }

  public string Source
  {
    get => this.source;
    set => this.source = value;
  }

  public string Target
  {
    get => this.target;
    set => this.target = value;
  }

  public int Width
  {
    get => this.width;
    set => this.width = value;
  }

  public int Height
  {
    get => this.height;
    set => this.height = value;
  }

  public Model.Part[] Parts
  {
    get => this.parts;
    set => this.parts = value;
  }

  public Model() => this.Parts = new Model.Part[0];

  public class Part
  {
    private int index;
    private int offset;
    private int length;
    private int flags;
    private int kind;
    private int group;
    private int weight;
    private float scale;

    public int Index
    {
      get => this.index;
      set => this.index = value;
    }

    public int Offset
    {
      get => this.offset;
      set => this.offset = value;
    }

    public int Length
    {
      get => this.length;
      set => this.length = value;
    }

    public int Flags
    {
      get => this.flags;
      set => this.flags = value;
    }

    public int Kind
    {
      get => this.kind;
      set => this.kind = value;
    }

    public int Group
    {
      get => this.group;
      set => this.group = value;
    }

    public int Weight
    {
      get => this.weight;
      set => this.weight = value;
    }

    public float Scale
    {
      get => this.scale;
      set => this.scale = value;
    }
  }
}
