/*
 * Holds three vectors, four settings and five public floats.
 */
using System.Security;
internal struct LayoutRecord
{
    public aas FirstVector;
    public aas SecondVector;
    public iu FirstSetting;
    public iu SecondSetting;
    public iu ThirdSetting;
    public iu FourthSetting;
    public aas ThirdVector;
    public float Value1;
    public float Value2;
    public float Value3;
    public float Value4;
    public float Value5;
    /// <summary>
    /// These three private floats come after the public fields. They cannot be set from outside the
    /// struct, so a default value leaves them zero.
    /// </summary>
    private float padding1;
    private float padding2;
    private float padding3;
}
