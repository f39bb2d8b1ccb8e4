/// <summary>
/// Wraps a single handle field in its own struct type.
/// </summary>
internal struct HandleOnly
{
    public akp Handle;
}
