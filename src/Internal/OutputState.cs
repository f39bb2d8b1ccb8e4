/*
 * Holds fourteen handles, Handle1 through Handle14, as a fixed set of separate fields rather than
 * an array, so it copies whole.
 */
using System.Security;
public struct OutputState
{
    public akp Handle1;
    public akp Handle2;
    public akp Handle3;
    public akp Handle4;
    public akp Handle5;
    public akp Handle6;
    public akp Handle7;
    public akp Handle8;
    public akp Handle9;
    public akp Handle10;
    public akp Handle11;
    public akp Handle12;
    public akp Handle13;
    public akp Handle14;
}
