// Stand-in for devDept Eyeshot (a CAD/3D control that can't be had here): its FEM part, reduced to
// what the beam analysis form uses. This is real computation: a linear 2D frame (Euler-Bernoulli
// beam + axial) stiffness solver with nodal restraints, uniform and point loads on elements,
// nodal displacements/rotations and element end moments and shears.
using System;
using System.Collections.Generic;
using System.Linq;
using devDept.Eyeshot.Entities;
using devDept.Geometry;

namespace devDept.Eyeshot.Fem
{
    /// <summary>A mesh node; after solving it holds its displacement.</summary>
    public class Node : Point3D
    {
        /// <summary>Restrained translations (X, Y, Z) and their prescribed values.</summary>
        public bool[] Restraint = new bool[3];
        public double[] Prescribed = new double[3];
        public Vector3D Displacement { get; internal set; } = new Vector3D();
        public Node(double x, double y, double z) : base(x, y, z) { }
        public void SetRestraint(bool x, bool y, bool z, double dx, double dy, double dz)
        {
            Restraint = new[] { x, y, z }; Prescribed = new[] { dx, dy, dz };
        }
    }

    /// <summary>A beam node: adds rotations, of which the 2D solver uses the one about Z.</summary>
    public class NodeBeam : Node
    {
        public bool[] RotationRestraint = new bool[3];
        public double[] PrescribedRotation = new double[3];
        public Vector3D Rotation { get; internal set; } = new Vector3D();
        public NodeBeam(double x, double y, double z) : base(x, y, z) { }
        public void SetRotationRestraint(bool x, bool y, bool z, double rx, double ry, double rz)
        {
            RotationRestraint = new[] { x, y, z }; PrescribedRotation = new[] { rx, ry, rz };
        }
    }

    public abstract class Element
    {
        public int[] Nodes { get; protected set; }
    }

    public abstract class MaterialBeam
    {
        public Graphics.Material Material { get; }
        public double Area { get; protected set; }
        public double Iz { get; protected set; }
        protected MaterialBeam(Graphics.Material material) { Material = material; }
    }

    /// <summary>Rectangular section b x h bent about its horizontal axis.</summary>
    public class MaterialBeamRect : MaterialBeam
    {
        public MaterialBeamRect(Graphics.Material material, double b, double h) : base(material) { Area = b * h; Iz = b * h * h * h / 12; }
    }

    /// <summary>Two-node beam element in the XY plane.</summary>
    public class Beam2D : Element
    {
        public MaterialBeam Section { get; }
        /// <summary>Uniform load per unit length, global X and Y.</summary>
        public double Qx, Qy;
        /// <summary>Point forces: global X, global Y, distance from the first node.</summary>
        public List<double[]> Forces { get; } = new List<double[]>();
        /// <summary>Bending moment at the first (0) and second (1) node, positive sagging (the diagram value).</summary>
        public double[] BendingMoment { get; } = new double[2];
        /// <summary>Shear force at the two nodes, the slope of the moment diagram (V = dM/dx).</summary>
        public double[] ShearForce { get; } = new double[2];
        /// <summary>Axial force at the two nodes, tension positive.</summary>
        public double[] AxialForce { get; } = new double[2];

        public Beam2D(int node1, int node2, MaterialBeam section) { Nodes = new[] { node1, node2 }; Section = section; }

        public void SetDistributedLoad(Vector3D load, Point3D[] vertices) { Qx += load.X; Qy += load.Y; }
        public void SetForce(Vector3D force, double position, Point3D[] vertices) => Forces.Add(new[] { force.X, force.Y, position });

        internal void Geometry(Point3D[] v, out double L, out double c, out double s)
        {
            double dx = v[Nodes[1]].X - v[Nodes[0]].X, dy = v[Nodes[1]].Y - v[Nodes[0]].Y;
            L = Math.Sqrt(dx * dx + dy * dy); c = dx / L; s = dy / L;
        }

