/*
 * Maps two values of one type to one result value.
 */
using System.Security;
internal delegate ajm ShaderCallback(kh first, kh second);
