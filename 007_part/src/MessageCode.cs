/// <summary>
/// Enumerates three message codes with the explicit integer values 4096, 4150 and 4151.
/// </summary>
public enum MessageCode
{
    Code0 = 4096,
    Code1 = 4150,
    Code2 = 4151
}
