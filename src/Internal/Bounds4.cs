/*
 * Stores four float edges; nothing here checks that Left is below Right or Top below Bottom.
 */
using System.Security;
internal struct Bounds4
{
    public float Left;
    public float Top;
    public float Right;
    public float Bottom;
}
