// Stand-in for devDept Eyeshot (a CAD/3D control that can't be had here): screen labels that the
// program attaches to model points. They keep their text, anchor and colours; nothing is drawn.
using System.Drawing;
using devDept.Geometry;

namespace devDept.Eyeshot.Labels
{
    public abstract class Label
    {
        public Point3D AnchorPoint { get; set; }
        public Color Color { get; set; } = Color.Black;
        public Color FillColor { get; set; } = Color.White;
        public bool Visible { get; set; } = true;
        public ContentAlignment Alignment { get; set; } = ContentAlignment.MiddleCenter;
    }

    public class TextOnly : Label
    {
        public string Text { get; set; }
        public Font Font { get; set; }
        public TextOnly(Point3D anchor, string text, Font font, Color color) { AnchorPoint = anchor; Text = text; Font = font; Color = color; }
    }

    public class LeaderAndText : TextOnly
    {
        public Vector2D Offset { get; set; }
        public LeaderAndText(Point3D anchor, string text, Font font, Color color, Vector2D offset) : base(anchor, text, font, color) { Offset = offset; }
    }
}
