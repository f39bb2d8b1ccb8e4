// Stand-in for the WebView2 browser control (Microsoft.Web.WebView2.WinForms / .Core): there is no
// browser engine here. The control keeps the address it was sent to, with back and forward history,
// and shows that address as plain text instead of the page.
using System;
using System.Collections.Generic;
using System.Threading.Tasks;
using System.Windows.Forms;
using Microsoft.Web.WebView2.Core;

namespace Microsoft.Web.WebView2.Core
{
    public class CoreWebView2Environment { }

    public class CoreWebView2NavigationCompletedEventArgs : EventArgs
    {
        /// <summary>
        /// Always true in this stub, whereas the real control reports failed navigations here.
        /// </summary>
        public bool IsSuccess => true;
    }

    public class CoreWebView2InitializationCompletedEventArgs : EventArgs
    {
        public bool IsSuccess => true;
        public Exception InitializationException => null;
    }

    public class CoreWebView2
    {
        private readonly List<string> history = new List<string>();
        private int current = -1;
        internal event Action Navigated;

        public string Source => current < 0 ? "about:blank" : history[current];
        public bool CanGoBack => current > 0;
        public bool CanGoForward => current < history.Count - 1;

        /// <summary>
        /// Runs synchronously, raising the navigation events before returning; the real control
        /// navigates asynchronously and loads the page.
        /// </summary>
        public void Navigate(string uri)
        {
            history.RemoveRange(current + 1, history.Count - current - 1);
            history.Add(uri);
            current++;
            Navigated?.Invoke();
        }
        public void NavigateToString(string htmlContent) => Navigate("data:text/html," + htmlContent);
        public void GoBack() { if (CanGoBack) { current--; Navigated?.Invoke(); } }
        public void GoForward() { if (CanGoForward) { current++; Navigated?.Invoke(); } }
        public void Reload() => Navigated?.Invoke();
    }
}

namespace Microsoft.Web.WebView2.WinForms
{
    public class WebView2 : Control
    {
        private readonly Label address = new Label { Dock = DockStyle.Fill, TextAlign = System.Drawing.ContentAlignment.MiddleCenter };

        public WebView2()
        {
            Controls.Add(address);
        }

        public CoreWebView2 CoreWebView2 { get; private set; }
        public event EventHandler<CoreWebView2InitializationCompletedEventArgs> CoreWebView2InitializationCompleted;
        public event EventHandler<CoreWebView2NavigationCompletedEventArgs> NavigationCompleted;
        public event EventHandler<EventArgs> SourceChanged;

        /// <summary>
        /// The environment argument is ignored and the returned task is already complete, with the
        /// initialization event raised before it returns.
        /// </summary>
        public Task EnsureCoreWebView2Async(CoreWebView2Environment environment = null)
        {
            if (CoreWebView2 == null)
            {
                CoreWebView2 = new CoreWebView2();
                CoreWebView2.Navigated += OnNavigated;
                CoreWebView2InitializationCompleted?.Invoke(this, new CoreWebView2InitializationCompletedEventArgs());
            }
            return Task.FromResult(0);
        }

        /// <summary>Setting the address starts the control, as the real one does.</summary>
        public Uri Source
        {
            get { return CoreWebView2 == null ? null : new Uri(CoreWebView2.Source); }
            set { EnsureCoreWebView2Async(); CoreWebView2.Navigate(value.AbsoluteUri); }
        }
        public bool CanGoBack => CoreWebView2 != null && CoreWebView2.CanGoBack;
        public bool CanGoForward => CoreWebView2 != null && CoreWebView2.CanGoForward;
        public void GoBack() => CoreWebView2?.GoBack();
        public void GoForward() => CoreWebView2?.GoForward();
        public void Reload() => CoreWebView2?.Reload();

        private void OnNavigated()
        {
            address.Text = CoreWebView2.Source;
            SourceChanged?.Invoke(this, EventArgs.Empty);
            NavigationCompleted?.Invoke(this, new CoreWebView2NavigationCompletedEventArgs());
        }
    }
}
