// Object snaps of the drawing editor (DraftingDemo.Form1): the points of each objectSnapType that an
// item offers, and the one nearest the cursor.
using System;
using System.Collections.Generic;
using DraftingST;

namespace DraftingDemo
{
    internal static class ObjectSnap
    {
        /// <summary>
        /// Yields the candidate points of one item for one snap type, lazily. A kind with no such
        /// point yields nothing; for example, a text answers only the Point snap.
        /// </summary>
        public static IEnumerable<double[]> Points(DxfItem it, objectSnapType type)
        {
            switch (type)
            {
                case objectSnapType.Point:
                    if (it.Kind == DxfKind.Point || it.Kind == DxfKind.Text) yield return new[] { it.X1, it.Y1 };
                    break;
                case objectSnapType.EndPoint:
                    if (it.Kind == DxfKind.Line) { yield return new[] { it.X1, it.Y1 }; yield return new[] { it.X2, it.Y2 }; }
                    if (it.Kind == DxfKind.Arc) { yield return OnArc(it, it.StartAngle); yield return OnArc(it, it.EndAngle); }
                    break;
                case objectSnapType.Mid:
                    if (it.Kind == DxfKind.Line) yield return new[] { (it.X1 + it.X2) / 2, (it.Y1 + it.Y2) / 2 };
                    // The midpoint is taken half the sweep past the start, so an arc that wraps
                    // through 0° is handled.
                    if (it.Kind == DxfKind.Arc) yield return OnArc(it, it.StartAngle + Sweep(it) / 2);
                    break;
                case objectSnapType.Center:
                    if (it.Kind == DxfKind.Arc || it.Kind == DxfKind.Circle) yield return new[] { it.X1, it.Y1 };
                    break;
                case objectSnapType.Quad:
                    if (it.Kind == DxfKind.Arc || it.Kind == DxfKind.Circle)
                        for (int q = 0; q < 360; q += 90)
                            if (it.Kind == DxfKind.Circle || Mod360(q - it.StartAngle) <= Sweep(it)) yield return OnArc(it, q);
                    break;
            }
        }

        /// <summary>The snap point of the given type nearest (x, y) within tolerance, or null.</summary>
        public static double[] Find(IEnumerable<DxfItem> items, double x, double y, objectSnapType type, double tolerance)
        {
            double[] best = null;
            // Starting at the tolerance rejects farther points. Using <= lets a later point at an
            // equal distance win.
            double bestDistance = tolerance;
            foreach (var it in items)
                foreach (var p in Points(it, type))
                {
                    double d = Math.Sqrt((p[0] - x) * (p[0] - x) + (p[1] - y) * (p[1] - y));
                    if (d <= bestDistance) { best = p; bestDistance = d; }
                }
            return best;
        }

        public static double Sweep(DxfItem it)
        {
            // Counterclockwise span in [0, 360). Zero means start equals end, which is taken as a
            // full turn, so a circle (0→360) sweeps 360.
            double s = Mod360(it.EndAngle - it.StartAngle);
            return s == 0 ? 360 : s;
        }

        public static double[] OnArc(DxfItem it, double degrees) =>
            new[] { it.X1 + it.Radius * Math.Cos(degrees * Math.PI / 180), it.Y1 + it.Radius * Math.Sin(degrees * Math.PI / 180) };

        /// <summary>
        /// C#'s % keeps the sign of the dividend, so adding 360 and applying % again puts any angle
        /// in [0, 360). Example: −90 becomes 270.
        /// </summary>
        private static double Mod360(double a) => ((a % 360) + 360) % 360;
    }
}