        /// <summary>Local stiffness (u1, v1, r1, u2, v2, r2).</summary>
        internal double[,] LocalStiffness(double L)
        {
            double E = Section.Material.Young, ea = E * Section.Area / L, ei = E * Section.Iz;
            double a = 12 * ei / (L * L * L), b = 6 * ei / (L * L), c4 = 4 * ei / L, c2 = 2 * ei / L;
            return new double[,] {
                { ea, 0, 0, -ea, 0, 0 }, { 0, a, b, 0, -a, b }, { 0, b, c4, 0, -b, c2 },
                { -ea, 0, 0, ea, 0, 0 }, { 0, -a, -b, 0, a, -b }, { 0, b, c2, 0, -b, c4 } };
        }

        /// <summary>Equivalent nodal loads of the element loads, local axes.</summary>
        internal double[] LocalLoads(double L, double c, double s)
        {
            var f = new double[6];
            double p = Qx * c + Qy * s, q = -Qx * s + Qy * c;
            f[0] += p * L / 2; f[3] += p * L / 2;
            f[1] += q * L / 2; f[4] += q * L / 2; f[2] += q * L * L / 12; f[5] -= q * L * L / 12;
            foreach (var F in Forces)
            {
                double pa = F[0] * c + F[1] * s, P = -F[0] * s + F[1] * c, a = Math.Max(0, Math.Min(L, F[2])), b = L - a;
                f[0] += pa * b / L; f[3] += pa * a / L;
                f[1] += P * b * b * (3 * a + b) / (L * L * L); f[2] += P * a * b * b / (L * L);
                f[4] += P * a * a * (a + 3 * b) / (L * L * L); f[5] -= P * a * a * b / (L * L);
            }
            return f;
        }

        internal static double[] ToLocal(double[] g, double c, double s) =>
            new[] { c * g[0] + s * g[1], -s * g[0] + c * g[1], g[2], c * g[3] + s * g[4], -s * g[3] + c * g[4], g[5] };
        internal static double[] ToGlobal(double[] l, double c, double s) =>
            new[] { c * l[0] - s * l[1], s * l[0] + c * l[1], l[2], c * l[3] - s * l[4], s * l[3] + c * l[4], l[5] };
    }

    public class FemMesh : Mesh
    {
        public enum plotType
        {
            None, TotalDisplacement, DisplacementX, DisplacementY, DisplacementZ, RotationX, RotationY, RotationZ,
            ShearForceY, BendingMomentMz, StressMinimumX, StressMinimumY, StressMinimumZ, StressMinimumXY, StressMinimumYZ,
            StressMinimumXZ, StressMaximumPrincipal, StressIntermediatePrincipal, StressMinimumPrincipal, StressVonMises, StressTresca
        }
        public Element[] Elements { get; }
        public plotType PlotMode { get; set; }
        public bool NodalAverages { get; set; }
        public bool ContourPlot { get; set; } = true;
        public double SymbolSize { get; set; } = 1;
        public double AmplificationFactor { get; set; } = 1;
        public bool Solved { get; internal set; }

        public FemMesh(int vertexCount, int elementCount) { Vertices = new Point3D[vertexCount]; Elements = new Element[elementCount]; }

        /// <summary>Scale that shows the largest displacement as a tenth of the model's size.</summary>
        public double OptimalAmplificationFactor
        {
            get
            {
                var nodes = Vertices.OfType<Node>().ToList();
                if (nodes.Count == 0) return 1;
                double size = Math.Max(nodes.Max(n => n.X) - nodes.Min(n => n.X), nodes.Max(n => n.Y) - nodes.Min(n => n.Y));
                double d = nodes.Max(n => n.Displacement.Length);
                return d > 0 && size > 0 ? 0.1 * size / d : 1;
            }
        }

