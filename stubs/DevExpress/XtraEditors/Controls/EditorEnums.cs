namespace DevExpress.XtraEditors.Controls
{
    // Enums of editor settings.
    public enum ButtonPredefines { Glyph, Ellipsis, Down, Close, Right, Left, Up, OK, Plus, Minus, Redo, Undo, Combo, Delete, Search, Clear, Separator, DropDown, SpinUp, SpinDown, SpinLeft, SpinRight, OpenInNewWindow }
    public enum TextEditStyles { Standard, HideTextEditor, DisableTextEditor }
    public enum BorderStyles { Default, NoBorder, Simple, Flat, HotFlat, UltraFlat, Style3D, Office2003 }
    public enum EditValueChangedFiringMode { Default, Buffered }
    public enum CheckStyles { Standard, Radio, Style1, Style2, Style3, Style4, Style5, Style6, Style7, Style8, Style9, Style10, Style11, Style12, Style13, Style14, Style15, Style16, UserDefined, CircleCheck }
    public enum CheckBoxStyle { Default, SvgCheckBox1, SvgToggle1, SvgStar1, SvgHeart1, SvgFlag1, SvgLock1, SvgThumb1, SvgRadio1, Radio, Custom, CheckBox }
    public enum StyleIndeterminate { Unchecked, Grayed, Checked, Inactive, InactiveChecked }
    public enum PictureSizeMode { Clip, Stretch, Zoom, StretchHorizontal, StretchVertical, Squeeze }
    public enum PictureStoreMode { Default, Image, ByteArray }
    public enum SearchMode { OnlyInPopup, AutoComplete, AutoFilter, AutoSearch }
    public enum ResizeMode { Default, FrameResize, LiveResize }
    public enum ProgressViewStyle { Broken, Solid }
    public enum WeekNumberRule { Default, FirstDay, FirstFullWeek, FirstFourDayWeek }
    public enum CameraMenuItemVisibility { Auto, Always, Never }
    public enum BestFitMode { None, BestFit, BestFitResizePopup }
    public enum HighlightStyle { Default, Standard, Skinned }
    public enum ItemsLayout { Default, Columns, Flow }
}
