// Stand-in for AutoCAD's COM automation (Autodesk.AutoCAD.Interop and .Common): there is no AutoCAD
// here and nothing is drawn. CreateObject("AutoCAD.Application") finds AcadApplication by its ProgId;
// its document's model space keeps every entity the program adds (points copied, lengths computed),
// so a drawing run can be checked afterwards.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using System.Runtime.InteropServices;
using Autodesk.AutoCAD.Interop.Common;

namespace Autodesk.AutoCAD.Interop
{
    [ComVisible(true), ProgId("AutoCAD.Application")]
    public class AcadApplication
    {
        /// <summary>
        /// This is a fixed text, whereas AutoCAD reports the version of the program that is
        /// running.
        /// </summary>
        public string Version => "24.1s (stand-in)";
        /// <summary>
        /// The value is only stored and no window appears, whereas AutoCAD shows or hides its main
        /// window.
        /// </summary>
        public bool Visible { get; set; }
        public AcadDocument ActiveDocument { get; set; } = new AcadDocument();

        /// <summary>Only the true-colour object, "AutoCAD.AcCmColor.NN", is served.</summary>
        public object GetInterfaceObject(string ProgID)
        {
            if (ProgID.StartsWith("AutoCAD.AcCmColor", StringComparison.OrdinalIgnoreCase)) return new AcadAcCmColor();
            throw new COMException("Problem in loading application: " + ProgID);
        }
    }

    public class AcadDocument
    {
        public string Name { get; set; } = "Drawing1.dwg";
        public AcadModelSpace ModelSpace { get; } = new AcadModelSpace();
    }
}

namespace Autodesk.AutoCAD.Interop.Common
{
    public enum AcHatchPatternType { acHatchPatternTypeUserDefined = 0, acHatchPatternTypePreDefined = 1, acHatchPatternTypeCustomDefined = 2 }

    public interface IAcadModelSpace
    {
        AcadHatch AddHatch(AcHatchPatternType PatternType, string PatternName, bool Associativity, object HatchObjectType = null);
    }

    /// <summary>The entities of the drawing, in the order they were added.</summary>
    public class AcadModelSpace : IAcadModelSpace, IEnumerable
    {
        private readonly List<AcadEntity> items = new List<AcadEntity>();
        public int Count => items.Count;
        public AcadEntity Item(object Index) => items[Convert.ToInt32(Index)];
        public IEnumerator GetEnumerator() => items.GetEnumerator();
        internal void Remove(AcadEntity e) => items.Remove(e);
        private T Add<T>(T e) where T : AcadEntity { e.Owner = this; items.Add(e); return e; }

        public AcadLine AddLine(object StartPoint, object EndPoint) =>
            Add(new AcadLine { StartPoint = Pt(StartPoint), EndPoint = Pt(EndPoint) });
        public AcadCircle AddCircle(object Center, double Radius) =>
            Add(new AcadCircle { Center = Pt(Center), Radius = Radius });
        public AcadText AddText(string TextString, object InsertionPoint, double Height) =>
            Add(new AcadText { TextString = TextString, InsertionPoint = Pt(InsertionPoint), Height = Height });
        public AcadMText AddMText(object InsertionPoint, double Width, string Text) =>
            Add(new AcadMText { InsertionPoint = Pt(InsertionPoint), Width = Width, TextString = Text });
        public AcadLWPolyline AddLightWeightPolyline(object VerticesList) =>
            Add(new AcadLWPolyline { Coordinates = Pt(VerticesList) });
        public AcadDimAligned AddDimAligned(object ExtLine1Point, object ExtLine2Point, object TextPosition) =>
            Add(new AcadDimAligned { ExtLine1Point = Pt(ExtLine1Point), ExtLine2Point = Pt(ExtLine2Point), TextPosition = Pt(TextPosition) });
        /// <summary>
        /// HatchObjectType is ignored, so a gradient request still gives a plain hatch. AutoCAD
        /// uses this argument to choose between a hatch and a gradient fill.
        /// </summary>
        public AcadHatch AddHatch(AcHatchPatternType PatternType, string PatternName, bool Associativity, object HatchObjectType = null) =>
            Add(new AcadHatch { PatternType = PatternType, PatternName = PatternName, AssociativeHatch = Associativity });

