// Reader of the DXF files that the drawing editor (DraftingDemo.Form1) opens: the text DXF that the
// program writes through DXFGO.DXF_Functions. It turns LINE, LWPOLYLINE, POLYLINE, CIRCLE, ARC, POINT,
// TEXT and MTEXT into plain 2D items and expands INSERT and DIMENSION through their blocks.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Text.RegularExpressions;

namespace DraftingDemo
{
    /// <summary>
    /// Reads a text DXF file as pairs of lines, a group code then its value, and turns its drawing
    /// entities into flat 2D DxfItem records. Read sorts each entity start (code 0) into the
    /// ENTITIES list, or into the list of the block being defined under BLOCKS, and attaches every
    /// following non-zero code to the entity last opened. Convert then walks the entity list once.
    /// LWPOLYLINE, and runs of POLYLINE, VERTEX and SEQEND, become lines and bulge arcs through
    /// AddPolyline. INSERT and DIMENSION recurse into their block's entities with a chained
    /// Placement. Every coordinate passes through Place or AddLine, which map block coordinates
    /// into world coordinates before the item is added.
    /// </summary>
    internal enum DxfKind { Line, Arc, Circle, Point, Text }

    /// <summary>One 2D item: a line (X1,Y1)-(X2,Y2); an arc or circle centred at (X1,Y1), angles in
    /// degrees counterclockwise from StartAngle to EndAngle; a point or a text at (X1,Y1).</summary>
    internal sealed class DxfItem
    {
        public DxfKind Kind;
        public string Layer = "0";
        /// <summary>
        /// Radius and Height are already scaled into world units. A circle carries StartAngle 0 and
        /// EndAngle 360, so its sweep is a full turn.
        /// </summary>
        public double X1, Y1, X2, Y2, Radius, StartAngle, EndAngle, Height;
        public string Text;
    }

    internal static class DxfReader
    {
        /// <summary>
        /// One entity as read: its type name and every group code after it, in file order, with
        /// repeats kept. LWPOLYLINE repeats 10/20 once per vertex, and MTEXT repeats 3.
        /// </summary>
        private sealed class Raw
        {
            public string Type;
            public readonly List<KeyValuePair<int, string>> Codes = new List<KeyValuePair<int, string>>();
            public string Get(int code, string def = null)
            {
                // Returns the value of the first pair with that code, so for a repeated code only
                // the first value is seen. Returns def when the code is absent.
                foreach (var c in Codes) if (c.Key == code) return c.Value;
                return def;
            }
            /// <summary>
            /// Parses with the invariant culture, so a decimal point is expected whatever the
            /// machine's locale. A missing code parses def's invariant text, so def comes back
            /// unchanged. A value that is not a number throws FormatException, which Read lets
            /// through to its caller.
            /// </summary>
            public double Num(int code, double def = 0) =>
                double.Parse(Get(code, def.ToString(CultureInfo.InvariantCulture)).Trim(), CultureInfo.InvariantCulture);
        }

        public static List<DxfItem> Read(string path)
        {
            // The whole file is read at once. Because lines are taken two at a time, a trailing
            // odd line is never read.
            string[] lines = File.ReadAllLines(path);
            // Block names match case-insensitively, so an INSERT naming "Door" finds a block
            // defined as "DOOR".
            var blocks = new Dictionary<string, List<Raw>>(StringComparer.OrdinalIgnoreCase);
            var entities = new List<Raw>();
            string section = null, blockName = null;
            bool inBlockHeader = false;
            // current is the entity that receives the codes. It is null between entities, so codes
            // outside ENTITIES and block bodies (header variables, table entries) are dropped.
            Raw current = null;
            for (int i = 0; i + 1 < lines.Length; i += 2)
            {
                // Any code line that is not an integer aborts the whole read with
                // InvalidDataException, whose message gives the 1-based line number.
                if (!int.TryParse(lines[i].Trim(), out int code))
                    throw new InvalidDataException("No es un archivo DXF válido (línea " + (i + 1) + ").");
                string value = lines[i + 1];
                if (code != 0)
                {
                    if (inBlockHeader && code == 2 && blockName == null) blocks[blockName = value] = new List<Raw>();
                    else current?.Codes.Add(new KeyValuePair<int, string>(code, value));
                    continue;
                }
                string type = value.Trim();
                // Every code 0 ends the previous entity, so current and the header flag are reset
                // before the new type is examined.
                current = null;
                inBlockHeader = false;
                // A section's name is in the pair right after SECTION, so it is read from two
                // lines further on, and i += 2 skips that pair so it is attached to nothing.
                // Example: 0/SECTION/2/ENTITIES sets section to ENTITIES.
                if (type == "SECTION" && i + 3 < lines.Length) { section = lines[i + 3].Trim(); i += 2; }
                else if (type == "ENDSEC" || type == "EOF") section = null;
                else if (section == "BLOCKS")
                {
                    // BLOCK waits for its name. ENDBLK clears blockName, so nothing more is added
                    // to that block. Entities in between go into the block's list, not into the
                    // drawing.
                    if (type == "BLOCK") { inBlockHeader = true; blockName = null; }
                    else if (type == "ENDBLK") blockName = null;
                    else if (blockName != null) blocks[blockName].Add(current = new Raw { Type = type });
                }
                else if (section == "ENTITIES") entities.Add(current = new Raw { Type = type });
            }
            var items = new List<DxfItem>();
            // Starts from an identity Placement (scale 1, no rotation, no offset, no parent) at
            // nesting depth 0.
            Convert(entities, blocks, items, new Placement(), 0);
            return items;
        }

