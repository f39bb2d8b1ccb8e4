/*
 * Groups one value each of three types into a single plain struct.
 */
using System.Security;
internal struct BindingSet
{
    public aox Primary;
    public ado Secondary;
    public tx Tertiary;
}
