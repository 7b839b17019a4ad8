using System;
using System.ComponentModel;
using System.Windows.Forms;

namespace DevExpress.XtraSplashScreen
{
    // Shows one splash or wait form at a time (ShowForm) and closes it (CloseForm).
    public class SplashScreenManager : Component
    {
        static Form current;

        public SplashScreenManager() { }
        public SplashScreenManager(IContainer container) { container?.Add(this); }
        public static bool IsSplashFormVisible { get { return current != null && !current.IsDisposed && current.Visible; } }

        public static void ShowForm(Type formType) { ShowForm(null, formType, false, false); }
        public static void ShowForm(Type formType, bool useFadeIn, bool useFadeOut) { ShowForm(null, formType, useFadeIn, useFadeOut); }
        /// <summary>
        /// useFadeIn and useFadeOut are ignored and the form runs on the calling thread, whereas
        /// DevExpress can fade the splash form in and out and shows it on a separate thread.
        /// </summary>
        public static void ShowForm(Form parentForm, Type formType, bool useFadeIn, bool useFadeOut)
        {
            if (IsSplashFormVisible) return;
            current = (Form)Activator.CreateInstance(formType);
            current.StartPosition = FormStartPosition.CenterScreen;
            current.ShowInTaskbar = false;
            current.TopMost = true;
            current.Show(parentForm);
            current.Refresh();
        }
        public static void ShowForm(Form parentForm, Type formType, bool useFadeIn, bool useFadeOut, bool throwExceptionIfAlreadyOpened)
        {
            if (IsSplashFormVisible && throwExceptionIfAlreadyOpened) throw new InvalidOperationException("A splash form is already shown.");
            ShowForm(parentForm, formType, useFadeIn, useFadeOut);
        }

        public static void CloseForm() { CloseForm(true); }
        public static void CloseForm(bool throwExceptionIfAlreadyClosed)
        {
            if (!IsSplashFormVisible)
            {
                if (throwExceptionIfAlreadyClosed) throw new InvalidOperationException("No splash form is shown.");
                return;
            }
            current.Close();
            current.Dispose();
            current = null;
        }
    }
}