        /// <summary>A copy of a point or coordinate array, so later changes to the caller's array don't move the entity.</summary>
        internal static double[] Pt(object points) => ((IEnumerable)points).Cast<object>().Select(Convert.ToDouble).ToArray();
    }

    public class AcadEntity
    {
        internal AcadModelSpace Owner;
        /// <summary>
        /// Any name is accepted here, whereas AutoCAD refuses a layer name that the drawing does
        /// not define.
        /// </summary>
        public string Layer { get; set; } = "0";
        private AcadAcCmColor trueColor;
        /// <summary>Set by value: the entity keeps a copy of the colour.</summary>
        public AcadAcCmColor TrueColor
        {
            get { return trueColor; }
            set { trueColor = value == null ? null : new AcadAcCmColor { Red = value.Red, Green = value.Green, Blue = value.Blue }; }
        }
        public void Delete() => Owner?.Remove(this);
    }

    public class AcadLine : AcadEntity
    {
        public double[] StartPoint { get; set; }
        public double[] EndPoint { get; set; }
        public double Length => Math.Sqrt(StartPoint.Zip(EndPoint, (a, b) => (b - a) * (b - a)).Sum());
    }

    public class AcadCircle : AcadEntity
    {
        public double[] Center { get; set; }
        public double Radius { get; set; }
    }

    public class AcadText : AcadEntity
    {
        public string TextString { get; set; }
        public double[] InsertionPoint { get; set; }
        public double Height { get; set; }
        public double Rotation { get; set; }
    }

    public class AcadMText : AcadText
    {
        public double Width { get; set; }
    }

    /// <summary>A 2D polyline; Coordinates holds x, y pairs.</summary>
    public class AcadLWPolyline : AcadEntity
    {
        public double[] Coordinates { get; set; }
        public double Length
        {
            get
            {
                double l = 0;
                for (int i = 2; i + 1 < Coordinates.Length; i += 2)
                    l += Math.Sqrt(Math.Pow(Coordinates[i] - Coordinates[i - 2], 2) + Math.Pow(Coordinates[i + 1] - Coordinates[i - 1], 2));
                return l;
            }
        }
    }

    public class AcadDimAligned : AcadEntity
    {
        private double[] ext1, ext2;
        /// <summary>Set by value, as through COM: the dimension keeps a copy of the point.</summary>
        public double[] ExtLine1Point { get { return ext1; } set { ext1 = AcadModelSpace.Pt(value); } }
        public double[] ExtLine2Point { get { return ext2; } set { ext2 = AcadModelSpace.Pt(value); } }
        public double[] TextPosition { get; set; }
        public string StyleName { get; set; } = "Standard";
        public double ScaleFactor { get; set; } = 1;
        public double Measurement => Math.Sqrt(ExtLine1Point.Zip(ExtLine2Point, (a, b) => (b - a) * (b - a)).Sum());
    }

    public class AcadHatch : AcadEntity
    {
        public AcHatchPatternType PatternType { get; set; }
        public string PatternName { get; set; }
        public bool AssociativeHatch { get; set; }
        public List<AcadEntity> OuterLoop { get; } = new List<AcadEntity>();
        public void AppendOuterLoop(object ObjectArray) => OuterLoop.AddRange(((IEnumerable)ObjectArray).OfType<AcadEntity>());
    }

    public class AcadAcCmColor
    {
        public int Red { get; internal set; }
        public int Green { get; internal set; }
        public int Blue { get; internal set; }
        public void SetRGB(int Red, int Green, int Blue)
        {
            this.Red = Red;
            this.Green = Green;
            this.Blue = Blue;
        }
    }
}
