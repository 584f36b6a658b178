// Stand-in for the browser engine that Mono's System.Windows.Forms.WebBrowser loads from the
// assembly "mono-webkit" when MONO_BROWSER_ENGINE=webkit is set; Debian's Mono ships no engine.
// It draws nothing and has no DOM (Document and Window are null): it fetches each page over HTTP
// and raises the load events that the WebBrowser control turns into Navigating, Navigated and
// DocumentCompleted, and it keeps the back/forward history.
using System;
using System.Collections.Generic;
using System.Net;
using Mono.WebBrowser;
using Mono.WebBrowser.DOM;

namespace Mono.WebKit
{
#pragma warning disable 0067 // events that a page without a DOM never raises
    public class WebBrowser : IWebBrowser, INavigation
    {
        readonly List<string> history = new List<string>();
        int current = -1;
        WebClient client;

        public event NodeEventHandler KeyDown, KeyPress, KeyUp, MouseClick, MouseDoubleClick,
            MouseDown, MouseEnter, MouseLeave, MouseMove, MouseUp;
        public event EventHandler Focus;
        public event CreateNewWindowEventHandler CreateNewWindow;
        public event AlertEventHandler Alert;
        public event LoadStartedEventHandler LoadStarted;
        public event LoadCommitedEventHandler LoadCommited;
        public event ProgressChangedEventHandler ProgressChanged;
        public event LoadFinishedEventHandler LoadFinished;
        public event StatusChangedEventHandler StatusChanged;
        public event SecurityChangedEventHandler SecurityChanged;
        public event ContextMenuEventHandler ContextMenuShown;
        public event NavigationRequestedEventHandler NavigationRequested;

        public bool Load(IntPtr handle, int width, int height) { return true; }
        public void Shutdown() { Stop(); }
        public void FocusIn(FocusOption focus) { }
        public void FocusOut() { }
        public void Activate() { }
        public void Deactivate() { }
        public void Resize(int width, int height) { }
        public void Render(byte[] data) { }
        public void Render(string html) { }
        public void Render(string html, string uri, string contentType) { }
        public void ExecuteScript(string script) { }

        public bool Initialized { get { return true; } }
        public IWindow Window { get { return null; } }
        public IDocument Document { get { return null; } }
        public bool Offline { get; set; }
        public INavigation Navigation { get { return this; } }

        public bool CanGoBack { get { return current > 0; } }
        public bool CanGoForward { get { return current < history.Count - 1; } }
        public int HistoryCount { get { return history.Count; } }

        public bool Back() { return Move(current - 1); }
        public bool Forward() { return Move(current + 1); }
        public void Home() { }
        public void Reload() { Reload(ReloadOption.None); }
        public void Reload(ReloadOption option) { Move(current); }
        public void Go(int index) { Go(index, false); }
        public void Go(int index, bool relative) { Move(relative ? current + index : index); }
        public void Go(string url) { Go(url, LoadFlags.None); }

        public void Go(string url, LoadFlags flags)
        {
            if (!Starting(url))
                return;
            history.RemoveRange(current + 1, history.Count - current - 1);
            history.Add(url);
            current = history.Count - 1;
            Fetch(url);
        }

        public void Stop()
        {
            if (client != null)
                client.CancelAsync();
            client = null;
        }

        bool Move(int index)
        {
            if (index < 0 || index >= history.Count || !Starting(history[index]))
                return false;
            current = index;
            Fetch(history[index]);
            return true;
        }

        bool Starting(string url)
        {
            var e = new LoadStartedEventArgs(url, "");
            LoadStarted?.Invoke(this, e);
            return !e.Cancel;
        }

        // WebClient raises DownloadDataCompleted through the caller's synchronization context, so
        // the load events reach the control on the UI thread. A failed fetch ends like a loaded
        // page, as a browser shows its error page; a cancelled one raises nothing.
        void Fetch(string url)
        {
            Stop();
            var fetching = client = new WebClient();
            fetching.DownloadDataCompleted += (sender, e) =>
            {
                if (e.Cancelled)
                    return;
                if (client == fetching)
                    client = null;
                LoadCommited?.Invoke(this, new LoadCommitedEventArgs(url));
                LoadFinished?.Invoke(this, new LoadFinishedEventArgs(url));
            };
            fetching.DownloadDataAsync(new Uri(url));
        }
    }
}
