/// <summary>
/// Pairs one item with one value in a struct.
/// </summary>
internal struct PairRecord
{
    public aba Item;
    public aao Value;
}
