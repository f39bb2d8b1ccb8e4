/*
 * Holds two ints, two links and a handle between them.
 */
using System.Security;
internal struct ItemStateRecord
{
    public int First;
    public int Second;
    public ajh FirstLink;
    public akp Handle;
    public ajh SecondLink;
}
