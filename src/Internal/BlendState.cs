/*
 * Holds a kind, three factors, two operations and seven floats as one plain value, copied whole on
 * assignment.
 */
using System.Security;
internal struct BlendState
{
    public ahp Kind;
    public ajm FirstFactor;
    public ajm SecondFactor;
    public ajm ThirdFactor;
    public kh FirstOperation;
    public kh SecondOperation;
    public float Value1;
    public float Value2;
    public float Value3;
    public float Value4;
    public float Value5;
    public float Value6;
    public float Value7;
}
