/*
 * Pairs one float with a handle value in one struct.
 */
using System.Security;
internal struct FloatHandleRecord
{
    public float Value;
    public hf Handle;
}
