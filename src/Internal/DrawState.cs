/// <summary>
/// Holds one state value and three handles together.
/// </summary>
public struct DrawState
{
    public zo State;
    public akp FirstHandle;
    public akp SecondHandle;
    public akp ThirdHandle;
}
