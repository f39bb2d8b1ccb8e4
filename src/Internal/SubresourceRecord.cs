/// <summary>
/// Groups an int pair, two values and a handle.
/// </summary>
internal struct SubresourceRecord
{
    public IntPair Pair;
    public asc Primary;
    public ano Secondary;
    public akp Handle;
}
