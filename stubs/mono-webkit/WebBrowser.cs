// Stand-in for a web browser engine. Mono's WinForms WebBrowser loads the assembly mono-webkit
// and creates Mono.WebKit.WebBrowser when MONO_BROWSER_ENGINE=webkit. This one fetches a page over
// HTTP (honouring http_proxy), keeps its text and reports it loaded; it draws nothing.
// It is the project's one part in C#: Visual Basic cannot implement IWebBrowser, whose
// CreateNewWindow event has a delegate type with a return value (error BC31084).
using System;
using System.Net;
using System.Reflection;
using System.Runtime.Remoting.Messaging;
using System.Runtime.Remoting.Proxies;
using Mono.WebBrowser;
using Mono.WebBrowser.DOM;

namespace Mono.WebKit
{
	public class WebBrowser : IWebBrowser, INavigation
	{
		string html;

		public bool Load (IntPtr handle, int width, int height) { return true; }
		public void Shutdown () { }
		public void Resize (int width, int height) { }
		public void Activate () { }
		public void Deactivate () { }
		public void FocusIn (FocusOption focus) { }
		public void FocusOut () { }
		public void ExecuteScript (string script) { }
		public void Render (byte [] data) { }
		public void Render (string html) { }
		public void Render (string html, string uri, string contentType) { }

		public bool Initialized { get { return true; } }
		public bool Offline { get; set; }
		public IWindow Window { get { return null; } }
		public INavigation Navigation { get { return this; } }

		// Only DocumentElement and its OuterHTML are read, so the document answers just those.
		public IDocument Document {
			get { return html == null ? null : (IDocument) new Dom (typeof (IDocument), this).GetTransparentProxy (); }
		}

		/// <summary>
		/// Go downloads the page on the calling thread and raises LoadStarted, LoadCommited and
		/// LoadFinished before it returns, whereas a WebKit engine loads in the background and
		/// raises them later.
		/// </summary>
		public void Go (string url)
		{
			LoadStarted?.Invoke (this, new LoadStartedEventArgs (url, ""));
			try {
				using (var client = new WebClient ())
					html = client.DownloadString (url);
			} catch (WebException e) {
				html = "<html><body><h1>" + WebUtility.HtmlEncode (e.Message) + "</h1></body></html>";
			}
			LoadCommited?.Invoke (this, new LoadCommitedEventArgs (url));
			LoadFinished?.Invoke (this, new LoadFinishedEventArgs (url));
		}

		public void Go (string url, LoadFlags flags) { Go (url); }
		public void Go (int index) { }
		public void Go (int index, bool relative) { }
		public bool Back () { return false; }
		public bool Forward () { return false; }
		public void Home () { }
		public void Reload () { }
		public void Reload (ReloadOption option) { }
		public void Stop () { }
		public bool CanGoBack { get { return false; } }
		public bool CanGoForward { get { return false; } }
		public int HistoryCount { get { return 0; } }

		public event AlertEventHandler Alert;
		public event ContextMenuEventHandler ContextMenuShown;
		public event CreateNewWindowEventHandler CreateNewWindow;
		public event EventHandler Focus;
		public event NodeEventHandler KeyDown;
		public event NodeEventHandler KeyPress;
		public event NodeEventHandler KeyUp;
		public event LoadCommitedEventHandler LoadCommited;
		public event LoadFinishedEventHandler LoadFinished;
		public event LoadStartedEventHandler LoadStarted;
		public event NodeEventHandler MouseClick;
		public event NodeEventHandler MouseDoubleClick;
		public event NodeEventHandler MouseDown;
		public event NodeEventHandler MouseEnter;
		public event NodeEventHandler MouseLeave;
		public event NodeEventHandler MouseMove;
		public event NodeEventHandler MouseUp;
		public event NavigationRequestedEventHandler NavigationRequested;
		public event ProgressChangedEventHandler ProgressChanged;
		public event SecurityChangedEventHandler SecurityChanged;
		public event StatusChangedEventHandler StatusChanged;

		class Dom : RealProxy
		{
			readonly WebBrowser browser;

			public Dom (Type type, WebBrowser browser) : base (type) { this.browser = browser; }

			/// <summary>
			/// Any other DOM member answers null, or the zero value of its value type, and void
			/// members do nothing, unlike a real engine's document, which answers with live nodes
			/// and data.
			/// </summary>
			public override IMessage Invoke (IMessage message)
			{
				var call = (IMethodCallMessage) message;
				var type = ((MethodInfo) call.MethodBase).ReturnType;
				object value = null;
				if (call.MethodName == "get_DocumentElement")
					value = new Dom (typeof (IElement), browser).GetTransparentProxy ();
				else if (call.MethodName == "get_OuterHTML")
					value = browser.html;
				else if (type.IsValueType && type != typeof (void))
					value = Activator.CreateInstance (type);
				return new ReturnMessage (value, null, 0, call.LogicalCallContext, call);
			}
		}
	}
}
