' Stands in for the bookmark tree of O2S PDFView4NET (PDFBookmarksView): a TreeView of the
' document's bookmarks; choosing one moves the page view to its page.
Namespace O2S.Components.PDFView4NET

    Public Class PDFBookmarksView
        Inherits TreeView

        Private doc As PDFDocument

        Public Property PageView As PDFPageView

        Public Property Document As PDFDocument
            Get
                Return doc
            End Get
            Set(ByVal value As PDFDocument)
                If doc IsNot Nothing Then RemoveHandler doc.Geladen, AddressOf Aufbauen
                doc = value
                If doc IsNot Nothing Then AddHandler doc.Geladen, AddressOf Aufbauen
                Aufbauen(Me, EventArgs.Empty)
            End Set
        End Property

        Private Sub Aufbauen(ByVal sender As Object, ByVal e As EventArgs)
            BeginUpdate()
            Nodes.Clear()
            If doc IsNot Nothing Then Einfuegen(Nodes, doc.Bookmarks)
            EndUpdate()
        End Sub

        Private Sub Einfuegen(ByVal ziel As TreeNodeCollection, ByVal liste As List(Of PDFBookmark))
            For Each b In liste
                Dim n = ziel.Add(b.Title)
                n.Tag = b
                Einfuegen(n.Nodes, b.Bookmarks)
            Next
        End Sub

        Protected Overrides Sub OnNodeMouseClick(ByVal e As TreeNodeMouseClickEventArgs)
            MyBase.OnNodeMouseClick(e)
            Dim b = TryCast(e.Node.Tag, PDFBookmark)
            If PageView IsNot Nothing AndAlso b IsNot Nothing AndAlso b.Seite >= 0 Then PageView.PageNumber = b.Seite
        End Sub
    End Class

End Namespace
