/*
 * Links an item with an int index and a link value.
 */
using System;
internal struct ItemLinkRecord
{
    public agt Item;
    public int Index;
    public lo Link;
}
