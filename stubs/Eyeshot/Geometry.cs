// Stand-in for devDept Eyeshot (a CAD/3D control that can't be had here): the geometry types the
// program uses. They compute for real (distances, vector algebra, planes, rotations, transforms).
using System;

namespace devDept.Geometry
{
    public class Point2D
    {
        public double X, Y;
        public Point2D() { }
        public Point2D(double x, double y) { X = x; Y = y; }
        public double DistanceTo(Point2D p) => Math.Sqrt((p.X - X) * (p.X - X) + (p.Y - Y) * (p.Y - Y));
        public static Point2D operator +(Point2D a, Vector2D v) => new Point2D(a.X + v.X, a.Y + v.Y);
        public static Vector2D operator -(Point2D a, Point2D b) => new Vector2D(a.X - b.X, a.Y - b.Y);
        public override string ToString() => X + ", " + Y;
    }

    public class Vector2D : Point2D
    {
        public Vector2D() { }
        public Vector2D(double x, double y) : base(x, y) { }
        public double Length => Math.Sqrt(X * X + Y * Y);
    }

    public class Segment2D
    {
        public Point2D P0, P1;
        public Segment2D(Point2D p0, Point2D p1) { P0 = p0; P1 = p1; }
        public double Length => P0.DistanceTo(P1);

        /// <summary>Intersection point of two segments, or null when they do not cross.</summary>
        public static bool Intersection(Segment2D a, Segment2D b, out Point2D p)
        {
            p = null;
            double d1x = a.P1.X - a.P0.X, d1y = a.P1.Y - a.P0.Y, d2x = b.P1.X - b.P0.X, d2y = b.P1.Y - b.P0.Y;
            double den = d1x * d2y - d1y * d2x;
            if (Math.Abs(den) < 1e-12) return false;
            double t = ((b.P0.X - a.P0.X) * d2y - (b.P0.Y - a.P0.Y) * d2x) / den;
            double u = ((b.P0.X - a.P0.X) * d1y - (b.P0.Y - a.P0.Y) * d1x) / den;
            if (t < -1e-12 || t > 1 + 1e-12 || u < -1e-12 || u > 1 + 1e-12) return false;
            p = new Point2D(a.P0.X + t * d1x, a.P0.Y + t * d1y);
            return true;
        }
    }

    public class Point3D : ICloneable
    {
        public double X, Y, Z;
        public Point3D() { }
        public Point3D(double x, double y) { X = x; Y = y; }
        public Point3D(double x, double y, double z) { X = x; Y = y; Z = z; }
        public static Point3D Origin => new Point3D();
        public double DistanceTo(Point3D p) => Math.Sqrt((p.X - X) * (p.X - X) + (p.Y - Y) * (p.Y - Y) + (p.Z - Z) * (p.Z - Z));
        public void TransformBy(Transformation t) { var q = t * this; X = q.X; Y = q.Y; Z = q.Z; }
        public object Clone() => MemberwiseClone();
        public static Point3D operator +(Point3D a, Vector3D v) => new Point3D(a.X + v.X, a.Y + v.Y, a.Z + v.Z);
        public static Vector3D operator -(Point3D a, Point3D b) => new Vector3D(a.X - b.X, a.Y - b.Y, a.Z - b.Z);
        public static Point3D operator *(Point3D a, double s) => new Point3D(a.X * s, a.Y * s, a.Z * s);
        public static Point3D MidPoint(Point3D a, Point3D b) => new Point3D((a.X + b.X) / 2, (a.Y + b.Y) / 2, (a.Z + b.Z) / 2);
        public override string ToString() => X + ", " + Y + ", " + Z;
    }

    public class Vector3D : Point3D
    {
        public Vector3D() { }
        public Vector3D(double x, double y, double z) : base(x, y, z) { }
        public Vector3D(Point3D from, Point3D to) : base(to.X - from.X, to.Y - from.Y, to.Z - from.Z) { }
        public static Vector3D AxisX => new Vector3D(1, 0, 0);
        public static Vector3D AxisY => new Vector3D(0, 1, 0);
        public static Vector3D AxisZ => new Vector3D(0, 0, 1);
        public double Length => Math.Sqrt(X * X + Y * Y + Z * Z);
        public void Normalize() { double l = Length; if (l > 0) { X /= l; Y /= l; Z /= l; } }
        public static double Dot(Vector3D a, Vector3D b) => a.X * b.X + a.Y * b.Y + a.Z * b.Z;
        public static Vector3D Cross(Vector3D a, Vector3D b) => new Vector3D(a.Y * b.Z - a.Z * b.Y, a.Z * b.X - a.X * b.Z, a.X * b.Y - a.Y * b.X);
        public static Vector3D operator *(Vector3D a, double s) => new Vector3D(a.X * s, a.Y * s, a.Z * s);
        public static Vector3D operator +(Vector3D a, Vector3D b) => new Vector3D(a.X + b.X, a.Y + b.Y, a.Z + b.Z);
        public static Vector3D operator -(Vector3D a) => new Vector3D(-a.X, -a.Y, -a.Z);
    }