        /// <summary>Where a block's items land: scale, then rotation, then translation.</summary>
        private sealed class Placement
        {
            /// <summary>
            /// X,Y is the translation, Sx,Sy the scale factors and Angle the counterclockwise
            /// rotation in degrees. The defaults make the identity.
            /// </summary>
            public double X, Y, Sx = 1, Sy = 1, Angle;
            public Placement Parent;
            /// <summary>
            /// Maps a point into the parent's coordinates, then on up the chain to world
            /// coordinates. Example: with Sx=2, Angle=90 and X=10, (1,0) scales to (2,0), rotates
            /// to (0,2) and moves to (10,2).
            /// </summary>
            public void Apply(ref double x, ref double y)
            {
                double a = Angle * Math.PI / 180, px = x * Sx, py = y * Sy;
                x = px * Math.Cos(a) - py * Math.Sin(a) + X;
                y = px * Math.Sin(a) + py * Math.Cos(a) + Y;
                Parent?.Apply(ref x, ref y);
            }
            /// <summary>
            /// The product of |Sx| over the whole chain; Sy plays no part. It is used to scale
            /// radii and text heights.
            /// </summary>
            public double Scale => Math.Abs(Sx) * (Parent?.Scale ?? 1);
            /// <summary>
            /// True when an odd number of levels flip orientation (Sx·Sy negative), so two mirrored
            /// levels cancel. Place uses it to keep arcs counterclockwise.
            /// </summary>
            public bool Mirrored => (Sx * Sy < 0) ^ (Parent?.Mirrored ?? false);
        }

