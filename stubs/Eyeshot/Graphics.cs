// Stand-in for devDept Eyeshot (a CAD/3D control that can't be had here): the renderer's settings
// types that the program's designers and code set. They only keep their values; nothing is rendered.
using System.Drawing;

namespace devDept.Graphics
{
    public enum backgroundStyleType { Solid, LinearGradient, CubicGradient, Image }
    public enum colorThemeType { Auto, System, UseWindowsTheme, Light, Dark }
    public enum projectionType { Perspective, Orthographic }

    public class BackgroundSettings
    {
        public backgroundStyleType StyleMode;
        public Color TopColor;
        public BackgroundSettings(params object[] args)
        {
            if (args.Length > 1) { StyleMode = (backgroundStyleType)args[0]; TopColor = (Color)args[1]; }
        }
    }

    /// <summary>A named material: a colour for display and the mechanical data the FEM beam solver reads.</summary>
    public class Material
    {
        public string Name;
        public Color Diffuse = Color.Gray;
        public double Young, Poisson, Density;
        public Material() { }
        public Material(string name, Color color) { Name = name; Diffuse = color; }
        /// <summary>A fresh steel material (E = 200 GPa, nu = 0.3, 7850 kg/m3) that the caller may change.</summary>
        public static Material StructuralSteel => new Material("StructuralSteel", Color.SteelBlue) { Young = 200e9, Poisson = 0.3, Density = 7850 };
    }
}
