/*
 * Stores four floats, X, Y, Z and W, with no checks.
 */
using System.Security;
internal struct Float4
{
    public float X;
    public float Y;
    public float Z;
    public float W;
}
