/// <summary>
/// Wraps a single handle field in its own struct type.
/// </summary>
internal struct HandleHolder2
{
    public akp Handle;
}
