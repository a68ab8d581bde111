' Stand-in for System.Windows.Forms.WebBrowser, which has no HTML engine under Mono here (it shows
' nothing and keeps no DocumentText): a plain stand-in that shows the page's text, read-only, with
' its links underlined; a click on a link raises Navigating with the link's address, as the
' browser does. Compiled into SeltaTia.exe, so it takes the place of the framework's class.
Imports System.Text.RegularExpressions

Namespace Global.System.Windows.Forms

    Public Class WebBrowser
        Inherits RichTextBox

        Public Event Navigating As WebBrowserNavigatingEventHandler

        Public Property ScrollBarsEnabled As Boolean = True
        Public Property Url As Uri
        Public Property WebBrowserShortcutsEnabled As Boolean = True
        Public Property AllowWebBrowserDrop As Boolean = True
        Public Property IsWebBrowserContextMenuEnabled As Boolean = True
        Public Property ScriptErrorsSuppressed As Boolean

        Private strHtml As String = ""
        ' start, length and address of each link in the shown text
        Private ReadOnly lstLinks As New List(Of Tuple(Of Integer, Integer, String))

        Public Sub New()
            Me.ReadOnly = True
            Me.BorderStyle = BorderStyle.None
            BackColor = Drawing.SystemColors.Window
        End Sub

        ''' <summary>No document object model: Nothing.</summary>
        Public ReadOnly Property Document As HtmlDocument
            Get
                Return Nothing
            End Get
        End Property

        Public WriteOnly Property DocumentStream As IO.Stream
            Set(value As IO.Stream)
                Using sr As New IO.StreamReader(value)
                    DocumentText = sr.ReadToEnd()
                End Using
            End Set
        End Property

        ''' <summary>Set from any thread; the page is shown on the control's own thread.</summary>
        Public Property DocumentText As String
            Get
                Return strHtml
            End Get
            Set(value As String)
                strHtml = If(value, "")
                If InvokeRequired Then BeginInvoke(New MethodInvoker(AddressOf Anzeigen)) Else Anzeigen()
            End Set
        End Property

        ' The text of the body: head, script and style dropped, block ends as line breaks, links
        ' noted, other tags removed, entities decoded.
        Private Sub Anzeigen()
            Dim strRest As String = Regex.Replace(strHtml, "<(head|script|style)\b.*?</\1\s*>", "", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
            strRest = Regex.Replace(strRest, "\s+", " ")
            strRest = Regex.Replace(strRest, "<br\s*/?>|</(p|div|h\d|tr|li|table)\s*>", vbLf, RegexOptions.IgnoreCase)
            Dim sb As New Text.StringBuilder
            lstLinks.Clear()
            For Each m As Match In Regex.Matches(strRest, "<a\b[^>]*?href\s*=\s*[""']?([^""'\s>]*)[^>]*>(.*?)</a\s*>|<[^>]*>|[^<]+", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
                If m.Groups(1).Success Then
                    Dim strText As String = Net.WebUtility.HtmlDecode(Regex.Replace(m.Groups(2).Value, "<[^>]*>", ""))
                    lstLinks.Add(Tuple.Create(sb.Length, strText.Length, Net.WebUtility.HtmlDecode(m.Groups(1).Value)))
                    sb.Append(strText)
                ElseIf Not m.Value.StartsWith("<") Then
                    sb.Append(Net.WebUtility.HtmlDecode(m.Value))
                End If
            Next
            Text = sb.ToString()
            For Each l In lstLinks
                [Select](l.Item1, l.Item2)
                SelectionColor = Drawing.Color.Blue
                SelectionFont = New Drawing.Font(Font, Drawing.FontStyle.Underline)
            Next
            [Select](0, 0)
        End Sub

        Protected Overrides Sub OnMouseClick(e As MouseEventArgs)
            MyBase.OnMouseClick(e)
            Dim intPos As Integer = GetCharIndexFromPosition(e.Location)
            For Each l In lstLinks
                If intPos >= l.Item1 AndAlso intPos < l.Item1 + l.Item2 Then
                    Dim adresse As Uri = Nothing
                    If Not Uri.TryCreate(l.Item3, UriKind.Absolute, adresse) Then adresse = New Uri("about:" & l.Item3)
                    RaiseEvent Navigating(Me, New WebBrowserNavigatingEventArgs(adresse, ""))
                    Exit For
                End If
            Next
        End Sub

    End Class

End Namespace