        /// <summary>
        /// Appends the items for raws to items, in order. It calls itself for block contents, with
        /// depth counting the nesting.
        /// </summary>
        private static void Convert(List<Raw> raws, Dictionary<string, List<Raw>> blocks, List<DxfItem> items, Placement at, int depth)
        {
            // Heavy-polyline state: a POLYLINE is a run of separate entities (POLYLINE, VERTEX…,
            // SEQEND), so its header and vertices have to live across loop iterations. The state
            // is local to each call, so a run never crosses into or out of a block.
            Raw polyline = null;
            var vertices = new List<double[]>();
            foreach (var r in raws)
            {
                // Entities inside a block keep their own layer, not the layer of the INSERT that
                // places them.
                string layer = r.Get(8, "0");
                switch (r.Type)
                {
                    case "LINE":
                        AddLine(items, at, layer, r.Num(10), r.Num(20), r.Num(11), r.Num(21));
                        break;
                    case "POINT":
                        items.Add(Place(new DxfItem { Kind = DxfKind.Point, Layer = layer, X1 = r.Num(10), Y1 = r.Num(20) }, at));
                        break;
                    case "CIRCLE":
                        items.Add(Place(new DxfItem { Kind = DxfKind.Circle, Layer = layer, X1 = r.Num(10), Y1 = r.Num(20), Radius = r.Num(40), EndAngle = 360 }, at));
                        break;
                    case "ARC":
                        // Codes 50 and 51 are the start and end angles in degrees. Place works
                        // them out again after mapping the arc's ends.
                        items.Add(Place(new DxfItem { Kind = DxfKind.Arc, Layer = layer, X1 = r.Num(10), Y1 = r.Num(20), Radius = r.Num(40), StartAngle = r.Num(50), EndAngle = r.Num(51) }, at));
                        break;
                    case "TEXT":
                    case "MTEXT":
                        string text = r.Get(1, "");
                        // Each code 3 value is put in front of the text built so far. Example: a
                        // single 3 "Hola " and a 1 "mundo" give "Hola mundo".
                        foreach (var c in r.Codes) if (c.Key == 3) text = c.Value + text;
                        if (r.Type == "MTEXT")
                            text = Regex.Replace(Regex.Replace(text, @"\\[ACFHQTWfacfhqtw][^;]*;", ""), @"\\P", " ").Replace("{", "").Replace("}", "");
                        // The height is scaled here because Place scales only Radius, which is
                        // zero for text.
                        items.Add(Place(new DxfItem { Kind = DxfKind.Text, Layer = layer, X1 = r.Num(10), Y1 = r.Num(20), Height = r.Num(40) * at.Scale, Text = text }, at));
                        break;
                    case "LWPOLYLINE":
                        var pts = new List<double[]>();
                        foreach (var c in r.Codes)
                        {
                            // Only X (10), Y (20) and bulge (42) are used. Each 10 starts a vertex
                            // {x, 0, 0}, and the 20 and 42 that follow fill in the last vertex, so
                            // a 20 or 42 before any 10 is dropped. Width codes are skipped.
                            if (c.Key != 10 && c.Key != 20 && c.Key != 42) continue;
                            double v = double.Parse(c.Value.Trim(), CultureInfo.InvariantCulture);
                            if (c.Key == 10) pts.Add(new[] { v, 0, 0 });
                            else if (c.Key == 20 && pts.Count > 0) pts[pts.Count - 1][1] = v;
                            else if (c.Key == 42 && pts.Count > 0) pts[pts.Count - 1][2] = v;
                        }
                        // Bit 1 of code 70 marks a closed polyline. A missing 70 reads as 0, which
                        // means open.
                        AddPolyline(items, at, layer, pts, (((int)r.Num(70)) & 1) == 1);
                        break;
                    case "POLYLINE":
                        // Clearing the list keeps vertices from an earlier run that had no SEQEND
                        // out of this one.
                        polyline = r; vertices.Clear();
                        break;
                    case "VERTEX":
                        // A VERTEX outside a POLYLINE run is ignored. A missing 42 gives bulge 0,
                        // a straight segment.
                        if (polyline != null) vertices.Add(new[] { r.Num(10), r.Num(20), r.Num(42) });
                        break;
                    case "SEQEND":
                        // The layer and the closed flag come from the POLYLINE header, not from
                        // the vertices or the SEQEND.
                        if (polyline != null) AddPolyline(items, at, polyline.Get(8, "0"), vertices, (((int)polyline.Num(70)) & 1) == 1);
                        polyline = null;
                        break;
                    case "INSERT":
                    case "DIMENSION":
                        // A dimension's block is drawn in world coordinates; an insert places its block.
                        if (depth < 8 && blocks.TryGetValue(r.Get(2, ""), out var inner))
                        {
                            // An INSERT places its block with insertion point 10/20, scales 41/42
                            // (default 1) and rotation 50. A DIMENSION gets an identity placement
                            // chained to the current one.
                            var place = r.Type == "DIMENSION" ? new Placement { Parent = at } : new Placement
                            {
                                X = r.Num(10), Y = r.Num(20), Sx = r.Num(41, 1), Sy = r.Num(42, 1), Angle = r.Num(50), Parent = at
                            };
                            Convert(inner, blocks, items, place, depth + 1);
                        }
                        break;
                }
            }
        }

        /// <summary>
        /// Scale, rotation and translation keep a straight line straight, so mapping both ends is
        /// all a line needs.
        /// </summary>
        private static void AddLine(List<DxfItem> items, Placement at, string layer, double x1, double y1, double x2, double y2)
        {
            at.Apply(ref x1, ref y1);
            at.Apply(ref x2, ref y2);
            items.Add(new DxfItem { Kind = DxfKind.Line, Layer = layer, X1 = x1, Y1 = y1, X2 = x2, Y2 = y2 });
        }

