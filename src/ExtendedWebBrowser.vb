''' <summary>
''' The program's browser: a WebBrowser that also raises the engine's NewWindow3 event, which
''' carries the address of the page that asks for a new window.
''' </summary>
Public Class ExtendedWebBrowser
    Inherits System.Windows.Forms.WebBrowser

    ''' <summary>
    ''' Connection to the engine's DWebBrowserEvents2 events; CreateSink sets it, and DetachSink
    ''' disconnects it and sets it back to Nothing.
    ''' </summary>
    Private cookie As AxHost.ConnectionPointCookie

    ''' <summary>
    ''' ByRef ppDisp and Cancel are passed ByRef all the way from the sink, so a handler's
    ''' assignments reach the engine; the engine's UInteger flags arrive widened to Long.
    ''' </summary>
    Public Event NewWindow3(ByRef ppDisp As Object, ByRef Cancel As Boolean, ByVal dwFlags As Long, ByVal bstrUrlContext As String, ByVal bstrUrl As String)

    Protected Overrides Sub CreateSink()
        MyBase.CreateSink()
        ' The base sink is created first, so the control's usual events still arrive; this second
        ' sink on the same ActiveX instance adds NewWindow3.
        cookie = New AxHost.ConnectionPointCookie(Me.ActiveXInstance, New WebBrowserEventSink(Me), GetType(DWebBrowserEvents2))
    End Sub

    Protected Overrides Sub DetachSink()
        If cookie IsNot Nothing Then
            ' Disconnecting and clearing before the base detaches lets a later CreateSink connect
            ' again, and a repeated DetachSink does nothing.
            cookie.Disconnect()
            cookie = Nothing
        End If
        MyBase.DetachSink()
    End Sub

    ''' <summary>Called by the sink when the engine raises NewWindow3.</summary>
    Friend Sub OnNewWindow3(ByRef ppDisp As Object, ByRef Cancel As Boolean, ByVal dwFlags As Long, ByVal bstrUrlContext As String, ByVal bstrUrl As String)
        RaiseEvent NewWindow3(ppDisp, Cancel, dwFlags, bstrUrlContext, bstrUrl)
    End Sub

    ''' <summary>
    ''' The engine calls this member by DispId 273 through IDispatch, so its name does not matter;
    ''' NewWindow3 is the only event declared.
    ''' </summary>
    <ComImport(), Guid("34A715A0-6587-11D0-924A-0020AFC7AC4D"),
     InterfaceType(ComInterfaceType.InterfaceIsIDispatch), TypeLibType(TypeLibTypeFlags.FHidden)>
    Public Interface DWebBrowserEvents2
        <DispId(273)>
        Sub NewWindow3(<[In](), Out()> ByRef ppDisp As Object, <[In](), Out()> ByRef Cancel As Boolean,
                       <[In]()> ByVal dwFlags As UInteger, <[In]()> ByVal bstrUrlContext As String, <[In]()> ByVal bstrUrl As String)
    End Interface

    ''' <summary>
    ''' Receives the COM calls and passes each one on to the browser that created it.
    ''' </summary>
    Private Class WebBrowserEventSink
        Inherits StandardOleMarshalObject
        Implements DWebBrowserEvents2

        Private ReadOnly browser As ExtendedWebBrowser

        Public Sub New(ByVal browser As ExtendedWebBrowser)
            Me.browser = browser
        End Sub

        Public Sub NewWindow3(ByRef ppDisp As Object, ByRef Cancel As Boolean, ByVal dwFlags As UInteger, ByVal bstrUrlContext As String, ByVal bstrUrl As String) Implements DWebBrowserEvents2.NewWindow3
            ' The UInteger flags widen to Long here.
            browser.OnNewWindow3(ppDisp, Cancel, dwFlags, bstrUrlContext, bstrUrl)
        End Sub
    End Class
End Class
