using System;

namespace DevExpress.LookAndFeel
{
    public enum LookAndFeelStyle { Flat, UltraFlat, Style3D, Office2003, WindowsXP, Skin }

    // Skin choice of a control, or of the whole program (Default); changes raise StyleChanged.
    public class UserLookAndFeel : DevExpress.Skins.ISkinProvider
    {
        static readonly UserLookAndFeel defaultLookAndFeel = new UserLookAndFeel(null);
        string skinName = "Basic", paletteName = "";
        public UserLookAndFeel(object owner) { Owner = owner; }
        public static UserLookAndFeel Default { get { return defaultLookAndFeel; } }
        public object Owner { get; private set; }
        public event EventHandler StyleChanged;
        public bool UseDefaultLookAndFeel { get; set; } = true;
        public bool UseWindowsXPTheme { get; set; }
        public LookAndFeelStyle Style { get; set; } = LookAndFeelStyle.Skin;
        public string SkinName { get { return skinName; } set { skinName = value; UseDefaultLookAndFeel = false; OnStyleChanged(); } }
        public string ActiveSkinName { get { return UseDefaultLookAndFeel && this != Default ? Default.ActiveSkinName : skinName; } }
        public string ActiveSvgPaletteName { get { return UseDefaultLookAndFeel && this != Default ? Default.ActiveSvgPaletteName : paletteName; } }
        public System.Drawing.Color SkinMaskColor { get; set; }
        public System.Drawing.Color SkinMaskColor2 { get; set; }

        public void SetSkinStyle(string skin) { SetSkinStyle(skin, ""); }
        public void SetSkinStyle(string skin, string palette)
        {
            skinName = skin; paletteName = palette ?? ""; Style = LookAndFeelStyle.Skin; OnStyleChanged();
        }
        public void SetDefaultStyle() { UseDefaultLookAndFeel = true; OnStyleChanged(); }
        public void Assign(UserLookAndFeel source) { skinName = source.skinName; paletteName = source.paletteName; UseDefaultLookAndFeel = source.UseDefaultLookAndFeel; Style = source.Style; OnStyleChanged(); }
        protected void OnStyleChanged() { StyleChanged?.Invoke(this, EventArgs.Empty); }
    }
}
