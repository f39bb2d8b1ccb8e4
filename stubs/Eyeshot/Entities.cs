// Stand-in for devDept Eyeshot (a CAD/3D control that can't be had here): the entities the
// program puts in a model. Each keeps its defining points and attributes (layer, colour, material,
// XData, selection); moves, rotations and bounding boxes are computed on those points.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using devDept.Geometry;

namespace devDept.Eyeshot.Entities
{
    public enum colorMethodType { byLayer, byEntity, byParent }

    public abstract class Entity
    {
        /// <summary>Defining points; transforms and the bounding box work on them.</summary>
        public Point3D[] Vertices { get; set; } = new Point3D[0];
        public string LayerName { get; set; } = "Default";
        public string MaterialName { get; set; }
        public Color Color { get; set; } = Color.Black;
        public colorMethodType ColorMethod { get; set; } = colorMethodType.byLayer;
        public bool Selected { get; set; }
        public bool Visible { get; set; } = true;
        public List<KeyValuePair<short, object>> XData { get; set; }
        public float LineTypeScale { get; set; } = 1;

        /// <summary>
        /// Computed on every read from the non-null defining points only, and an entity with none
        /// gives the origin; in Eyeshot the box is taken from the full regenerated geometry, so the
        /// curved entities below can get a smaller box here.
        /// </summary>
        public Point3D BoxMin => Box(Enumerable.Min);
        public Point3D BoxMax => Box(Enumerable.Max);
        Point3D Box(Func<IEnumerable<double>, double> f)
        {
            var v = Vertices.Where(p => p != null).ToList();
            return v.Count == 0 ? new Point3D() : new Point3D(f(v.Select(p => p.X)), f(v.Select(p => p.Y)), f(v.Select(p => p.Z)));
        }

        public virtual void TransformBy(Transformation t) { foreach (var p in Vertices) p?.TransformBy(t); }
        public void Translate(double dx, double dy, double dz = 0) => TransformBy(new Translation(dx, dy, dz));
        public void Rotate(double angle, Vector3D axis) => TransformBy(new Rotation(angle, axis));
        /// <summary>
        /// Does nothing in this stub; in Eyeshot, Regen rebuilds the entity's drawing data from its
        /// geometry.
        /// </summary>
        public virtual void Regen(double tolerance = 0) { }
    }

    public class EntityList : List<Entity>
    {
        public Point3D BoxMin { get; private set; } = new Point3D();
        public Point3D BoxMax { get; private set; } = new Point3D();
        public void Add(Entity e, Color color) { e.Color = color; e.ColorMethod = colorMethodType.byEntity; Add(e); }
        public void Add(Entity e, string layerName) { e.LayerName = layerName; Add(e); }
        public void Regen() { foreach (var e in this) e.Regen(); }
        /// <summary>Recomputes the scene's bounding box from the visible entities.</summary>
        public void UpdateBoundingBox()
        {
            var pts = this.Where(e => e.Visible).SelectMany(e => new[] { e.BoxMin, e.BoxMax }).ToList();
            if (pts.Count == 0) return;
            BoxMin = new Point3D(pts.Min(p => p.X), pts.Min(p => p.Y), pts.Min(p => p.Z));
            BoxMax = new Point3D(pts.Max(p => p.X), pts.Max(p => p.Y), pts.Max(p => p.Z));
        }
    }

    public class Line : Entity
    {
        public Line(Point3D start, Point3D end) { Vertices = new[] { start, end }; }
        public Line(double x1, double y1, double x2, double y2) : this(new Point3D(x1, y1), new Point3D(x2, y2)) { }
        public Line(double x1, double y1, double z1, double x2, double y2, double z2) : this(new Point3D(x1, y1, z1), new Point3D(x2, y2, z2)) { }
        public Point3D StartPoint => Vertices[0];
        public Point3D EndPoint => Vertices[1];
    }

    /// <summary>Circle kept as centre plus two points on its plane's axes, so rotations move its plane.</summary>
    public class Circle : Entity
    {
        public double Radius { get; }
        public Circle(Point3D center, double radius)
        {
            Radius = radius;
            // Only these five points reach the box: for a unit circle at the origin rotated 45°
            // about Z they sit at (±0.707, ±0.707), so the box here is 1.414 wide, where the curve
            // that Eyeshot bounds spans 2.
            Vertices = new[] { center, new Point3D(center.X + radius, center.Y, center.Z), new Point3D(center.X, center.Y + radius, center.Z),
                               new Point3D(center.X - radius, center.Y, center.Z), new Point3D(center.X, center.Y - radius, center.Z) };
        }
        public Circle(double x, double y, double z, double radius) : this(new Point3D(x, y, z), radius) { }
        public Point3D Center => Vertices[0];
    }

