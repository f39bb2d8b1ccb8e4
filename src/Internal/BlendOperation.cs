/// <summary>
/// Numbers five blend operations from one, so a default zero value matches none of them.
/// </summary>
public enum BlendOperation
{
    Add = 1,
    Subtract = 2,
    ReverseSubtract = 3,
    Minimum = 4,
    Maximum = 5
}