        /// <summary>Vertices are {x, y, bulge}; a bulge b makes the segment to the next vertex an
        /// arc of angle 4·atan(b), counterclockwise when b &gt; 0.</summary>
        private static void AddPolyline(List<DxfItem> items, Placement at, string layer, List<double[]> pts, bool closed)
        {
            // An open polyline has Count−1 segments, and a closed one adds the segment from the
            // last vertex back to the first. One vertex, or an empty list (−1), gives no open
            // segments.
            int segments = closed ? pts.Count : pts.Count - 1;
            for (int k = 0; k < segments; k++)
            {
                // The modulo wraps only on the closing segment of a closed polyline.
                double[] p = pts[k], q = pts[(k + 1) % pts.Count];
                // The bulge stored on the starting vertex shapes the segment, so the last vertex's
                // bulge matters only when the polyline is closed.
                double b = p[2];
                if (Math.Abs(b) < 1e-12) { AddLine(items, at, layer, p[0], p[1], q[0], q[1]); continue; }
                double dx = q[0] - p[0], dy = q[1] - p[1], c = Math.Sqrt(dx * dx + dy * dy);
                // A bulged segment between coincident vertices adds nothing.
                if (c < 1e-12) continue;
                // Signed distance from the chord's midpoint to the centre. With chord c and bulge
                // b, the radius is c(1+b²)/(4b) and the sagitta is cb/2; their difference is
                // c(1−b²)/(4b). For b=1 (a half circle) h is 0, so the centre is on the midpoint.
                double h = c * (1 - b * b) / (4 * b);
                // The centre sits on the left normal (−dy, dx)/c of the chord, h away from the
                // midpoint. Example: p=(0,0), q=(2,0), b=1 gives centre (1,0) and radius 1.
                double cx = (p[0] + q[0]) / 2 - dy / c * h, cy = (p[1] + q[1]) / 2 + dx / c * h;
                // Angles of both ends seen from the centre, in degrees, in (−180, 180]. In the
                // example, a1 is 180 and a2 is 0.
                double a1 = Math.Atan2(p[1] - cy, p[0] - cx) * 180 / Math.PI, a2 = Math.Atan2(q[1] - cy, q[0] - cx) * 180 / Math.PI;
                // Arc items always run counterclockwise, so a negative bulge (clockwise) swaps the
                // ends. In the example the arc runs from 180° to 0°, a 180° sweep passing through
                // 270°, below the chord.
                items.Add(Place(new DxfItem
                {
                    Kind = DxfKind.Arc, Layer = layer, X1 = cx, Y1 = cy, Radius = Math.Sqrt((p[0] - cx) * (p[0] - cx) + (p[1] - cy) * (p[1] - cy)),
                    StartAngle = b > 0 ? a1 : a2, EndAngle = b > 0 ? a2 : a1
                }, at));
            }
        }

        /// <summary>Moves an item from block to world coordinates; arcs keep their ends by mapping them.</summary>
        private static DxfItem Place(DxfItem it, Placement at)
        {
            // For an arc, the two end points and the centre are mapped and the angles read back
            // from the mapped points, which handles rotation and mirroring together. Under a
            // mirror the ends are swapped so the arc stays counterclockwise. Example: with Sx=−1,
            // an arc from 0° to 90° maps its ends to 180° and 90° and becomes 90° to 180°.
            if (it.Kind == DxfKind.Arc)
            {
                double sx = it.X1 + it.Radius * Math.Cos(it.StartAngle * Math.PI / 180), sy = it.Y1 + it.Radius * Math.Sin(it.StartAngle * Math.PI / 180);
                double ex = it.X1 + it.Radius * Math.Cos(it.EndAngle * Math.PI / 180), ey = it.Y1 + it.Radius * Math.Sin(it.EndAngle * Math.PI / 180);
                double cx = it.X1, cy = it.Y1;
                at.Apply(ref sx, ref sy); at.Apply(ref ex, ref ey); at.Apply(ref cx, ref cy);
                double a1 = Math.Atan2(sy - cy, sx - cx) * 180 / Math.PI, a2 = Math.Atan2(ey - cy, ex - cx) * 180 / Math.PI;
                it.StartAngle = at.Mirrored ? a2 : a1;
                it.EndAngle = at.Mirrored ? a1 : a2;
                it.X1 = cx; it.Y1 = cy;
            }
            else at.Apply(ref it.X1, ref it.Y1);
            // Radius is zero for points and texts, so the product changes only arcs and circles.
            it.Radius *= at.Scale;
            return it;
        }
    }
}
