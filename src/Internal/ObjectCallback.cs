/*
 * Takes a source object and must assign result before it returns.
 */
using System.Security;
internal delegate void ObjectCallback<T>(object source, out T result);
