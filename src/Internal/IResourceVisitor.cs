/// <summary>
/// Receives items one at a time through Visit and reports an int through GetCount.
/// </summary>
internal interface IResourceVisitor
{
    void Visit(vd item);

    int GetCount();
}
