/*
 * Holds one handle followed by ten ints, Value1 through Value10.
 */
using System.Security;
internal struct StateRecord
{
    public akp Handle;
    public int Value1;
    public int Value2;
    public int Value3;
    public int Value4;
    public int Value5;
    public int Value6;
    public int Value7;
    public int Value8;
    public int Value9;
    public int Value10;
}
