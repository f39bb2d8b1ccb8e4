// Stand-in for devDept Eyeshot (a CAD/3D control that can't be had here): the view controls.
// Model and Simulation are plain WinForms panels that hold what the program puts in them
// (entities, labels, blocks, materials, viewports) and draw nothing; the designers' settings
// objects keep their values. StartWork runs a work unit (solver, file writer) at once.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using devDept.Eyeshot.Entities;
using devDept.Geometry;

namespace devDept.Eyeshot
{
    public enum viewType { Top, Bottom, Front, Rear, Left, Right, Isometric, Trimetric, Dimetric, Other }
    public enum actionType { None, SelectByPick, SelectByBox, SelectVisibleByPick, SelectVisibleByBox, Zoom, Pan, Rotate, ZoomWindow, SelectByPolygon, SelectVisibleByPolygon, SelectByBoxEnclosed, SelectVisibleByPickDynamic, SelectVisibleByPickLabel, CrossSection }
    public enum displayType { Wireframe, Shaded, Rendered, Flat, HiddenLines }
    public enum hiddenLinesColorMethodType { SingleColor, EntityColor }
    public enum mouseButtonsZPR { None, Left, Middle, Right, LeftButton, MiddleButton, RightButton }
    public enum modifierKeys { None, Shift, Control, Alt }
    public enum rotationType { Trackball, Turntable, FocusAndViewCube }
    public enum rotationCenterType { CursorRelative, ViewportCenter, WorldOrigin, Point }
    public enum zoomStyleType { AtCursorLocation, ViewportCenter, VerticalMovement, DynamicHorizontally }
    public enum coordinateSystemPositionType { TopLeft, TopRight, BottomLeft, BottomRight }
    public enum originSymbolStyleType { Ball, Cross }

    /// <summary>Something StartWork runs: a solver or a file writer.</summary>
    public abstract class WorkUnit
    {
        public abstract void DoWork();
    }

    public class WorkCompletedEventArgs : EventArgs
    {
        public WorkUnit WorkUnit { get; }
        public WorkCompletedEventArgs(WorkUnit w) { WorkUnit = w; }
    }

    public class Model : UserControl, ISupportInitialize
    {
        public EntityList Entities { get; } = new EntityList();
        public List<Labels.Label> Labels { get; } = new List<Labels.Label>();
        public BlockKeyedCollection Blocks { get; } = new BlockKeyedCollection();
        public NamedList<Graphics.Material> Materials { get; } = new NamedList<Graphics.Material>(m => m.Name);
        public List<Viewport> Viewports { get; } = new List<Viewport>();
        public ProgressBar ProgressBar { get; set; }
        public actionType ActionMode { get; set; }
        public bool AutoHideLabels { get; set; }
        public bool ShowVertices { get; set; }
        public bool AnimateCamera { get; set; }
        public BorderSettings ViewportBorder { get; set; }
        public HiddenLinesSettings HiddenLines { get; } = new HiddenLinesSettings();
        public ClippingPlane ClippingPlane1 { get; } = new ClippingPlane();
        public event EventHandler<WorkCompletedEventArgs> WorkCompleted;

        /// <summary>The first viewport (made on first use when the designer added none).</summary>
        public Viewport ActiveViewport
        {
            // This is always the first viewport. With several viewports, Eyeshot gives the one the
            // user is currently working in.
            get { if (Viewports.Count == 0) Viewports.Add(new Viewport()); return Viewports[0]; }
        }
        public Camera Camera => ActiveViewport.Camera;
        public Grid Grid => ActiveViewport.Grid;
        public Legend[] Legends => ActiveViewport.Legends;
        public displayType DisplayMode { get => ActiveViewport.DisplayMode; set => ActiveViewport.DisplayMode = value; }

        public void BeginInit() { }
        public void EndInit() { }

        /// <summary>Empties the scene: entities, labels, blocks and materials.</summary>
        public void Clear() { Entities.Clear(); Labels.Clear(); Blocks.Clear(); Materials.Clear(); }
        public void SetView(viewType view) => ActiveViewport.ViewType = view;
        /// <summary>
        /// The animate flag is ignored.
        /// </summary>
        public void SetView(viewType view, bool zoomFit, bool animate) { SetView(view); if (zoomFit) ZoomFit(); }
        /// <summary>
        /// This only recomputes the entities' bounding box and leaves the camera where it is,
        /// whereas Eyeshot moves the camera to fit the scene in the view.
        /// </summary>
        public void ZoomFit() => Entities.UpdateBoundingBox();
        /// <summary>
        /// ZoomWindow, ZoomIn, ZoomOut and StopAnimation do nothing here, whereas Eyeshot changes
        /// the camera or stops its movement.
        /// </summary>
        public void ZoomWindow(Point2D p1, Point2D p2) { }
        public void ZoomIn(int amount) { }
        public void ZoomOut(int amount) { }
        public void StopAnimation() { }

