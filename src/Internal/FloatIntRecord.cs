/*
 * Holds three ints followed by one float value.
 */
using System.Security;
internal struct FloatIntRecord
{
    public int First;
    public int Second;
    public int Third;
    public float Value;
}
