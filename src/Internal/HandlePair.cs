/*
 * Holds two handles, First and Second, as one plain value.
 */
using System.Security;
internal struct HandlePair
{
    public akp First;
    public akp Second;
}
