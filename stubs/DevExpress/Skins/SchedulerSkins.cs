using System.Collections.Generic;

namespace DevExpress.Skins
{
    // The scheduler's skins, one per skin name.
    public static class SchedulerSkins
    {
        public const string SkinAllDayArea = "AllDayArea";
        static readonly Dictionary<string, Skin> skins = new Dictionary<string, Skin>();
        public static Skin GetSkin(ISkinProvider provider)
        {
            string name = provider == null ? "" : provider.SkinName ?? "";
            lock (skins)
            {
                Skin s;
                if (!skins.TryGetValue(name, out s)) skins[name] = s = new Skin(name);
                return s;
            }
        }
    }
}
