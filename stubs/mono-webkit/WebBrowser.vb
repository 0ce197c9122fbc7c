' Plain stand-in for a browser engine, which Mono's WinForms WebBrowser loads as the assembly
' mono-webkit when MONO_BROWSER_ENGINE=webkit. It renders nothing: it keeps the document written,
' parses it into elements with their attributes, and shows its text and inputs as WinForms
' controls. Mono's interfaces are handed out as proxies (Engine); members that nothing calls do
' nothing.
Imports System.Reflection
Imports System.Runtime.Remoting
Imports System.Runtime.Remoting.Messaging
Imports System.Runtime.Remoting.Proxies
Imports System.Text.RegularExpressions
Imports Mono.WebBrowser

Namespace Mono.WebKit
    ''' <summary>What Mono creates; the attribute hands out the engine's proxy instead.</summary>
    <Engine>
    Public Class WebBrowser
        Inherits ContextBoundObject
    End Class

    <AttributeUsage(AttributeTargets.Class)>
    Public Class EngineAttribute
        Inherits ProxyAttribute
        Public Overrides Function CreateInstance(ByVal serverType As Type) As MarshalByRefObject
            Return New Browser().Proxy
        End Function
    End Class

    ''' <summary>Hands a VB object out as any of Mono's interfaces: each call goes to the object's
    ''' member of that name, or returns the empty value.</summary>
    Public Class Engine
        Inherits RealProxy
        Implements IRemotingTypeInfo
        Private target As Object

        Public Sub New(ByVal target As Object)
            MyBase.New(GetType(WebBrowser))
            Me.target = target
        End Sub

        Public Overrides Function Invoke(ByVal msg As IMessage) As IMessage
            If TypeOf msg Is Activation.IConstructionCallMessage Then Return Services.EnterpriseServicesHelper.CreateConstructionReturnMessage(msg, GetTransparentProxy())
            Dim c As IMethodCallMessage = msg
            Dim m As MethodInfo = target.GetType().GetMethods().FirstOrDefault(Function(x) x.Name = c.MethodName And x.GetParameters().Length = c.ArgCount)
            Dim type As Type = CType(c.MethodBase, MethodInfo).ReturnType
            ' A member missing from the target does nothing and returns Nothing or a zeroed value
            ' type, where a real engine would carry the call out.
            Dim result As Object = If(m Is Nothing, If(type.IsValueType And type IsNot GetType(Void), Activator.CreateInstance(type), Nothing), m.Invoke(target, c.Args))
            Return New ReturnMessage(result, Nothing, 0, c.LogicalCallContext, c)
        End Function

        Public Function CanCastTo(ByVal fromType As Type, ByVal o As Object) As Boolean Implements IRemotingTypeInfo.CanCastTo
            Return True
        End Function

        Public Property TypeName As String = GetType(WebBrowser).FullName Implements IRemotingTypeInfo.TypeName
    End Class

    ''' <summary>IWebBrowser, INavigation, IWindow and IDocument in one.</summary>
    Public Class Browser
        Public ReadOnly Proxy As MarshalByRefObject = New Engine(Me).GetTransparentProxy()
        Private handlers As New Dictionary(Of String, [Delegate])
        Private view As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .AutoScroll = True, .BackColor = Drawing.Color.White}
        Private root As New Element("html", Me)

        ''' <summary>
        ''' Width and height are ignored here; the panel is added to the control behind handle and
        ''' fills it by docking, unlike a real engine, which is sized by these arguments.
        ''' </summary>
        Public Function Load(ByVal handle As IntPtr, ByVal width As Integer, ByVal height As Integer) As Boolean
            Control.FromHandle(handle).Controls.Add(view)
            Return True
        End Function

        Public ReadOnly Property Initialized As Boolean = True
        Public ReadOnly Property Navigation As Object = Proxy
        Public ReadOnly Property Window As Object = Proxy
        Public ReadOnly Property Document As Object = Proxy

        Public ReadOnly Property DocumentElement As Object
            Get
                Return root.Proxy
            End Get
        End Property

        Public Sub Go(ByVal url As String)
            Go(url, Nothing)
        End Sub

        ''' <summary>
        ''' Nothing is fetched for url: the page is emptied, and LoadStarted, LoadCommited and
        ''' LoadFinished are raised at once in that order with the url passed through, where a real
        ''' engine loads the page before finishing.
        ''' </summary>
        Public Sub Go(ByVal url As String, ByVal flags As Object)
            root.Children.Clear()
            Show()
            Raise("LoadStarted", New LoadStartedEventArgs(url, ""))
            Raise("LoadCommited", New LoadCommitedEventArgs(url))
            Raise("LoadFinished", New LoadFinishedEventArgs(url))
        End Sub

        Public Sub Write(ByVal html As String)
            root.Parse(html)
            Show()
        End Sub

        Private Sub Raise(ByVal name As String, ByVal e As EventArgs)
            If handlers.ContainsKey(name) Then handlers(name).DynamicInvoke(Proxy, e)
        End Sub

        ''' <summary>Keeps each add_ handler under its event's name.</summary>
        Private Sub Keep(ByVal name As String, ByVal h As [Delegate])
            handlers(name) = [Delegate].Combine(If(handlers.ContainsKey(name), handlers(name), Nothing), h)
        End Sub

        Public Sub add_LoadStarted(ByVal h As [Delegate])
            Keep("LoadStarted", h)
        End Sub
        Public Sub add_LoadCommited(ByVal h As [Delegate])
            Keep("LoadCommited", h)
        End Sub
        Public Sub add_LoadFinished(ByVal h As [Delegate])
            Keep("LoadFinished", h)
        End Sub

        ''' <summary>The page, plainly: its text as labels and each input as a control bound to it.</summary>
        Friend Sub Show()
            view.SuspendLayout()
            view.Controls.Clear()
            Dim last As Control = Nothing
            For Each n As Object In root.Nodes()
                Dim c As Control = Nothing
                If TypeOf n Is String Then
                    If Trim(n) <> "" Then c = New Label With {.Text = Net.WebUtility.HtmlDecode(Trim(n)), .AutoSize = True}
                Else
                    Dim e As Element = n
                    If Regex.IsMatch(e.Tag, "^(p|br|div|tr|table|li|h\d)$") And last IsNot Nothing Then view.SetFlowBreak(last, True)
                    c = e.Bind()
                End If
                If c IsNot Nothing Then
                    view.Controls.Add(c)
                    last = c
                End If
            Next
            view.ResumeLayout()
        End Sub
    End Class

    ''' <summary>IElement and the collections it hands out.</summary>
    Public Class Element
        Public ReadOnly Proxy As MarshalByRefObject = New Engine(Me).GetTransparentProxy()
        Public Tag As String
        Public Attributes As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        Public Children As New List(Of Object)
        Private page As Browser
        Private parent As Element
        Private view As Control

        Public Sub New(ByVal tag As String, ByVal page As Browser)
            Me.Tag = LCase(tag)
            Me.page = page
        End Sub

        ''' <summary>Appends the nodes of an HTML text: tags with their attributes, and text.</summary>
        Public Sub Parse(ByVal html As String)
            Dim at As Element = Me
            For Each t As Match In Regex.Matches(html, "<!--.*?-->|<(script|style)\b.*?</\1\s*>|<(/?)([\w]+)([^>]*)>|[^<]+", RegexOptions.Singleline Or RegexOptions.IgnoreCase)
                If t.Groups(3).Success And t.Groups(2).Value = "/" Then
                    Dim open As Element = at
                    Do Until open Is Nothing OrElse open.Tag = LCase(t.Groups(3).Value)
                        open = open.parent
                    Loop
                    If open IsNot Nothing AndAlso open IsNot Me Then at = open.parent
                ElseIf t.Groups(3).Success Then
                    Dim e As New Element(t.Groups(3).Value, page) With {.parent = at}
                    For Each a As Match In Regex.Matches(t.Groups(4).Value, "([\w-]+)(?:\s*=\s*(?:""([^""]*)""|'([^']*)'|([^\s""'>]+)))?")
                        e.Attributes(a.Groups(1).Value) = Net.WebUtility.HtmlDecode(a.Groups(2).Value & a.Groups(3).Value & a.Groups(4).Value)
                    Next
                    at.Children.Add(e)
                    If Not Regex.IsMatch(e.Tag, "^(input|br|img|hr|meta|link)$") And Not t.Value.EndsWith("/>") Then at = e
                ElseIf Not t.Value.StartsWith("<") Then
                    at.Children.Add(t.Value)
                End If
            Next
        End Sub

        ''' <summary>Every node under this one, in document order (a textarea's text is its own).</summary>
        Public Iterator Function Nodes() As IEnumerable(Of Object)
            For Each n As Object In Children
                Yield n
                If TypeOf n Is Element AndAlso CType(n, Element).Tag <> "textarea" Then
                    For Each d As Object In CType(n, Element).Nodes()
                        Yield d
                    Next
                End If
            Next
        End Function

        Public ReadOnly Property All As Object
            Get
                Return New Engine(Nodes().OfType(Of Element).Select(Function(e) e.Proxy).ToList()).GetTransparentProxy()
            End Get
        End Property

        Public Function GetAttribute(ByVal name As String) As String
            If LCase(name) = "checked" Then Return CStr(Attributes.ContainsKey("checked"))
            If LCase(name) = "type" And Tag = "textarea" Then Return "textarea"
            Return If(Attributes.ContainsKey(name), Attributes(name), "")
        End Function

        Public Sub SetAttribute(ByVal name As String, ByVal value As String)
            If LCase(name) <> "checked" Then
                Attributes(name) = value
            ElseIf LCase(value) = "false" Or value = "" Then
                Attributes.Remove("checked")
            Else
                ' Checking a radio unchecks the others of its name.
                If GetAttribute("type") = "radio" Then
                    For Each r As Element In Root().Nodes().OfType(Of Element).Where(Function(x) x.GetAttribute("type") = "radio" And x.GetAttribute("name") = GetAttribute("name"))
                        r.SetAttribute("checked", "False")
                    Next
                End If
                Attributes("checked") = "checked"
            End If
            If TypeOf view Is CheckBox Then CType(view, CheckBox).Checked = Attributes.ContainsKey("checked")
            If TypeOf view Is RadioButton Then CType(view, RadioButton).Checked = Attributes.ContainsKey("checked")
            If TypeOf view Is TextBox And LCase(name) = "value" Then view.Text = value
        End Sub

        Private Function Root() As Element
            Return If(parent Is Nothing, Me, parent.Root())
        End Function

        Public Property InnerText As String
            Get
                Return Net.WebUtility.HtmlDecode(String.Concat(Nodes().OfType(Of String)))
            End Get
            Set(ByVal value As String)
                Children.Clear()
                Children.Add(Net.WebUtility.HtmlEncode(value))
                If TypeOf view Is TextBox Then view.Text = value Else page.Show()
            End Set
        End Property

        Public Property OuterHTML As String
            Get
                ' Always empty in this stub, whereas a real browser engine returns the element's
                ' own markup with its children.
                Return ""
            End Get
            Set(ByVal value As String)
                Children.Clear()
                Parse(value)
                page.Show()
            End Set
        End Property

        ''' <summary>The WinForms control that shows this element, reading and writing it.</summary>
        Friend Function Bind() As Control
            Select Case GetAttribute("type")
                Case "radio", "checkbox"
                    Dim b As ButtonBase = If(GetAttribute("type") = "radio", New RadioButton With {.AutoCheck = False, .Checked = Attributes.ContainsKey("checked")}, New CheckBox With {.AutoCheck = False, .Checked = Attributes.ContainsKey("checked")})
                    b.AutoSize = True
                    AddHandler b.Click, Sub() SetAttribute("checked", CStr(GetAttribute("type") = "radio" Or GetAttribute("checked") = "False"))
                    view = b
                Case "text", "textarea"
                    Dim t As New TextBox With {.Width = 200, .Multiline = Tag = "textarea", .Height = If(Tag = "textarea", 80, 20)}
                    t.Text = If(Tag = "textarea", InnerText, GetAttribute("value"))
                    AddHandler t.TextChanged, Sub()
                                                  If Tag = "textarea" Then Children.Clear() : Children.Add(Net.WebUtility.HtmlEncode(t.Text)) Else Attributes("value") = t.Text
                                              End Sub
                    view = t
                Case Else
                    view = Nothing
            End Select
            Return view
        End Function
    End Class
End Namespace
