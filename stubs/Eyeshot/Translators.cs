// Stand-in for devDept Eyeshot (a CAD/3D control that can't be had here): its file writers.
// WriteAutodesk writes the model's lines, circles, arcs, texts, meshes (3DFACE) and block references as ASCII DXF
// (DWG is a closed binary format: a .dwg name gets DXF content under a .dxf name). WritePDF has no
// renderer to draw with and says so.
using System;
using System.Drawing;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Text;
using System.Windows.Forms;
using devDept.Eyeshot.Entities;

namespace devDept.Eyeshot.Translators
{
    /// <summary>A hatched region read from a drawing.</summary>
    public class HatchRegion : Entities.Region
    {
        public string PatternName { get; set; }
        public HatchRegion(params Geometry.Point3D[][] contours) : base(contours) { }
    }

    public abstract class WriteFileAsync : WorkUnit
    {
        public string FileName { get; protected set; }
    }

    public class WriteAutodeskParams
    {
        public Model Model { get; }
        public WriteAutodeskParams(Model model) { Model = model; }
    }

    public class WritePdfParams
    {
        public Model Model { get; }
        public WritePdfParams(Model model, Size paperSize, Rectangle drawingArea) { Model = model; }
    }

    public class WriteAutodesk : WriteFileAsync
    {
        readonly WriteAutodeskParams p;
        public WriteAutodesk(WriteAutodeskParams p, string fileName) { this.p = p; FileName = fileName; }

        public override void DoWork()
        {
            // The caller's FileName is changed to the .dxf name here, so a caller must read
            // FileName back after DoWork to find the file.
            if (Path.GetExtension(FileName).Equals(".dwg", StringComparison.OrdinalIgnoreCase)) FileName = Path.ChangeExtension(FileName, ".dxf");
            var sb = new StringBuilder();
            void G(int code, object v) => sb.Append(code).Append('\n').Append(Convert.ToString(v, CultureInfo.InvariantCulture)).Append('\n');
            void P(int code, Geometry.Point3D pt) { G(code, pt.X); G(code + 10, pt.Y); G(code + 20, pt.Z); }
            G(0, "SECTION"); G(2, "ENTITIES");
            void W(Entity e, Geometry.Point3D o)
            {
                Geometry.Point3D Q(Geometry.Point3D v) => new Geometry.Point3D(v.X + o.X, v.Y + o.Y, v.Z + o.Z);
                switch (e)
                {
                    case Line l: G(0, "LINE"); G(8, e.LayerName); P(10, Q(l.StartPoint)); P(11, Q(l.EndPoint)); break;
                    case Circle c: G(0, "CIRCLE"); G(8, e.LayerName); P(10, Q(c.Center)); G(40, c.Radius); break;
                    case Arc a: G(0, "ARC"); G(8, e.LayerName); P(10, Q(a.Center)); G(40, a.Radius); G(50, a.StartAngle * 180 / Math.PI); G(51, a.EndAngle * 180 / Math.PI); break;
                    case Text t: G(0, "TEXT"); G(8, e.LayerName); P(10, Q(t.InsertionPoint)); G(40, t.Height); G(1, t.TextString); break;
                    case Mesh m:
                        foreach (var tr in m.Triangles)
                        {
                            G(0, "3DFACE"); G(8, e.LayerName);
                            for (int i = 0; i < 4; i++) P(10 + i, Q(m.Vertices[tr[Math.Min(i, 2)]]));
                        }
                        break;
                    case BlockReference r:
                        var b = p.Model.Blocks[r.BlockName];
                        // A block's entities are written inline, moved by the insertion point only
                        // (no rotation or scale), and an unknown block name writes nothing.
                        // Eyeshot instead writes the block definition and an INSERT entity that
                        // refers to it.
                        if (b != null) foreach (var be in b.Entities) W(be, Q(r.InsertionPoint));
                        break;
                }
            }
            foreach (var e in p.Model.Entities.Where(x => x.Visible)) W(e, new Geometry.Point3D());
            G(0, "ENDSEC"); G(0, "EOF");
            File.WriteAllText(FileName, sb.ToString());
        }
    }

    public class WritePDF : WriteFileAsync
    {
        public WritePDF(WritePdfParams p, string fileName) { FileName = fileName; }
        public override void DoWork() =>
            MessageBox.Show("PDF export needs the 3D renderer, which this build does not include. Export to DXF instead.", "PDF");
    }
}