        /// <summary>Values of the current plot: per node for displacements/rotations, per element end for forces.</summary>
        public double[] PlotValues()
        {
            var nodes = Vertices.OfType<Node>();
            var beams = Elements.OfType<Beam2D>();
            switch (PlotMode)
            {
                case plotType.TotalDisplacement: return nodes.Select(n => n.Displacement.Length).ToArray();
                case plotType.DisplacementX: return nodes.Select(n => n.Displacement.X).ToArray();
                case plotType.DisplacementY: return nodes.Select(n => n.Displacement.Y).ToArray();
                case plotType.DisplacementZ: return nodes.Select(n => n.Displacement.Z).ToArray();
                case plotType.RotationZ: return nodes.OfType<NodeBeam>().Select(n => n.Rotation.Z).ToArray();
                case plotType.BendingMomentMz: return beams.SelectMany(b => b.BendingMoment).ToArray();
                case plotType.ShearForceY: return beams.SelectMany(b => b.ShearForce).ToArray();
                // The stress modes and RotationX/RotationY give the single value 0 in this stub,
                // whereas Eyeshot computes stress results for the elements that carry them.
                default: return new double[] { 0 };
            }
        }

        /// <summary>Sets the legend's range to the current plot's values.</summary>
        public void ComputePlot(Model model, Legend legend)
        {
            // The model argument is ignored here: this stub only sets the legend's range, whereas
            // Eyeshot's ComputePlot also builds the colour contour shown on the mesh.
            var v = PlotValues();
            if (legend != null && v.Length > 0) legend.SetRange(v.Min(), v.Max());
        }

        public void Compile(CompileParams p) => ComputePlot(p.Model, p.Legend);
    }

    public class CompileParams
    {
        public Model Model { get; }
        public Legend Legend { get; set; }
        public CompileParams(Model model) { Model = model; }
    }

    public abstract class SolverBase : WorkUnit
    {
        public FemMesh Mesh { get; }
        protected SolverBase(FemMesh mesh) { Mesh = mesh; }
    }

    /// <summary>Assembles the global stiffness, applies restraints and solves by Gaussian elimination.</summary>
    public class DirectSolver : SolverBase
    {
        public DirectSolver(FemMesh mesh) : base(mesh) { }

