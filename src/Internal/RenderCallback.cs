/*
 * Delegate that takes a RenderContextBase and a VBOParams and returns nothing.
 */
using System.Security;
using devDept.Graphics;
internal delegate void RenderCallback(RenderContextBase renderContext, VBOParams parameters);
