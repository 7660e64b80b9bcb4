' Stand-in for the page engine behind Mono's WebBrowser control, which Debian does not ship. Mono
' loads it by name when MONO_BROWSER_ENGINE=webkit. It draws nothing: it loads local .htm files
' and about:blank into a DOM with HtmlAgilityPack and does the DOM work that TallaRa's pages call
' for (elements, attributes, inner HTML and text, style, appending, onclick handlers).
Imports System.Reflection
Imports System.Runtime.Remoting.Activation
Imports System.Runtime.Remoting.Messaging
Imports System.Runtime.Remoting.Proxies
Imports System.Runtime.Remoting.Services
Imports HtmlAgilityPack
Imports Mono.WebBrowser
Imports Mono.WebBrowser.DOM

Namespace Mono.WebKit

    ''' <summary>
    ''' Mono creates this class by name and casts it to IWebBrowser. Visual Basic cannot implement
    ''' that interface, so the attribute hands Mono a proxy that answers for it instead.
    ''' </summary>
    <EngineProxy>
    Public Class WebBrowser
        Inherits ContextBoundObject
    End Class

    <AttributeUsage(AttributeTargets.Class)>
    Public Class EngineProxyAttribute
        Inherits ProxyAttribute

        Public Overrides Function CreateInstance(serverType As Type) As MarshalByRefObject
            Return New Dispatcher(GetType(IWebBrowser), New Browser).GetTransparentProxy()
        End Function
    End Class

    ''' <summary>
    ''' Answers calls on an engine interface with the public member of the same name and argument
    ''' count on a plain object. Members the object lacks do nothing and return a default value.
    ''' </summary>
    Friend Class Dispatcher
        Inherits RealProxy

        Private ReadOnly target As Object

        Public Sub New(face As Type, target As Object)
            MyBase.New(face)
            Me.target = target
        End Sub

        Public Overrides Function Invoke(msg As IMessage) As IMessage
            Dim construction = TryCast(msg, IConstructionCallMessage)
            If construction IsNot Nothing Then
                Return EnterpriseServicesHelper.CreateConstructionReturnMessage(construction, GetTransparentProxy())
            End If
            Dim theCall = DirectCast(msg, IMethodCallMessage)
            Dim args() As Object = theCall.Args.Select(AddressOf Unwrap).ToArray()
            Dim returnType As Type = DirectCast(theCall.MethodBase, MethodInfo).ReturnType
            Dim method As MethodInfo = target.GetType().GetMethods().FirstOrDefault(
                Function(m) m.Name = theCall.MethodName AndAlso m.GetParameters().Length = args.Length)
            Dim result As Object = Nothing
            Try
                If method IsNot Nothing Then
                    result = Wrap(method.Invoke(target, args), returnType)
                ElseIf returnType.IsValueType AndAlso returnType IsNot GetType(Void) Then
                    result = Activator.CreateInstance(returnType)
                End If
            Catch ex As TargetInvocationException
                Return New ReturnMessage(ex.InnerException, theCall)
            End Try
            Return New ReturnMessage(result, Nothing, 0, theCall.LogicalCallContext, theCall)
        End Function

        Private Shared Function Unwrap(arg As Object) As Object
            If Not Runtime.Remoting.RemotingServices.IsTransparentProxy(arg) Then Return arg
            Return DirectCast(Runtime.Remoting.RemotingServices.GetRealProxy(arg), Dispatcher).target
        End Function

        Private Shared Function Wrap(value As Object, face As Type) As Object
            If value Is Nothing OrElse Not face.IsInterface OrElse face.IsInstanceOfType(value) Then Return value
            If TypeOf value Is Node Then Return DirectCast(value, Node).Proxy
            If TypeOf value Is IEnumerable(Of Node) Then
                value = DirectCast(value, IEnumerable(Of Node)).Select(Function(n) n.Proxy).ToList()
            End If
            Return New Dispatcher(face, value).GetTransparentProxy()
        End Function
    End Class

    ''' <summary>
    ''' The engine (IWebBrowser) and its navigation (INavigation).
    ''' </summary>
    Friend Class Browser
        Private handle As IntPtr
        Private address As String
        Private page As Page
        Private loadFinished As LoadFinishedEventHandler

        Public Function Load(handle As IntPtr, width As Integer, height As Integer) As Boolean
            Me.handle = handle
            Return True
        End Function

        Public Sub add_LoadFinished(handler As LoadFinishedEventHandler)
            loadFinished = [Delegate].Combine(loadFinished, handler)
        End Sub

        Public ReadOnly Property Navigation As Browser
            Get
                Return Me
            End Get
        End Property

        Public ReadOnly Property Document As Page
            Get
                Return page
            End Get
        End Property

        ''' <summary>
        ''' Loads the page, then raises LoadFinished once the caller has returned, unless another
        ''' navigation has replaced the page by then.
        ''' </summary>
        Public Sub Go(url As String)
            address = url
            Dim doc As New HtmlDocument
            Dim uri As String = url
            If url <> "about:blank" Then
                Dim path As String = IO.Path.GetFullPath(url.Replace("\"c, "/"c))
                uri = New Uri(path).AbsoluteUri
                If path.EndsWith(".htm", StringComparison.OrdinalIgnoreCase) AndAlso IO.File.Exists(path) Then doc.Load(path)
            End If
            If doc.DocumentNode.SelectSingleNode("//body") Is Nothing Then doc.LoadHtml("<html><body></body></html>")
            Dim current As New Page(doc, uri)
            page = current
            Windows.Forms.Control.FromHandle(handle).BeginInvoke(
                Sub()
                    If page Is current AndAlso loadFinished IsNot Nothing Then loadFinished(Me, New LoadFinishedEventArgs(uri))
                End Sub)
        End Sub

        ''' <summary>
        ''' WebBrowser.Refresh, which Mono also calls when a dialog disables and enables the window.
        ''' </summary>
        Public Sub Reload(ByVal [option] As ReloadOption)
            If address IsNot Nothing Then Go(address)
        End Sub
    End Class

    ''' <summary>
    ''' A loaded document (IDocument). It keeps one Node per DOM node, so that handlers attached
    ''' through one HtmlElement fire through any other for the same node.
    ''' </summary>
    Friend Class Page
        Private ReadOnly doc As HtmlDocument
        Private ReadOnly nodes As New Dictionary(Of HtmlNode, Node)

        Public Sub New(doc As HtmlDocument, url As String)
            Me.doc = doc
            Me.Url = url
        End Sub

        Public ReadOnly Property Url As String

        Public Function NodeOf(html As HtmlNode) As Node
            If Not nodes.ContainsKey(html) Then nodes(html) = New Node(Me, html)
            Return nodes(html)
        End Function

        Public ReadOnly Property DocumentElement As Node
            Get
                Return NodeOf(doc.DocumentNode.SelectSingleNode("//html"))
            End Get
        End Property

        Public ReadOnly Property Body As Node
            Get
                Return NodeOf(doc.DocumentNode.SelectSingleNode("//body"))
            End Get
        End Property

        Public Function CreateElement(tagName As String) As Node
            Return NodeOf(doc.CreateElement(tagName.ToLowerInvariant()))
        End Function

        Public Function GetElementsByTagName(tagName As String) As List(Of Node)
            Return DocumentElement.GetElementsByTagName(tagName)
        End Function
    End Class

    ''' <summary>
    ''' An element (IElement). Attribute names are not case-sensitive, and a missing attribute
    ''' reads as "".
    ''' </summary>
    Friend Class Node
        Private ReadOnly page As Page
        Private ReadOnly html As HtmlNode
        Private ReadOnly handlers As New List(Of KeyValuePair(Of String, [Delegate]))
        Private theProxy As Object

        Public Sub New(page As Page, html As HtmlNode)
            Me.page = page
            Me.html = html
        End Sub

        Public ReadOnly Property Proxy As Object
            Get
                If theProxy Is Nothing Then theProxy = New Dispatcher(GetType(IElement), Me).GetTransparentProxy()
                Return theProxy
            End Get
        End Property

        Public ReadOnly Property All As List(Of Node)
            Get
                Return html.Descendants().Where(Function(n) n.NodeType = HtmlNodeType.Element).Select(AddressOf page.NodeOf).ToList()
            End Get
        End Property

        Public Function GetElementsByTagName(tagName As String) As List(Of Node)
            Return All.Where(Function(n) String.Equals(n.html.Name, tagName, StringComparison.OrdinalIgnoreCase)).ToList()
        End Function

        Public Function GetAttribute(name As String) As String
            Return html.GetAttributeValue(name.ToLowerInvariant(), "")
        End Function

        Public Sub SetAttribute(name As String, value As String)
            html.SetAttributeValue(name.ToLowerInvariant(), value)
        End Sub

        Public Property Style As String
            Get
                Return GetAttribute("style")
            End Get
            Set(value As String)
                SetAttribute("style", value)
            End Set
        End Property

        Public Property InnerHTML As String
            Get
                Return html.InnerHtml
            End Get
            Set(value As String)
                html.InnerHtml = value
            End Set
        End Property

        Public Property InnerText As String
            Get
                Return HtmlEntity.DeEntitize(html.InnerText)
            End Get
            Set(value As String)
                html.RemoveAllChildren()
                html.AppendChild(html.OwnerDocument.CreateTextNode(value.Replace("&", "&amp;").Replace("<", "&lt;").Replace(">", "&gt;")))
            End Set
        End Property

        Public Function AppendChild(child As Node) As Node
            html.AppendChild(child.html)
            Return child
        End Function

        Public Sub AttachEventHandler(eventName As String, handler As [Delegate])
            handlers.Add(New KeyValuePair(Of String, [Delegate])(eventName.ToLowerInvariant(), handler))
        End Sub

        Public Sub FireEvent(eventName As String)
            For Each pair In handlers.Where(Function(h) h.Key = eventName.ToLowerInvariant()).ToList()
                pair.Value.DynamicInvoke(Proxy, EventArgs.Empty)
            Next
        End Sub
    End Class

End Namespace
