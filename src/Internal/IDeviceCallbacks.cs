/// <summary>
/// Defines callbacks that register or visit items for a context, toggle two flags, and get or set a
/// state value.
/// </summary>
internal interface IDeviceCallbacks
{
    void Register(jl context, hm item);

    void Visit(jl context, vd item);

    xl GetState();

    void SetState(xl state);

    void SetFirstFlag(jl context, bool enabled);

    void SetSecondFlag(jl context, bool enabled);
}
