// Stand-in for devDept Eyeshot (a CAD/3D control that can't be had here): the geometry types the
// program uses. They compute for real (vector algebra, plane axes, rotations, affine transforms).
using System;

namespace devDept.Geometry
{
    public class Point2D
    {
        public double X, Y;
        public Point2D() { }
        public Point2D(double x, double y) { X = x; Y = y; }
        public override string ToString() => X + ", " + Y;
    }

    public class Vector2D : Point2D
    {
        public Vector2D() { }
        public Vector2D(double x, double y) : base(x, y) { }
    }

    public class Point3D
    {
        public double X, Y, Z;
        public Point3D() { }
        public Point3D(double x, double y) { X = x; Y = y; }
        public Point3D(double x, double y, double z) { X = x; Y = y; Z = z; }
        public void TransformBy(Transformation t) { var q = t * this; X = q.X; Y = q.Y; Z = q.Z; }
        public override string ToString() => X + ", " + Y + ", " + Z;
    }

    public class Vector3D : Point3D
    {
        public Vector3D() { }
        public Vector3D(double x, double y, double z) : base(x, y, z) { }
        public static Vector3D AxisX => new Vector3D(1, 0, 0);
        public static Vector3D AxisY => new Vector3D(0, 1, 0);
        public static Vector3D AxisZ => new Vector3D(0, 0, 1);
        public double Length => Math.Sqrt(X * X + Y * Y + Z * Z);
        public void Normalize() { double l = Length; if (l > 0) { X /= l; Y /= l; Z /= l; } }
        public static Vector3D Cross(Vector3D a, Vector3D b) => new Vector3D(a.Y * b.Z - a.Z * b.Y, a.Z * b.X - a.X * b.Z, a.X * b.Y - a.Y * b.X);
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
    }
}
