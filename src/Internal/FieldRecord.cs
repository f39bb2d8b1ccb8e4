/*
 * Holds five ints followed by two option values.
 */
using System.Security;
internal struct FieldRecord
{
    public int First;
    public int Second;
    public int Third;
    public int Fourth;
    public int Fifth;
    public tx FirstOption;
    public ado SecondOption;
}