        /// <summary>
        /// Runs the work unit now, then raises WorkCompleted as a background worker would: posted to
        /// the message loop once the caller returns (at once when the control has no window yet).
        /// </summary>
        public void StartWork(WorkUnit work)
        {
            if (work == null) return;
            // A failing unit shows its message in a box, and WorkCompleted is not raised. Eyeshot
            // reports a failure through its WorkFailed event instead.
            try { work.DoWork(); }
            catch (Exception ex) { MessageBox.Show(ex.Message, "Eyeshot", MessageBoxButtons.OK, MessageBoxIcon.Warning); return; }
            var args = new WorkCompletedEventArgs(work);
            IsBusy = IsHandleCreated;
            if (IsHandleCreated) BeginInvoke((Action)(() => { IsBusy = false; WorkCompleted?.Invoke(this, args); }));
            else WorkCompleted?.Invoke(this, args);
        }

        /// <summary>True from StartWork until its WorkCompleted is raised or the control is destroyed.</summary>
        public bool IsBusy { get; private set; }

        protected override void OnHandleDestroyed(EventArgs e) { IsBusy = false; base.OnHandleDestroyed(e); }
    }

    public class Simulation : Model
    {
        public bool ShowLoad { get; set; } = true;
        public bool ShowJoint { get; set; }
        public bool ShowRestraint { get; set; } = true;
        public bool ShowVertexIndices { get; set; }
    }

    /// <summary>List of named items where adding an existing name replaces it.</summary>
    public class NamedList<T> : System.Collections.ObjectModel.Collection<T>
    {
        readonly Func<T, string> name;
        public NamedList(Func<T, string> name) { this.name = name; }
        /// <summary>
        /// Adding a name that is already present, compared without case, replaces that item in
        /// place and ignores the index. The string indexer gives null for a missing name. An
        /// Eyeshot keyed collection throws on a duplicate key and on a missing one.
        /// </summary>
        protected override void InsertItem(int index, T item)
        {
            for (int i = 0; i < Count; i++)
                if (string.Equals(name(this[i]), name(item), StringComparison.OrdinalIgnoreCase)) { SetItem(i, item); return; }
            base.InsertItem(index, item);
        }
        public T this[string key] => this.FirstOrDefault(x => string.Equals(name(x), key, StringComparison.OrdinalIgnoreCase));
        public bool Contains(string key) => this[key] != null;
    }

    public class BlockKeyedCollection : NamedList<Block>
    {
        public BlockKeyedCollection() : base(b => b.Name) { }
    }

    public class Block
    {
        public string Name { get; set; }
        public EntityList Entities { get; } = new EntityList();
        public Block(string name) { Name = name; }
    }

    public class HiddenLinesSettings
    {
        public bool Lighting { get; set; }
        public hiddenLinesColorMethodType ColorMethod { get; set; }
        public bool DashedHiddenLines { get; set; }
    }

    public class ClippingPlane
    {
        public Color CappingColor { get; set; }
        public bool Active { get; private set; }
        /// <summary>
        /// The colour argument is ignored and only Active changes, so nothing is cut away, whereas
        /// Eyeshot cuts the scene with the plane.
        /// </summary>
        public void Edit(object color) { Active = true; }
        public void Cancel() { Active = false; }
    }

    public class BorderSettings { public BorderSettings(params object[] args) { } }

    public class Viewport
    {
        public Camera Camera = new Camera();
        public Grid Grid = new Grid();
        public Legend[] Legends = { new Legend() };
        public displayType DisplayMode = displayType.Rendered;
        public viewType ViewType = viewType.Trimetric;
        public NavigationSettings Navigation = new NavigationSettings();
        public CoordinateSystemIcon CoordinateSystemIcon { get; set; }
        public OriginSymbol OriginSymbol { get; set; }
        public ViewCubeIcon ViewCubeIcon { get; set; }
        public Viewport() { }
        /// <summary>Designer form: location, size, background, camera, toolbars, display mode, …, grids, …, view.</summary>
        public Viewport(params object[] args)
        {
            // Only the camera, the first grid, the navigation settings, the display mode and the
            // view type are taken from the designer's arguments. Background, toolbars and the
            // other settings are dropped, whereas Eyeshot applies them.
            foreach (var a in args)
            {
                if (a is Camera c) Camera = c;
                else if (a is Grid[] g && g.Length > 0) Grid = g[0];
                else if (a is NavigationSettings n) Navigation = n;
                else if (a is displayType d) DisplayMode = d;
                else if (a is viewType v) ViewType = v;
            }
        }
        public class SavedViewsManager { public SavedViewsManager(int count) { } }
    }

    public class Camera
    {
        public enum navigationType { Examine, FreeOrbit, Walk, Fly }
        public enum perspectiveFitType { Accurate, Wide, Zoom }
        public Point3D Location { get; set; } = new Point3D();
        public Camera(params object[] args) { if (args.Length > 0 && args[0] is Point3D p) Location = p; }
    }