        /// <summary>
        /// This stub solves only Beam2D elements, in the XY plane, with three degrees of freedom
        /// per vertex (X, Y and the rotation about Z), and skips every other element type, whereas
        /// Eyeshot's DirectSolver also solves the library's solid and shell elements in 3D.
        /// </summary>
        public override void DoWork()
        {
            var v = Mesh.Vertices;
            int n = v.Length * 3;
            var K = new double[n, n];
            var F = new double[n];
            var beams = Mesh.Elements.OfType<Beam2D>().ToList();
            foreach (var e in beams)
            {
                e.Geometry(v, out double L, out double c, out double s);
                var kl = e.LocalStiffness(L);
                var kg = new double[6, 6];
                for (int j = 0; j < 6; j++)
                {
                    var col = new double[6]; for (int i = 0; i < 6; i++) col[i] = kl[i, j];
                    var g = Beam2D.ToGlobal(col, c, s); for (int i = 0; i < 6; i++) kg[i, j] = g[i];
                }
                for (int i = 0; i < 6; i++)
                {
                    var row = new double[6]; for (int j = 0; j < 6; j++) row[j] = kg[i, j];
                    var g = Beam2D.ToGlobal(row, c, s); for (int j = 0; j < 6; j++) kg[i, j] = g[j];
                }
                var fg = Beam2D.ToGlobal(e.LocalLoads(L, c, s), c, s);
                int[] dof = Dofs(e);
                for (int i = 0; i < 6; i++) { F[dof[i]] += fg[i]; for (int j = 0; j < 6; j++) K[dof[i], dof[j]] += kg[i, j]; }
            }
            // Restrained dofs take their prescribed value; the rest are solved for.
            var fixedVal = new double?[n];
            for (int k = 0; k < v.Length; k++)
            {
                // Only the X and Y translation restraints are read here, so a restraint on Z has
                // no effect in this stub, and every displacement gets Z = 0.
                if (v[k] is Node nd) { for (int a = 0; a < 2; a++) if (nd.Restraint[a]) fixedVal[3 * k + a] = nd.Prescribed[a]; }
                if (v[k] is NodeBeam nb && nb.RotationRestraint[2]) fixedVal[3 * k + 2] = nb.PrescribedRotation[2];
            }
            var free = Enumerable.Range(0, n).Where(i => fixedVal[i] == null).ToArray();
            var d = new double[n];
            for (int i = 0; i < n; i++) d[i] = fixedVal[i] ?? 0;
            int m = free.Length;
            var A = new double[m, m + 1];
            for (int i = 0; i < m; i++)
            {
                double rhs = F[free[i]];
                for (int j = 0; j < n; j++) if (fixedVal[j] != null) rhs -= K[free[i], j] * d[j];
                for (int j = 0; j < m; j++) A[i, j] = K[free[i], free[j]];
                A[i, m] = rhs;
            }
            var x = Solve(A, m);
            for (int i = 0; i < m; i++) d[free[i]] = x[i];

            for (int k = 0; k < v.Length; k++)
            {
                if (v[k] is Node nd) nd.Displacement = new Vector3D(d[3 * k], d[3 * k + 1], 0);
                if (v[k] is NodeBeam nb) nb.Rotation = new Vector3D(0, 0, d[3 * k + 2]);
            }
            // End forces in local axes: k d - equivalent loads; then the diagram values.
            foreach (var e in beams)
            {
                e.Geometry(v, out double L, out double c, out double s);
                int[] dof = Dofs(e);
                var dl = Beam2D.ToLocal(dof.Select(i => d[i]).ToArray(), c, s);
                var kl = e.LocalStiffness(L);
                var fe = e.LocalLoads(L, c, s);
                var f = new double[6];
                for (int i = 0; i < 6; i++) { f[i] = -fe[i]; for (int j = 0; j < 6; j++) f[i] += kl[i, j] * dl[j]; }
                e.BendingMoment[0] = -f[2]; e.BendingMoment[1] = f[5];
                e.ShearForce[0] = f[1]; e.ShearForce[1] = -f[4];
                e.AxialForce[0] = -f[0]; e.AxialForce[1] = f[3];
            }
            Mesh.Solved = true;
        }

        static int[] Dofs(Element e) => new[] { 3 * e.Nodes[0], 3 * e.Nodes[0] + 1, 3 * e.Nodes[0] + 2, 3 * e.Nodes[1], 3 * e.Nodes[1] + 1, 3 * e.Nodes[1] + 2 };

        /// <summary>Gaussian elimination with partial pivoting on an augmented matrix.</summary>
        static double[] Solve(double[,] A, int m)
        {
            double scale = 0;
            for (int i = 0; i < m; i++) scale = Math.Max(scale, Math.Abs(A[i, i]));
            for (int p = 0; p < m; p++)
            {
                int best = p;
                for (int i = p + 1; i < m; i++) if (Math.Abs(A[i, p]) > Math.Abs(A[best, p])) best = i;
                if (Math.Abs(A[best, p]) <= 1e-12 * scale)
                    throw new InvalidOperationException("The structure is unstable: add supports so that the beam cannot move as a mechanism.");
                if (best != p) for (int j = p; j <= m; j++) { var t = A[p, j]; A[p, j] = A[best, j]; A[best, j] = t; }
                for (int i = p + 1; i < m; i++)
                {
                    double r = A[i, p] / A[p, p];
                    if (r != 0) for (int j = p; j <= m; j++) A[i, j] -= r * A[p, j];
                }
            }
            var x = new double[m];
            for (int i = m - 1; i >= 0; i--)
            {
                double sum = A[i, m];
                for (int j = i + 1; j < m; j++) sum -= A[i, j] * x[j];
                x[i] = sum / A[i, i];
            }
            return x;
        }
    }
}
