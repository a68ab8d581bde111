' Stands in for the ComponentOne print preview (C1.Win.C1Report.4.dll, C1PrintPreviewControl):
' a tool strip over a pane that shows the pages of the PrintDocument it is given, and prints it.
' The designer's tool bar and export settings are accepted; print, page setup, page moves and
' zoom work (Single: back to the page width).
Imports System.ComponentModel
Imports System.Drawing.Printing
Imports System.Reflection

Namespace C1.Win.C1Preview

    <Flags>
    Public Enum C1PreviewActionFlags As Long
        FileSave = 1L << 0
        PageSetup = 1L << 1
        Print = 1L << 2
        PageSingle = 1L << 3
        PageContinuous = 1L << 4
        PageFacing = 1L << 5
        PageFacingContinuous = 1L << 6
        GoFirst = 1L << 7
        GoPrev = 1L << 8
        GoNext = 1L << 9
        GoLast = 1L << 10
        GoPage = 1L << 11
        HistoryNext = 1L << 12
        HistoryPrev = 1L << 13
        ZoomIn = 1L << 14
        ZoomOut = 1L << 15
        ZoomFactor = 1L << 16
        ZoomInTool = 1L << 17
        ZoomOutTool = 1L << 18
        HandTool = 1L << 19
        SelectTextTool = 1L << 20
        Find = 1L << 21
    End Enum

    Public Enum ImageSetEnum
        Adobe
    End Enum

    Public Enum ZoomModeEnum
        PageWidth
    End Enum

    Public Class ExporterOptions
        ''' <summary>
        ''' The provider, form and flags are ignored, so no export format is registered in this
        ''' stub, whereas in the C1 control these options set up the export formats the preview
        ''' offers.
        ''' </summary>
        Public Sub New(ByVal provider As String, ByVal optionsForm As String, ByVal a As Boolean, ByVal b As Boolean, ByVal c As Boolean)
        End Sub
    End Class

    Public Class ExportOptions
        Public Property Content As ExporterOptions()
    End Class

    Public Class FileToolBar
        Public ReadOnly Property Open As New ToolStripButton
        Public ReadOnly Property Save As New ToolStripButton
        Public ReadOnly Property Print As New ToolStripButton
        Public ReadOnly Property PageSetup As New ToolStripButton
        Public ReadOnly Property Parameters As New ToolStripButton
        Public ReadOnly Property PrintLayout As New ToolStripButton
        Public ReadOnly Property Reflow As New ToolStripButton
        Public ReadOnly Property [Stop] As New ToolStripButton
    End Class

    Public Class NavigationToolBar
        Public ReadOnly Property GoFirst As New ToolStripButton
        Public ReadOnly Property GoPrev As New ToolStripButton
        Public ReadOnly Property GoNext As New ToolStripButton
        Public ReadOnly Property GoLast As New ToolStripButton
        Public ReadOnly Property HistoryPrev As New ToolStripSplitButton
        Public ReadOnly Property HistoryNext As New ToolStripSplitButton
        Public ReadOnly Property NavigationPane As New ToolStripButton
        Public Property ToolTipPageNo As Object
    End Class

    Public Class PageToolBar
        Public ReadOnly Property [Single] As New ToolStripButton
        Public ReadOnly Property Continuous As New ToolStripButton
        Public ReadOnly Property Facing As New ToolStripButton
        Public ReadOnly Property FacingContinuous As New ToolStripButton
    End Class

    Public Class ZoomToolBar
        Public ReadOnly Property ZoomIn As New ToolStripButton
        Public ReadOnly Property ZoomOut As New ToolStripButton
        Public ReadOnly Property ZoomTool As New ToolStripSplitButton
        Public ReadOnly Property ZoomInTool As New ToolStripMenuItem
        Public ReadOnly Property ZoomOutTool As New ToolStripMenuItem
        Public Property ToolTipZoomFactor As Object
    End Class

    Public Class TextToolBar
        Public ReadOnly Property Hand As New ToolStripButton
        Public ReadOnly Property SelectText As New ToolStripButton
        Public ReadOnly Property Find As New ToolStripButton
    End Class

    Public Class SearchToolBar
        Public ReadOnly Property SearchLabel As New ToolStripLabel
        Public ReadOnly Property SearchText As New ToolStripTextBox
        Public ReadOnly Property SearchPrevious As New ToolStripButton
        Public ReadOnly Property SearchNext As New ToolStripButton
        Public ReadOnly Property MatchCase As New ToolStripButton
        Public ReadOnly Property MatchWholeWord As New ToolStripButton
        Public ReadOnly Property CloseSearch As New ToolStripButton
    End Class

    Public Class PreviewToolBars
        Public ReadOnly Property File As New FileToolBar
        Public ReadOnly Property Navigation As New NavigationToolBar
        Public ReadOnly Property Page As New PageToolBar
        Public ReadOnly Property Zoom As New ZoomToolBar
        Public ReadOnly Property Text As New TextToolBar
        Public ReadOnly Property Search As New SearchToolBar
    End Class

    ' Shows the pages of a PrintDocument, drawn into bitmaps by the document's own PrintPage
    ' handler, so that no printer is needed for the preview.
    Public Class C1PreviewPane
        Inherits ScrollableControl
        Implements ISupportInitialize

        Private dok As PrintDocument
        Private ReadOnly seiten As New List(Of Bitmap)
        Private seiteNr As Integer
        Private faktor As Double

        Public ReadOnly Property ExportOptions As New ExportOptions
        Public Property IntegrateExternalTools As Boolean
        Public Property ZoomMode As ZoomModeEnum

        Public Sub New()
            DoubleBuffered = True
            ResizeRedraw = True
            AutoScroll = True
            BackColor = SystemColors.AppWorkspace
        End Sub

        Friend Property Document As PrintDocument
            Get
                Return dok
            End Get
            Set(ByVal value As PrintDocument)
                dok = value
                Erzeugen()
            End Set
        End Property

        ' the page size of the printer, or A4 with 1 inch margins where there is no printer
        Friend Sub Erzeugen()
            For Each b In seiten
                b.Dispose()
            Next
            seiten.Clear()
            seiteNr = 0
            If dok IsNot Nothing Then
                Dim blatt = New Rectangle(0, 0, 827, 1169), rand = New Rectangle(100, 100, 627, 969)
                If dok.PrinterSettings.IsValid Then
                    blatt = dok.DefaultPageSettings.Bounds
                    Dim m = dok.DefaultPageSettings.Margins
                    rand = Rectangle.FromLTRB(m.Left, m.Top, blatt.Width - m.Right, blatt.Height - m.Bottom)
                End If
                Dim art = GetType(PrintDocument), nichtOeffentlich = BindingFlags.Instance Or BindingFlags.NonPublic
                art.GetMethod("OnBeginPrint", nichtOeffentlich).Invoke(dok, {New PrintEventArgs()})
                Dim e As PrintPageEventArgs
                Do
                    Dim bild As New Bitmap(blatt.Width, blatt.Height)
                    bild.SetResolution(100, 100)
                    Using g = Graphics.FromImage(bild)
                        ' a pixel of the 100 dpi bitmap is the printer unit of 1/100 inch
                        g.PageUnit = GraphicsUnit.Pixel
                        g.Clear(Color.White)
                        e = New PrintPageEventArgs(g, rand, blatt, Nothing)
                        art.GetMethod("OnPrintPage", nichtOeffentlich).Invoke(dok, {e})
                    End Using
                    seiten.Add(bild)
                Loop While e.HasMorePages AndAlso Not e.Cancel
                art.GetMethod("OnEndPrint", nichtOeffentlich).Invoke(dok, {New PrintEventArgs()})
            End If
            Neuaufbau()
        End Sub

        Friend Property Seite As Integer
            Get
                Return seiteNr
            End Get
            Set(ByVal value As Integer)
                seiteNr = Math.Max(0, Math.Min(value, seiten.Count - 1))
                AutoScrollPosition = Point.Empty
                Invalidate()
            End Set
        End Property

        Friend ReadOnly Property Seitenzahl As Integer
            Get
                Return seiten.Count
            End Get
        End Property

        ' zoom by a factor; Nothing fits the page width again
        Friend Sub Zoomen(ByVal mal As Double?)
            faktor = If(mal.HasValue, Massstab() * mal.Value, 0)
            Neuaufbau()
        End Sub

        Private Function Massstab() As Double
            If faktor > 0 OrElse seiten.Count = 0 Then Return faktor
            Return Math.Max(0.05, (ClientSize.Width - 20 - SystemInformation.VerticalScrollBarWidth) / seiten(0).Width)
        End Function

        Private Sub Neuaufbau()
            If seiten.Count > 0 Then AutoScrollMinSize = New Size(CInt(seiten(0).Width * Massstab()) + 20, CInt(seiten(0).Height * Massstab()) + 20)
            Invalidate()
        End Sub

        Protected Overrides Sub OnResize(ByVal e As EventArgs)
            MyBase.OnResize(e)
            If faktor = 0 Then Neuaufbau()
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            If seiten.Count = 0 Then Return
            Dim b = seiten(seiteNr), f = Massstab()
            e.Graphics.DrawImage(b, New Rectangle(AutoScrollPosition.X + 10, AutoScrollPosition.Y + 10, CInt(b.Width * f), CInt(b.Height * f)))
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class C1PrintPreviewControl
        Inherits Panel
        Implements ISupportInitialize

        Private ReadOnly leiste As New ToolStrip

        Public ReadOnly Property ToolBars As New PreviewToolBars
        Public ReadOnly Property PreviewPane As New C1PreviewPane With {.Dock = DockStyle.Fill}
        ''' <summary>
        ''' The flags are stored but never read, so every button below is shown whatever is set,
        ''' whereas in the C1 control the flags decide which preview actions are offered.
        ''' </summary>
        Public Property AvailablePreviewActions As C1PreviewActionFlags
        Public Property ImageSet As ImageSetEnum
        ''' <summary>
        ''' Only stored here, as this stub has no navigation panel, whereas in the C1 control it
        ''' shows or hides the side panel of page thumbnails and outline.
        ''' </summary>
        Public Property NavigationPanelVisible As Boolean

        Public Sub New()
            ' the buttons of each tool bar in their order, a separator between the bars
            For Each bar In New Object() {ToolBars.File, ToolBars.Navigation, ToolBars.Page, ToolBars.Zoom, ToolBars.Text, ToolBars.Search}
                For Each p In bar.GetType().GetProperties()
                    Dim item = TryCast(p.GetValue(bar, Nothing), ToolStripItem)
                    If item IsNot Nothing AndAlso Not TypeOf item Is ToolStripMenuItem Then leiste.Items.Add(item)
                Next
                leiste.Items.Add(New ToolStripSeparator)
            Next
            Controls.Add(PreviewPane)
            Controls.Add(leiste)
            With ToolBars
                AddHandler .File.Print.Click, AddressOf Drucken
                AddHandler .File.PageSetup.Click, AddressOf Seiteneinrichtung
                AddHandler .Navigation.GoFirst.Click, Sub() PreviewPane.Seite = 0
                AddHandler .Navigation.GoPrev.Click, Sub() PreviewPane.Seite -= 1
                AddHandler .Navigation.GoNext.Click, Sub() PreviewPane.Seite += 1
                AddHandler .Navigation.GoLast.Click, Sub() PreviewPane.Seite = PreviewPane.Seitenzahl - 1
                AddHandler .Zoom.ZoomIn.Click, Sub() PreviewPane.Zoomen(1.25)
                AddHandler .Zoom.ZoomOut.Click, Sub() PreviewPane.Zoomen(0.8)
                ' In this stub Single only resets the zoom to the page width, whereas in the C1
                ' control it switches the view to one page at a time.
                AddHandler .Page.Single.Click, Sub() PreviewPane.Zoomen(Nothing)
                ' These buttons are disabled here and have no handlers, whereas in the C1 control
                ' they save or export, step through the history, switch to continuous or facing
                ' layouts, and pan, select or find text.
                For Each tot As ToolStripItem In New ToolStripItem() {.File.Save, .Navigation.HistoryPrev, .Navigation.HistoryNext, .Page.Continuous, .Page.Facing, .Page.FacingContinuous, .Zoom.ZoomTool, .Text.Hand, .Text.SelectText, .Text.Find}
                    tot.Enabled = False
                Next
            End With
        End Sub

        ' a PrintDocument
        Public Property Document As Object
            Get
                Return PreviewPane.Document
            End Get
            Set(ByVal value As Object)
                ' Anything but a PrintDocument becomes Nothing and leaves the pane empty, whereas
                ' the C1 control also previews a C1Report or C1PrintDocument that is given to it
                ' directly.
                PreviewPane.Document = TryCast(value, PrintDocument)
            End Set
        End Property

        Private Sub Drucken(ByVal sender As Object, ByVal e As EventArgs)
            If PreviewPane.Document Is Nothing Then Return
            Using dlg As New PrintDialog With {.Document = PreviewPane.Document, .UseEXDialog = True}
                If dlg.ShowDialog(Me) = DialogResult.OK Then PreviewPane.Document.Print()
            End Using
        End Sub

        Private Sub Seiteneinrichtung(ByVal sender As Object, ByVal e As EventArgs)
            If PreviewPane.Document Is Nothing Then Return
            Using dlg As New PageSetupDialog With {.Document = PreviewPane.Document}
                If dlg.ShowDialog(Me) = DialogResult.OK Then PreviewPane.Erzeugen()
            End Using
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
