/// <summary>
/// Enumerates four phases, Phase0 through Phase3, with implicit values 0 to 3.
/// </summary>
public enum PhaseKind
{
    Phase0,
    Phase1,
    Phase2,
    Phase3
}
