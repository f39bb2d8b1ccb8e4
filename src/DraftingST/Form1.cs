// The program's drawing editor (DraftingDemo.Form1): opens a DXF file (OpenFromCL or the Open button),
// puts its entities in the Eyeshot model and snaps the cursor to them with the chosen objectSnapType.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Globalization;
using System.IO;
using System.Windows.Forms;
using devDept.Geometry;
using DraftingST;
using E = devDept.Eyeshot.Entities;

namespace DraftingDemo
{
    public partial class Form1 : Form
    {
        /// <summary>
        /// Indexed by the integer value of an objectSnapType, so it needs one entry per value,
        /// starting at 0. The entries label the snap buttons and prefix the status text.
        /// </summary>
        private static readonly string[] SnapNames = { "Ninguna", "Punto", "Extremo", "Medio", "Centro", "Cuadrante" };
        /// <summary>
        /// Items of the last opened file. MouseMove searches them for snap points.
        /// </summary>
        private List<DxfItem> items = new List<DxfItem>();
        private objectSnapType snapMode = objectSnapType.EndPoint;
        /// <summary>
        /// Drawing extents, kept up to date by Extend. Before any file is opened they give
        /// MouseMove a unit square.
        /// </summary>
        private double minX, minY, maxX = 1, maxY = 1;

        public Form1()
        {
            InitializeComponent();
            // Adds one toggle button per snap type after the designer's items. The type rides in
            // Tag, so SetSnap can find each button again.
            foreach (objectSnapType t in Enum.GetValues(typeof(objectSnapType)))
            {
                var button = new ToolStripButton(SnapNames[(int)t]) { Tag = t, Checked = t == snapMode };
                button.Click += (s, e) => SetSnap((objectSnapType)((ToolStripButton)s).Tag);
                toolStrip1.Items.Add(button);
            }
        }

        /// <summary>Opens the DXF file at path (the program calls this after saving a drawing).</summary>
        public void OpenFromCL(string path)
        {
            // Read throws before anything is cleared, so a failed open leaves the previous drawing
            // and items in place.
            items = DxfReader.Read(path);
            model1.Entities.Clear();
            // The extents start inverted so that the first item sets them.
            minX = minY = double.MaxValue; maxX = maxY = double.MinValue;
            foreach (var it in items)
            {
                Extend(it);
                // Point items get no model entity, but they still widen the extents and serve the
                // Point snap.
                switch (it.Kind)
                {
                    case DxfKind.Line:
                        model1.Entities.Add(new E.Line(it.X1, it.Y1, 0, it.X2, it.Y2, 0), it.Layer);
                        break;
                    case DxfKind.Circle:
                        model1.Entities.Add(new E.Circle(it.X1, it.Y1, 0, it.Radius), it.Layer);
                        break;
                    case DxfKind.Arc:
                        double start = it.StartAngle * Math.PI / 180;
                        // Eyeshot's arc takes radians. The end is the start plus Sweep, so
                        // 350°→10° still gives a 20° counterclockwise arc.
                        model1.Entities.Add(new E.Arc(new Point3D(it.X1, it.Y1, 0), it.Radius, start, start + ObjectSnap.Sweep(it) * Math.PI / 180), it.Layer);
                        break;
                    case DxfKind.Text:
                        model1.Entities.Add(new E.Text(it.X1, it.Y1, 0, it.Text, it.Height), it.Layer);
                        break;
                }
            }
            // An empty file gets a unit box, so MouseMove still has a nonzero range to scale.
            if (items.Count == 0) { minX = minY = 0; maxX = maxY = 1; }
            model1.ZoomFit();
            model1.Invalidate();
            Text = "Editor de dibujo - " + Path.GetFileName(path);
            CoordLabel.Text = items.Count + " entidades";
        }

        private void Extend(DxfItem it)
        {
            // Arcs and circles widen the extents by their full radius on every side, even when the
            // arc covers less. Lines add their second end; points and texts add only their anchor.
            double r = it.Kind == DxfKind.Arc || it.Kind == DxfKind.Circle ? it.Radius : 0;
            minX = Math.Min(minX, Math.Min(it.X1 - r, it.Kind == DxfKind.Line ? it.X2 : it.X1));
            minY = Math.Min(minY, Math.Min(it.Y1 - r, it.Kind == DxfKind.Line ? it.Y2 : it.Y1));
            maxX = Math.Max(maxX, Math.Max(it.X1 + r, it.Kind == DxfKind.Line ? it.X2 : it.X1));
            maxY = Math.Max(maxY, Math.Max(it.Y1 + r, it.Kind == DxfKind.Line ? it.Y2 : it.Y1));
        }

        private void SetSnap(objectSnapType type)
        {
            snapMode = type;
            // Only buttons tagged with an objectSnapType change, so the Open button and the label
            // are left alone.
            foreach (ToolStripItem item in toolStrip1.Items)
                if (item is ToolStripButton b && b.Tag is objectSnapType t) b.Checked = t == type;
        }

        private void AbrirButton_Click(object sender, EventArgs e)
        {
            using (var dialog = new OpenFileDialog { Filter = "dxf Files|*.dxf" })
            {
                if (dialog.ShowDialog() != DialogResult.OK) return;
                // Any failure while reading or loading is shown in a message box, and the form
                // stays open.
                try { OpenFromCL(dialog.FileName); }
                catch (Exception ex) { MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error); }
            }
        }

        /// <summary>The model shows the whole drawing (zoom fit), so a cursor position maps to the
        /// drawing's extents scaled into the view; the status bar shows the snapped point.</summary>
        private void model1_MouseMove(object sender, MouseEventArgs e)
        {
            Size size = model1.ClientSize;
            // Pixels per drawing unit that fit the extents into 90% of the view. Example: extents
            // of 100×50 in an 800×400 view give 0.9·min(8, 8) = 7.2. The 1e-9 floor avoids
            // dividing by zero when the extents are flat.
            double scale = 0.9 * Math.Min(size.Width / Math.Max(maxX - minX, 1e-9), size.Height / Math.Max(maxY - minY, 1e-9));
            if (scale <= 0) return;
            double x = (minX + maxX) / 2 + (e.X - size.Width / 2.0) / scale;
            // Screen Y grows downward and drawing Y grows upward, so the offset is subtracted.
            double y = (minY + maxY) / 2 - (e.Y - size.Height / 2.0) / scale;
            // The snap tolerance is 10 pixels, converted into drawing units.
            double[] snap = snapMode == objectSnapType.None ? null : ObjectSnap.Find(items, x, y, snapMode, 10 / scale);
            if (snap != null) { x = snap[0]; y = snap[1]; }
            CoordLabel.Text = (snap != null ? SnapNames[(int)snapMode] + ": " : "") +
                x.ToString("0.###", CultureInfo.InvariantCulture) + ", " + y.ToString("0.###", CultureInfo.InvariantCulture);
        }
    }
}
