/*
 * Lists object snap kinds, with None as the zero default value.
 */
namespace DraftingST
{
    internal enum objectSnapType
    {
        None,
        Point,
        EndPoint,
        Mid,
        Center,
        Quad
    }
}
