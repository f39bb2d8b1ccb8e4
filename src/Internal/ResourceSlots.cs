/*
 * Holds four handles, First through Fourth, as separate fields.
 */
using System.Security;
internal struct ResourceSlots
{
    public akp First;
    public akp Second;
    public akp Third;
    public akp Fourth;
}