    public class Grid
    {
        public bool Visible { get; set; } = true;
        public double Step { get; set; } = 10;
        public bool AutoSize { get; set; }
        public Grid(params object[] args) { if (args.Length > 2 && args[2] is double s) Step = s; }
    }

    public class Legend
    {
        public static readonly Color[] RedToBlue9 = Ramp(9), RedToBlue17 = Ramp(17);
        public bool Visible { get; set; } = true;
        public Color[] ColorTable { get; set; } = RedToBlue9;
        public bool IsSlave { get; set; }
        public Size ItemSize { get; set; }
        public string FormatString { get; set; } = "{0}";
        public string Title { get; set; }
        public string Subtitle { get; set; }
        public Font TextFont { get; set; }
        public Font TitleFont { get; set; }
        public double Min { get; set; }
        public double Max { get; set; }
        /// <summary>Values at the colour boundaries, from Min to Max (ColorTable.Length + 1 of them).</summary>
        public double[] Values { get; set; } = new double[0];
        public Legend(params object[] args) { }

        /// <summary>Sets the range and the evenly spaced boundary values.</summary>
        public void SetRange(double min, double max)
        {
            Min = min; Max = max;
            int n = ColorTable.Length;
            Values = new double[n + 1];
            for (int i = 0; i <= n; i++) Values[i] = min + (max - min) * i / n;
        }

        static Color[] Ramp(int n)
        {
            var c = new Color[n];
            for (int i = 0; i < n; i++) { int r = 255 * (n - 1 - i) / (n - 1); c[i] = Color.FromArgb(r, Math.Min(255, 2 * Math.Min(r, 255 - r)), 255 - r); }
            return c;
        }
    }

    public class MouseButton { public MouseButton(mouseButtonsZPR b, modifierKeys k) { } }
    public class RotateSettings { public RotateSettings(params object[] args) { } }
    public class ZoomSettings { public ZoomSettings(params object[] args) { } }
    public class PanSettings { public PanSettings(params object[] args) { } }

    public class NavigationSettings
    {
        public Camera.navigationType Mode { get; set; }
        public double Acceleration { get; set; }
        public double Speed { get; set; }
        public double RotationSpeed { get; set; }
        public NavigationSettings(params object[] args) { if (args.Length > 0 && args[0] is Camera.navigationType m) Mode = m; }
    }

    public class CoordinateSystemIcon { public Font LabelFont { get; set; } public CoordinateSystemIcon(params object[] args) { } }
    public class OriginSymbol { public Font LabelFont { get; set; } public OriginSymbol(params object[] args) { } }
    public class ViewCubeIcon
    {
        public Font Font { get; set; }
        public Quaternion InitialRotation { get; set; }
        public ViewCubeIcon(params object[] args) { }
    }

    public class ToolBar
    {
        public enum positionType { TopLeft, TopCenter, TopRight, Right, Left, HorizontalTopCenter, VerticalMiddleRight }
        public ToolBar(positionType position, bool visible, ToolBarButton[] buttons) { }
    }

    public class ToolBarButton
    {
        public enum styleType { Button, PushButton, ToggleButton, DropDownButton, OnlyImage, OnlyGlyph }
        public ToolBarButton(string toolTip, styleType style, bool visible, bool enabled) { }
    }
    public class CancelToolBarButton : ToolBarButton { public CancelToolBarButton(string t, styleType s, bool v, bool e) : base(t, s, v, e) { } }
    public class HomeToolBarButton : ToolBarButton { public HomeToolBarButton(string t, styleType s, bool v, bool e) : base(t, s, v, e) { } }
    public class MagnifyingGlassToolBarButton : ToolBarButton { public MagnifyingGlassToolBarButton(string t, styleType s, bool v, bool e) : base(t, s, v, e) { } }
    public class ZoomWindowToolBarButton : ToolBarButton { public ZoomWindowToolBarButton(string t, styleType s, bool v, bool e) : base(t, s, v, e) { } }
    public class ZoomToolBarButton : ToolBarButton { public ZoomToolBarButton(string t, styleType s, bool v, bool e) : base(t, s, v, e) { } }
    public class PanToolBarButton : ToolBarButton { public PanToolBarButton(string t, styleType s, bool v, bool e) : base(t, s, v, e) { } }
    public class RotateToolBarButton : ToolBarButton { public RotateToolBarButton(string t, styleType s, bool v, bool e) : base(t, s, v, e) { } }
    public class ZoomFitToolBarButton : ToolBarButton { public ZoomFitToolBarButton(string t, styleType s, bool v, bool e) : base(t, s, v, e) { } }

    public class ProgressBar
    {
        public enum styleType { Linear, LinearDetail, Circular, PercentageAndText }
        public ProgressBar(params object[] args) { }
    }
}

namespace devDept.Controls.Wpf
{
    /// <summary>The WPF save-file add-on of the 3D view (WPF does not run here): a declared field only.</summary>
    public class SaveFileAddOn { }
}
