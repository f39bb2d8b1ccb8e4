/// <summary>
/// Holds three values of one type plus a mode in one struct.
/// </summary>
public struct ColorState
{
    public fi First;
    public fi Second;
    public fi Third;
    public wl Mode;
}
