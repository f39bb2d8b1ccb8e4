/// <summary>
/// Holds a state, two int pairs with two ints after each, and settings.
/// </summary>
internal struct PipelineRecord
{
    public xa State;
    public IntPair FirstPair;
    public int FirstValue;
    public int SecondValue;
    public IntPair SecondPair;
    public int ThirdValue;
    public int FourthValue;
    public sl Settings;
}
