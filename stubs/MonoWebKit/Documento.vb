' STAND-IN (stubs/): il documento che il motore sostitutivo (WebBrowser.vb) costruisce da una pagina
' HTML, con i soli membri che il controllo WebBrowser di Mono chiama per il programma: elementi per
' nome del tag, attributi, testo e markup. Il contenuto di script e style resta testo. I membri che
' nessuno chiama restano vuoti o sollevano NotSupportedException.
Namespace Mono.WebKit
    ''' <summary>Le parti comuni a documento ed elementi.</summary>
    Public MustInherit Class Nodo
        Implements INode

        ''' <summary>Gli elementi e i testi contenuti, nell'ordine della pagina.</summary>
        Friend ReadOnly Figli As New List(Of Object)

        ''' <summary>Tutti gli elementi discendenti con il tag dato ("*" per tutti), nell'ordine della pagina.</summary>
        Friend Function Discendenti(ByVal Tag As String) As Elenco
            Dim Risultato As New Elenco
            For Each Figlio As Object In Figli
                Dim E As Elemento = TryCast(Figlio, Elemento)
                If E Is Nothing Then Continue For
                If Tag = "*" OrElse String.Equals(E.Nome, Tag, StringComparison.OrdinalIgnoreCase) Then Risultato.Add(E)
                Risultato.AddRange(E.Discendenti(Tag))
            Next
            Return Risultato
        End Function

        ''' <summary>Il testo contenuto, senza i tag.</summary>
        Friend Function Testo() As String
            Dim Risultato As New Global.System.Text.StringBuilder
            For Each Figlio As Object In Figli
                If TypeOf Figlio Is Elemento Then Risultato.Append(CType(Figlio, Elemento).Testo()) Else Risultato.Append(Figlio)
            Next
            Return Risultato.ToString
        End Function

        Public Event Click As NodeEventHandler Implements INode.Click
        Public Event DoubleClick As NodeEventHandler Implements INode.DoubleClick
        Public Event KeyDown As NodeEventHandler Implements INode.KeyDown
        Public Event KeyPress As NodeEventHandler Implements INode.KeyPress
        Public Event KeyUp As NodeEventHandler Implements INode.KeyUp
        Public Event MouseDown As NodeEventHandler Implements INode.MouseDown
        Public Event MouseEnter As NodeEventHandler Implements INode.MouseEnter
        Public Event MouseLeave As NodeEventHandler Implements INode.MouseLeave
        Public Event MouseMove As NodeEventHandler Implements INode.MouseMove
        Public Event MouseOver As NodeEventHandler Implements INode.MouseOver
        Public Event MouseUp As NodeEventHandler Implements INode.MouseUp
        Public Event OnBlur As NodeEventHandler Implements INode.OnBlur
        Public Event OnFocus As NodeEventHandler Implements INode.OnFocus

        Public ReadOnly Property AccessibleObject As IntPtr Implements INode.AccessibleObject
        Public ReadOnly Property Attributes As IAttributeCollection Implements INode.Attributes
        Public ReadOnly Property ChildNodes As INodeList Implements INode.ChildNodes
        Public ReadOnly Property FirstChild As INode Implements INode.FirstChild
        Public ReadOnly Property LastChild As INode Implements INode.LastChild
        Public ReadOnly Property LocalName As String Implements INode.LocalName
        Public ReadOnly Property [Next] As INode Implements INode.Next
        Public ReadOnly Property Owner As IDocument Implements INode.Owner
        Public ReadOnly Property Parent As INode Implements INode.Parent
        Public ReadOnly Property Previous As INode Implements INode.Previous
        Public ReadOnly Property Type As NodeType Implements INode.Type
        Public Property Value As String Implements INode.Value

        Public Overrides Function Equals(ByVal obj As Object) As Boolean Implements INode.Equals
            Return MyBase.Equals(obj)
        End Function
        Public Overrides Function GetHashCode() As Integer Implements INode.GetHashCode
            Return MyBase.GetHashCode()
        End Function

        Public Function AppendChild(ByVal child As INode) As INode Implements INode.AppendChild
            Throw New Global.System.NotSupportedException()
        End Function
        Public Sub AttachEventHandler(ByVal eventName As String, ByVal handler As [Delegate]) Implements INode.AttachEventHandler
            Throw New Global.System.NotSupportedException()
        End Sub
        Public Sub AttachEventHandler(ByVal eventName As String, ByVal handler As EventHandler) Implements INode.AttachEventHandler
            Throw New Global.System.NotSupportedException()
        End Sub
        Public Sub DetachEventHandler(ByVal eventName As String, ByVal handler As [Delegate]) Implements INode.DetachEventHandler
            Throw New Global.System.NotSupportedException()
        End Sub
        Public Sub DetachEventHandler(ByVal eventName As String, ByVal handler As EventHandler) Implements INode.DetachEventHandler
            Throw New Global.System.NotSupportedException()
        End Sub
        Public Sub FireEvent(ByVal eventName As String) Implements INode.FireEvent
            Throw New Global.System.NotSupportedException()
        End Sub
        Public Function InsertBefore(ByVal newChild As INode, ByVal refChild As INode) As INode Implements INode.InsertBefore
            Throw New Global.System.NotSupportedException()
        End Function
        Public Function RemoveChild(ByVal child As INode) As INode Implements INode.RemoveChild
            Throw New Global.System.NotSupportedException()
        End Function
        Public Function ReplaceChild(ByVal newChild As INode, ByVal oldChild As INode) As INode Implements INode.ReplaceChild
            Throw New Global.System.NotSupportedException()
        End Function
    End Class

    ''' <summary>Un elenco di elementi, come lo restituisce GetElementsByTagName.</summary>
    Public Class Elenco
        Inherits List(Of IElement)
        Implements IElementCollection

        Default Public Overloads Property Item(ByVal index As Integer) As IElement Implements IElementCollection.Item
            Get
                Return MyBase.Item(index)
            End Get
            Set(ByVal value As IElement)
                MyBase.Item(index) = value
            End Set
        End Property
        Public Property Nodo(ByVal index As Integer) As INode Implements INodeList.Item
            Get
                Return MyBase.Item(index)
            End Get
            Set(ByVal value As INode)
                MyBase.Item(index) = CType(value, IElement)
            End Set
        End Property
        Public Overrides Function GetHashCode() As Integer Implements IElementCollection.GetHashCode, INodeList.GetHashCode
            Return MyBase.GetHashCode()
        End Function
    End Class

    ''' <summary>Un elemento della pagina, con il markup da cui è stato letto.</summary>
    Public Class Elemento
        Inherits Nodo
        Implements IElement

        Friend ReadOnly Nome As String
        Friend ReadOnly Attributi As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        Private ReadOnly Pagina As String
        Private ReadOnly Inizio As Integer
        ''' <summary>Dove finisce l'elemento nella pagina.</summary>
        Friend Fine As Integer

        Friend Sub New(ByVal Nome As String, ByVal Pagina As String, ByVal Inizio As Integer)
            Me.Nome = Nome
            Me.Pagina = Pagina
            Me.Inizio = Inizio
        End Sub

        Public Function GetAttribute(ByVal name As String) As String Implements IElement.GetAttribute
            Dim Valore As String = Nothing
            If Attributi.TryGetValue(name, Valore) Then Return Valore
            Return ""
        End Function
        Public Function GetElementsByTagName(ByVal id As String) As IElementCollection Implements IElement.GetElementsByTagName
            Return Discendenti(id)
        End Function
        Public ReadOnly Property TagName As String Implements IElement.TagName
            Get
                Return Nome.ToUpperInvariant
            End Get
        End Property
        Public Property OuterHTML As String Implements IElement.OuterHTML
            Get
                ' Gives the page's own text from the start tag to the end of the closing tag,
                ' exactly as written. A browser builds this markup again from its tree, so case,
                ' quoting and entities can differ from what this stub returns.
                Return Pagina.Substring(Inizio, Fine - Inizio)
            End Get
            Set(ByVal value As String)
                Throw New Global.System.NotSupportedException()
            End Set
        End Property
        Public Property InnerText As String Implements IElement.InnerText, IElement.OuterText
            Get
                Return Testo()
            End Get
            Set(ByVal value As String)
                Throw New Global.System.NotSupportedException()
            End Set
        End Property

        Public ReadOnly Property All As IElementCollection Implements IElement.All
        Public ReadOnly Property Children As IElementCollection Implements IElement.Children
        Public ReadOnly Property ClientHeight As Integer Implements IElement.ClientHeight
        Public ReadOnly Property ClientWidth As Integer Implements IElement.ClientWidth
        Public ReadOnly Property ContentStream As Global.System.IO.Stream Implements IElement.ContentStream
        Public Property Disabled As Boolean Implements IElement.Disabled
        Public ReadOnly Property OffsetHeight As Integer Implements IElement.OffsetHeight
        Public ReadOnly Property OffsetLeft As Integer Implements IElement.OffsetLeft
        Public ReadOnly Property OffsetParent As IElement Implements IElement.OffsetParent
        Public ReadOnly Property OffsetTop As Integer Implements IElement.OffsetTop
        Public ReadOnly Property OffsetWidth As Integer Implements IElement.OffsetWidth
        Public ReadOnly Property ScrollHeight As Integer Implements IElement.ScrollHeight
        Public Property ScrollLeft As Integer Implements IElement.ScrollLeft
        Public Property ScrollTop As Integer Implements IElement.ScrollTop
        Public ReadOnly Property ScrollWidth As Integer Implements IElement.ScrollWidth
        Public Property Style As String Implements IElement.Style
        Public Property TabIndex As Integer Implements IElement.TabIndex

        Public Function CodiceHash() As Integer Implements IElement.GetHashCode
            Return GetHashCode()
        End Function
        Public Overloads Function AppendChild(ByVal child As IElement) As IElement Implements IElement.AppendChild
            Throw New Global.System.NotSupportedException()
        End Function
        Public Sub Blur() Implements IElement.Blur
            Throw New Global.System.NotSupportedException()
        End Sub
        Public Sub Focus() Implements IElement.Focus
            Throw New Global.System.NotSupportedException()
        End Sub
        Public Sub ScrollIntoView(ByVal alignWithTop As Boolean) Implements IElement.ScrollIntoView
            Throw New Global.System.NotSupportedException()
        End Sub
        Public Function HasAttribute(ByVal name As String) As Boolean Implements IElement.HasAttribute
            Throw New Global.System.NotSupportedException()
        End Function
        Public Property InnerHTML As String Implements IElement.InnerHTML
        Public Sub SetAttribute(ByVal name As String, ByVal value As String) Implements IElement.SetAttribute
            Throw New Global.System.NotSupportedException()
        End Sub
    End Class

    ''' <summary>La pagina caricata, letta dal testo HTML.</summary>
    Public Class Documento
        Inherits Nodo
        Implements IDocument

        ' Elementi senza contenuto, e quelli il cui contenuto è testo fino al tag di chiusura.
        Private Shared ReadOnly Vuoti As String() = {"area", "base", "br", "col", "hr", "img", "input", "link", "meta", "param"}
        Private Shared ReadOnly SoloTesto As String() = {"script", "style", "textarea", "title"}
        Private Shared ReadOnly Attributo As New Global.System.Text.RegularExpressions.Regex("([^\s=/]+)(?:\s*=\s*(?:""([^""]*)""|'([^']*)'|([^\s>]+)))?")

        Public ReadOnly Property Url As String Implements IDocument.Url

        ''' <summary>
        ''' Unlike a browser's HTML parser, this one adds no html, head or body element that the
        ''' page leaves out. It ends an element only at its own end tag or an enclosing one, so in
        ''' &lt;p&gt;a&lt;p&gt;b the second p becomes a child of the first.
        ''' </summary>
        Friend Sub New(ByVal Pagina As String, ByVal Url As String)
            Me.Url = Url
            Dim Aperti As New List(Of Nodo) From {Me}
            Dim Posizione As Integer = 0
            While Posizione < Pagina.Length
                Dim Tag As Integer = Pagina.IndexOf("<"c, Posizione)
                If Tag < 0 Then Tag = Pagina.Length
                If Tag > Posizione Then Aperti.Last.Figli.Add(Decodifica(Pagina.Substring(Posizione, Tag - Posizione)))
                If Tag = Pagina.Length Then Exit While
                If String.CompareOrdinal(Pagina, Tag, "<!--", 0, 4) = 0 Then ' Commento
                    Dim FineCommento As Integer = Pagina.IndexOf("-->", Tag + 4, StringComparison.Ordinal)
                    Posizione = If(FineCommento < 0, Pagina.Length, FineCommento + 3)
                    Continue While
                End If
                Dim FineTag As Integer = Pagina.IndexOf(">"c, Tag)
                If FineTag < 0 Then FineTag = Pagina.Length - 1
                Dim Contenuto As String = Pagina.Substring(Tag + 1, FineTag - Tag - 1).Trim
                Posizione = FineTag + 1
                If Contenuto.StartsWith("/") Then ' Chiude l'elemento aperto con lo stesso nome e quelli rimasti aperti al suo interno
                    Dim Nome As String = Contenuto.Substring(1).Trim.ToLowerInvariant
                    For Livello As Integer = Aperti.Count - 1 To 1 Step -1
                        If CType(Aperti(Livello), Elemento).Nome = Nome Then
                            For Each Chiuso As Elemento In Aperti.Skip(Livello)
                                Chiuso.Fine = Posizione
                            Next
                            Aperti.RemoveRange(Livello, Aperti.Count - Livello)
                            Exit For
                        End If
                    Next
                ElseIf Contenuto.StartsWith("!") OrElse Contenuto.StartsWith("?") OrElse Contenuto = "" Then ' Doctype e simili
                Else
                    Dim Parti As Global.System.Text.RegularExpressions.MatchCollection = Attributo.Matches(Contenuto)
                    Dim Nuovo As New Elemento(Parti(0).Value.ToLowerInvariant, Pagina, Tag)
                    For Indice As Integer = 1 To Parti.Count - 1
                        Dim Gruppi = Parti(Indice).Groups
                        ' A repeated attribute overwrites the earlier one here, so the last value
                        ' wins, whereas a browser keeps the first and drops later duplicates.
                        Nuovo.Attributi(Gruppi(1).Value) = Decodifica(Gruppi(2).Value & Gruppi(3).Value & Gruppi(4).Value)
                    Next
                    Nuovo.Fine = Posizione
                    Aperti.Last.Figli.Add(Nuovo)
                    If SoloTesto.Contains(Nuovo.Nome) Then
                        Dim Chiusura As Integer = Pagina.IndexOf("</" & Nuovo.Nome, Posizione, StringComparison.OrdinalIgnoreCase)
                        If Chiusura < 0 Then Chiusura = Pagina.Length
                        ' The text is kept as written, entities included. A browser decodes
                        ' entities inside title and textarea, so &amp; reads as &, and leaves them
                        ' as written only in script and style.
                        Nuovo.Figli.Add(Pagina.Substring(Posizione, Chiusura - Posizione))
                        Posizione = Pagina.IndexOf(">"c, Chiusura) + 1
                        If Posizione = 0 Then Posizione = Pagina.Length
                        Nuovo.Fine = Posizione
                    ElseIf Not Vuoti.Contains(Nuovo.Nome) AndAlso Not Contenuto.EndsWith("/") Then
                        Aperti.Add(Nuovo)
                    End If
                End If
            End While
            ' An element still open at the end of the page ends with the page here, so its
            ' OuterHTML is all of the remaining text. A browser closes it implicitly and writes
            ' its own end tag.
            For Each Chiuso As Elemento In Aperti.Skip(1) ' Elementi mai chiusi: finiscono con la pagina
                Chiuso.Fine = Pagina.Length
            Next
        End Sub

        Private Shared Function Decodifica(ByVal Testo As String) As String
            Return Global.System.Net.WebUtility.HtmlDecode(Testo)
        End Function

        Public Function GetElementsByTagName(ByVal id As String) As IElementCollection Implements IDocument.GetElementsByTagName
            Return Discendenti(id)
        End Function
        Public Event LoadStopped As EventHandler Implements IDocument.LoadStopped
        Public ReadOnly Property Active As IElement Implements IDocument.Active
        Public Property ActiveLinkColor As String Implements IDocument.ActiveLinkColor
        Public ReadOnly Property Anchors As IElementCollection Implements IDocument.Anchors
        Public ReadOnly Property Applets As IElementCollection Implements IDocument.Applets
        Public Property BackColor As String Implements IDocument.BackColor
        Public Property Background As String Implements IDocument.Background
        Public Property Charset As String Implements IDocument.Charset
        Public Property Cookie As String Implements IDocument.Cookie
        Public ReadOnly Property DocType As IDocumentType Implements IDocument.DocType
        Public ReadOnly Property Domain As String Implements IDocument.Domain
        Public Property ForeColor As String Implements IDocument.ForeColor
        Public ReadOnly Property Forms As IElementCollection Implements IDocument.Forms
        Public ReadOnly Property Images As IElementCollection Implements IDocument.Images
        Public ReadOnly Property Implementation As IDOMImplementation Implements IDocument.Implementation
        Public Property LinkColor As String Implements IDocument.LinkColor
        Public ReadOnly Property Links As IElementCollection Implements IDocument.Links
        Public ReadOnly Property Stylesheets As IStylesheetList Implements IDocument.Stylesheets
        Public Property VisitedLinkColor As String Implements IDocument.VisitedLinkColor
        Public ReadOnly Property Window As IWindow Implements IDocument.Window
        ''' <summary>
        ''' DocumentElement, Body and Title stay Nothing in this stub even when the page has html,
        ''' body and title elements, whereas a browser document returns them. Here they can be
        ''' reached only through GetElementsByTagName.
        ''' </summary>
        Public ReadOnly Property DocumentElement As IElement Implements IDocument.DocumentElement
        Public ReadOnly Property Body As IElement Implements IDocument.Body
        Public Property Title As String Implements IDocument.Title

        Public Function CodiceHash() As Integer Implements IDocument.GetHashCode
            Return GetHashCode()
        End Function
        Public Function CreateAttribute(ByVal name As String) As IAttribute Implements IDocument.CreateAttribute
            Throw New Global.System.NotSupportedException()
        End Function
        Public Function CreateElement(ByVal tagName As String) As IElement Implements IDocument.CreateElement
            Throw New Global.System.NotSupportedException()
        End Function
        Public Function GetElement(ByVal x As Integer, ByVal y As Integer) As IElement Implements IDocument.GetElement
            Throw New Global.System.NotSupportedException()
        End Function
        Public Function GetElementById(ByVal id As String) As IElement Implements IDocument.GetElementById
            Throw New Global.System.NotSupportedException()
        End Function
        Public Function InvokeScript(ByVal script As String) As String Implements IDocument.InvokeScript
            Throw New Global.System.NotSupportedException()
        End Function
        Public Sub Write(ByVal text As String) Implements IDocument.Write
            Throw New Global.System.NotSupportedException()
        End Sub
    End Class
End Namespace
