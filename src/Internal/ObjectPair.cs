/*
 * Pairs two values of different types in one public struct.
 */
using System.Runtime.CompilerServices;
public struct ObjectPair
{
    public agt First;
    public es Second;
}
