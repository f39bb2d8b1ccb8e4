/*
 * Holds three Guids, twelve ints and two shorts. In sequential order the Guids take bytes 0 to 47,
 * the ints start at 48, and the shorts land at 96 and 98.
 */
using System;
using System.Runtime.InteropServices;
using System.Security;
internal struct GuidRecord
{
    public Guid FirstGuid;
    public Guid SecondGuid;
    public Guid ThirdGuid;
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
    public int Value11;
    public int Value12;
    public short FirstShort;
    public short SecondShort;
}
