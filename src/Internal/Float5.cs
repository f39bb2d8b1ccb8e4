/*
 * Stores five floats in order with no added behavior.
 */
using System.Security;
internal struct Float5
{
    public float First;
    public float Second;
    public float Third;
    public float Fourth;
    public float Fifth;
}
