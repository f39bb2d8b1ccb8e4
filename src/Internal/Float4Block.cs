/*
 * Stores four floats, X, Y, Z and W, in order.
 */
using System.Security;
internal struct Float4Block
{
    public float X;
    public float Y;
    public float Z;
    public float W;
}
