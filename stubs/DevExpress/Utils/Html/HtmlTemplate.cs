using System;
using System.ComponentModel;

namespace DevExpress.Utils.Html
{
    /// <summary>An HTML template and its CSS styles.</summary>
    public class HtmlTemplate
    {
        public string Template { get; set; } = "";
        public string Styles { get; set; } = "";
    }
}