    /// <summary>Arc in the XY plane from startAngle to endAngle (radians, counter-clockwise).</summary>
    public class Arc : Entity
    {
        public double Radius { get; }
        public double StartAngle { get; }
        public double EndAngle { get; }
        public Arc(Point3D center, double radius, double startAngle, double endAngle)
        {
            Radius = radius; StartAngle = startAngle; EndAngle = endAngle;
            // The box comes from the centre and the two end points only: a unit arc at the origin
            // from 0 to π gives (0,0), (1,0) and (-1,0), so BoxMax.Y is 0 here, while the drawn
            // curve that Eyeshot bounds reaches 1.
            Vertices = new[] { center, new Point3D(center.X + radius * Math.Cos(startAngle), center.Y + radius * Math.Sin(startAngle), center.Z),
                               new Point3D(center.X + radius * Math.Cos(endAngle), center.Y + radius * Math.Sin(endAngle), center.Z) };
        }
        public Point3D Center => Vertices[0];
    }

    public class Text : Entity
    {
        public string TextString { get; set; }
        public double Height { get; set; }
        public string StyleName { get; set; }
        public Text(double x, double y, double z, string text, double height) { Vertices = new[] { new Point3D(x, y, z) }; TextString = text; Height = height; }
        public Text(double x, double y, string text, double height) : this(x, y, 0, text, height) { }
        public Point3D InsertionPoint => Vertices[0];
    }

    /// <summary>Aligned dimension on a plane between two points, its line through a third.</summary>
    public class LinearDim : Entity
    {
        public Plane Plane { get; }
        public double TextHeight { get; set; }
        public LinearDim(Plane plane, Point3D p1, Point3D p2, Point3D dimLinePoint, double textHeight)
        {
            Plane = plane; TextHeight = textHeight; Vertices = new[] { p1, p2, dimLinePoint };
        }
    }

    /// <summary>Closed planar contour(s); the first is the outer one, any others are holes.</summary>
    public class Region : Entity
    {
        public List<Point3D[]> ContourList { get; } = new List<Point3D[]>();
        public Region(params Point3D[][] contours) { ContourList.AddRange(contours); Vertices = contours.SelectMany(c => c).ToArray(); }
    }

    /// <summary>Triangle mesh: vertices plus index triples.</summary>
    public class Mesh : Entity
    {
        public enum natureType { Plain, Smooth, RichPlain, RichSmooth }
        public enum edgeStyleType { None, Sharp, Free, Boundaries }
        public edgeStyleType EdgeStyle { get; set; }
        public int[][] Triangles { get; set; } = new int[0][];
        public Mesh() { }
        /// <summary>
        /// The nature argument is dropped here, unlike Eyeshot, which keeps it as the mesh's
        /// nature.
        /// </summary>
        public Mesh(Point3D[] vertices, int[][] triangles, natureType nature) { Vertices = vertices; Triangles = triangles; }

        /// <summary>Arrow along +X: a cylindrical shaft (radius, length) and a cone head (radius, length), n-sided.</summary>
        public static Mesh CreateArrow(double shaftRadius, double shaftLength, double headRadius, double headLength, int slices, natureType nature)
        {
            var v = new List<Point3D>(); var t = new List<int[]>();
            for (int i = 0; i < slices; i++)
            {
                double a = 2 * Math.PI * i / slices, c = Math.Cos(a), s = Math.Sin(a);
                v.Add(new Point3D(0, shaftRadius * c, shaftRadius * s));
                v.Add(new Point3D(shaftLength, shaftRadius * c, shaftRadius * s));
                v.Add(new Point3D(shaftLength, headRadius * c, headRadius * s));
            }
            int tip = v.Count; v.Add(new Point3D(shaftLength + headLength, 0, 0));
            for (int i = 0; i < slices; i++)
            {
                int j = (i + 1) % slices;
                t.Add(new[] { 3 * i, 3 * j, 3 * j + 1 }); t.Add(new[] { 3 * i, 3 * j + 1, 3 * i + 1 });
                t.Add(new[] { 3 * i + 2, 3 * j + 2, tip });
            }
            return new Mesh(v.ToArray(), t.ToArray(), nature);
        }
    }

    public class BlockReference : Entity
    {
        public string BlockName { get; set; }
        /// <summary>
        /// The rotation argument is ignored here, unlike Eyeshot, where it turns the block
        /// reference about its insertion point.
        /// </summary>
        public BlockReference(Point3D insertion, string blockName, double rotation) { Vertices = new[] { insertion }; BlockName = blockName; }
        public Point3D InsertionPoint => Vertices[0];
        /// <summary>The block's name: the program reads the element's kind and name from it ("x_BeamE_name_…").</summary>
        public override string ToString() => BlockName;
    }
}
