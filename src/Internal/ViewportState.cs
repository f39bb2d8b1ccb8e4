/*
 * Holds a primary value, a float min and max, four settings and three vectors.
 */
using System.Security;
internal struct ViewportState
{
    public iu Primary;
    public float MinValue;
    public float MaxValue;
    public kc FirstSetting;
    public kc SecondSetting;
    public kc ThirdSetting;
    public kc FourthSetting;
    public aas FirstVector;
    public aas SecondVector;
    public aas ThirdVector;
}
