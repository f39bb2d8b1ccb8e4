/*
 * Receives value by reference, so the callee can read it and also replace it.
 */
using System.Security;
internal delegate void RefCallback<T>(object source, ref T value);
