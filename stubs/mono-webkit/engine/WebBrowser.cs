// mono-webkit: a stand-in web view engine for Mono's WebBrowser control (a stub, not a browser).
// Mono loads it when MONO_BROWSER_ENGINE=webkit. Its logic is the VB class WebView (../view);
// this class only adds the one IWebBrowser member VB cannot declare: an event whose delegate
// returns a value. The stand-in never opens new windows, so the event keeps no handlers.
namespace Mono.WebKit
{
    public class WebBrowser : WebView, global::Mono.WebBrowser.IWebBrowser
    {
        public event global::Mono.WebBrowser.CreateNewWindowEventHandler CreateNewWindow { add { } remove { } }
    }
}
