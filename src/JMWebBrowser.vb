''' <summary>
''' The browser control of a tab. Its Tag is the tab page it belongs in, so a sub-window that has
''' taken it can give it back.
''' </summary>
Public Class JMWebBrowser
    Inherits System.Windows.Forms.WebBrowser
End Class
