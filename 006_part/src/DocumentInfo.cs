using System;

public class DocumentInfo
{
  private string title;
  private string subject;
  private string creator;
  private string producer;
  private string keywords;
  private string comments;
  private string company;
  private string version;
  private string revision;
  private string checksum;
  private ulong length;
  private ulong capacity;
  private string owner;
  private string comment;
  private string location;
  private string folder;
  private string fileName;
  private string extension;
  private string mimeType;
  private string encoding;
  private string language;
  private string region;
  private string host;
  private string port;
  private string protocol;
  private DateTime createdAt;
  private string username;
  private string password;
  private string token;
  private string realm;
  private string scope;
  private string audience;
  private string note;

  public string Title
  {
    get => this.title;
    set => this.title = value;
  }

  public string Subject
  {
    get => this.subject;
    set => this.subject = value;
  }

  public string Creator
  {
    get => this.creator;
    set => this.creator = value;
  }

  public string Producer
  {
    get => this.producer;
    set => this.producer = value;
  }

  public string Keywords
  {
    get => this.keywords;
    set => this.keywords = value;
  }

  public string Comments
  {
    get => this.comments;
    set => this.comments = value;
  }

  public string Company
  {
    get => this.company;
    set => this.company = value;
  }

  public string Version
  {
    get => this.version;
    set => this.version = value;
  }

  public string Revision
  {
    get => this.revision;
    set => this.revision = value;
  }

  public string Checksum
  {
    get => this.checksum;
    set => this.checksum = value;
  }

  public ulong Length
  {
    get => this.length;
    set => this.length = value;
  }

  public ulong Capacity
  {
    get => this.capacity;
    set => this.capacity = value;
  }

  public string Owner
  {
    get => this.owner;
    set => this.owner = value;
  }

  public string Comment
  {
    get => this.comment;
    set => this.comment = value;
  }

  public string Location
  {
    get => this.location;
    set => this.location = value;
  }

  public string Folder
  {
    get => this.folder;
    set => this.folder = value;
  }

  public string FileName
  {
    get => this.fileName;
    set => this.fileName = value;
  }

  public string Extension
  {
    get => this.extension;
    set => this.extension = value;
  }

  public string MimeType
  {
    get => this.mimeType;
    set => this.mimeType = value;
  }

  public string Encoding
  {
    get => this.encoding;
    set => this.encoding = value;
  }

  public string Language
  {
    get => this.language;
    set => this.language = value;
  }

  public string Region
  {
    get => this.region;
    set => this.region = value;
  }

  public string Host
  {
    get => this.host;
    set => this.host = value;
  }

  public string Port
  {
    get => this.port;
    set => this.port = value;
  }

  public string Protocol
  {
    get => this.protocol;
    set => this.protocol = value;
  }

  public DateTime CreatedAt
  {
    get => this.createdAt;
    set => this.createdAt = value;
  }

  public string Username
  {
    get => this.username;
    set => this.username = value;
  }

  public string Password
  {
    get => this.password;
    set => this.password = value;
  }

  public string Token
  {
    get => this.token;
    set => this.token = value;
  }

  public string Realm
  {
    get => this.realm;
    set => this.realm = value;
  }

  public string Scope
  {
    get => this.scope;
    set => this.scope = value;
  }

  public string Audience
  {
    get => this.audience;
    set => this.audience = value;
  }

  public string Note
  {
    get => this.note;
    set => this.note = value;
  }
}
