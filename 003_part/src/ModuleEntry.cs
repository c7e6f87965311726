using System;

internal class ModuleEntry
{
    private readonly ContentGroup owner;
    private Type itemType;
    private string imagePath;
    private string caption;
    private string description;
    private bool isPrimary;

    public Type ItemType
    {
        get
        {
            return this.itemType;
        }
        private set
        {
            this.itemType = value;
        }
    }


    public string ImagePath
    {
        get
        {
            return this.imagePath;
        }
        private set
        {
            this.imagePath = value;
        }
    }


    public string Caption
    {
        get
        {
            return this.caption;
        }
        private set
        {
            this.caption = value;
        }
    }


    public string Description
    {
        get
        {
            return this.description;
        }
        private set
        {
            this.description = value;
        }
    }


    public bool IsPrimary
    {
        get
        {
            return this.isPrimary;
        }
        private set
        {
            this.isPrimary = value;
        }
    }


    public ModuleEntry(ContentGroup owner, string imagePath, string caption, string description, bool isPrimary = false)
    {
        this.owner = owner;
        this.ImagePath = imagePath;
        this.Caption = caption;
        this.Description = description;
        this.IsPrimary = isPrimary;
    }


    public ModuleEntry(ContentGroup owner, Type itemType, string imagePath, string caption, string description, bool isPrimary = false) : this(owner, imagePath, caption, description, isPrimary)
    {
        this.ItemType = itemType;
    }


    public ContentGroup Owner
    {
        get
        {
            return this.owner;
        }
    }
}
