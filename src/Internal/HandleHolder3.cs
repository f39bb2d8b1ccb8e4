/*
 * Wraps a single handle field in its own struct type.
 */
using System.Windows.Forms;
internal struct HandleHolder3
{
    public akp Handle;
}