    public class Plane
    {
        public Point3D Origin;
        public Vector3D AxisX, AxisY, AxisZ;
        public Plane(Point3D origin, Vector3D normal)
        {
            Origin = origin; AxisZ = new Vector3D(normal.X, normal.Y, normal.Z); AxisZ.Normalize();
            var helper = Math.Abs(AxisZ.Z) < 0.9 ? Vector3D.AxisZ : Vector3D.AxisX;
            AxisX = Vector3D.Cross(helper, AxisZ); AxisX.Normalize();
            AxisY = Vector3D.Cross(AxisZ, AxisX);
        }
        public Plane(Point3D origin, Vector3D xAxis, Vector3D yAxis)
        {
            Origin = origin; AxisX = new Vector3D(xAxis.X, xAxis.Y, xAxis.Z); AxisX.Normalize();
            AxisY = new Vector3D(yAxis.X, yAxis.Y, yAxis.Z); AxisY.Normalize();
            AxisZ = Vector3D.Cross(AxisX, AxisY); AxisZ.Normalize();
        }
        public static Plane XY => new Plane(new Point3D(), Vector3D.AxisX, Vector3D.AxisY);
        public static Plane XZ => new Plane(new Point3D(), Vector3D.AxisX, Vector3D.AxisZ);
        public static Plane YZ => new Plane(new Point3D(), Vector3D.AxisY, Vector3D.AxisZ);
        public Vector3D Normal => AxisZ;
        /// <summary>World point of plane coordinates (u, v).</summary>
        public Point3D PointAt(double u, double v) => Origin + AxisX * u + AxisY * v;
        /// <summary>Plane coordinates of the projection of a world point.</summary>
        public Point2D Project(Point3D p) { var d = p - Origin; return new Point2D(Vector3D.Dot(d, AxisX), Vector3D.Dot(d, AxisY)); }
        public double DistanceTo(Point3D p) => Vector3D.Dot(p - Origin, AxisZ);
    }

    public class Quaternion
    {
        public double X, Y, Z, W = 1;
        public Quaternion() { }
        public Quaternion(double x, double y, double z, double w) { X = x; Y = y; Z = z; W = w; }
    }

    /// <summary>Affine 4x4 transformation (row-major, acting on column vectors).</summary>
    public class Transformation
    {
        public double[,] Matrix = { { 1, 0, 0, 0 }, { 0, 1, 0, 0 }, { 0, 0, 1, 0 }, { 0, 0, 0, 1 } };
        public Transformation() { }
        public static Transformation operator *(Transformation a, Transformation b)
        {
            var r = new Transformation();
            for (int i = 0; i < 4; i++)
                for (int j = 0; j < 4; j++)
                {
                    double s = 0; for (int k = 0; k < 4; k++) s += a.Matrix[i, k] * b.Matrix[k, j];
                    r.Matrix[i, j] = s;
                }
            return r;
        }
        public static Point3D operator *(Transformation t, Point3D p)
        {
            var m = t.Matrix;
            return new Point3D(m[0, 0] * p.X + m[0, 1] * p.Y + m[0, 2] * p.Z + m[0, 3],
                               m[1, 0] * p.X + m[1, 1] * p.Y + m[1, 2] * p.Z + m[1, 3],
                               m[2, 0] * p.X + m[2, 1] * p.Y + m[2, 2] * p.Z + m[2, 3]);
        }
    }

    public class Translation : Transformation
    {
        public Translation(double dx, double dy, double dz) { Matrix[0, 3] = dx; Matrix[1, 3] = dy; Matrix[2, 3] = dz; }
        public Translation(Vector3D v) : this(v.X, v.Y, v.Z) { }
    }

    public class Rotation : Transformation
    {
        /// <summary>Rotation by angle (radians) about an axis through the origin (Rodrigues).</summary>
        public Rotation(double angle, Vector3D axis)
        {
            var u = new Vector3D(axis.X, axis.Y, axis.Z); u.Normalize();
            double c = Math.Cos(angle), s = Math.Sin(angle), t = 1 - c;
            Matrix[0, 0] = t * u.X * u.X + c; Matrix[0, 1] = t * u.X * u.Y - s * u.Z; Matrix[0, 2] = t * u.X * u.Z + s * u.Y;
            Matrix[1, 0] = t * u.X * u.Y + s * u.Z; Matrix[1, 1] = t * u.Y * u.Y + c; Matrix[1, 2] = t * u.Y * u.Z - s * u.X;
            Matrix[2, 0] = t * u.X * u.Z - s * u.Y; Matrix[2, 1] = t * u.Y * u.Z + s * u.X; Matrix[2, 2] = t * u.Z * u.Z + c;
        }
        /// <summary>Rotation about an axis through a centre point.</summary>
        public Rotation(double angle, Vector3D axis, Point3D center)
            : this(angle, axis)
        {
            var r = new Translation(center.X, center.Y, center.Z) * new Rotation(angle, axis) * new Translation(-center.X, -center.Y, -center.Z);
            Matrix = r.Matrix;
        }
    }

    public static class Utility
    {
        public static double DegToRad(double deg) => deg * Math.PI / 180;
        public static double RadToDeg(double rad) => rad * 180 / Math.PI;
        /// <summary>Signed area of a closed polygon (shoelace), positive when counter-clockwise.</summary>
        public static double PolygonArea(Point2D[] pts)
        {
            double a = 0;
            for (int i = 0; i < pts.Length; i++) { var p = pts[i]; var q = pts[(i + 1) % pts.Length]; a += p.X * q.Y - q.X * p.Y; }
            return a / 2;
        }
    }
}
