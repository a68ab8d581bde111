' Stands in for the ComponentOne print preview (C1.Win.C1Report.4.dll, C1PrintPreviewControl):
' a tool strip over a PrintPreviewControl that shows and prints the PrintDocument it is given.
' The designer's tool bar and export settings are accepted; print, page setup, page moves, zoom
' and page layout work.
Imports System.ComponentModel
Imports System.Drawing.Printing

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

    Public Class C1PreviewPane
        Inherits PrintPreviewControl
        Implements ISupportInitialize

        Public ReadOnly Property ExportOptions As New ExportOptions
        Public Property IntegrateExternalTools As Boolean
        Public Property ZoomMode As ZoomModeEnum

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
        Public Property AvailablePreviewActions As C1PreviewActionFlags
        Public Property ImageSet As ImageSetEnum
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
                AddHandler .Navigation.GoFirst.Click, Sub() PreviewPane.StartPage = 0
                AddHandler .Navigation.GoPrev.Click, Sub() PreviewPane.StartPage = Math.Max(0, PreviewPane.StartPage - 1)
                AddHandler .Navigation.GoNext.Click, Sub() PreviewPane.StartPage += 1
                AddHandler .Navigation.GoLast.Click, Sub() PreviewPane.StartPage = Integer.MaxValue
                AddHandler .Zoom.ZoomIn.Click, Sub() PreviewPane.Zoom *= 1.25
                AddHandler .Zoom.ZoomOut.Click, Sub() PreviewPane.Zoom /= 1.25
                AddHandler .Page.Single.Click, Sub() Anordnen(1, 1)
                AddHandler .Page.Continuous.Click, Sub() Anordnen(1, 2)
                AddHandler .Page.Facing.Click, Sub() Anordnen(2, 1)
                AddHandler .Page.FacingContinuous.Click, Sub() Anordnen(2, 2)
                For Each tot As ToolStripItem In New ToolStripItem() {.File.Save, .Navigation.HistoryPrev, .Navigation.HistoryNext, .Zoom.ZoomTool, .Text.Hand, .Text.SelectText, .Text.Find}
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
                PreviewPane.Document = TryCast(value, PrintDocument)
            End Set
        End Property

        Private Sub Anordnen(ByVal spalten As Integer, ByVal reihen As Integer)
            PreviewPane.Columns = spalten
            PreviewPane.Rows = reihen
        End Sub

        Private Sub Drucken(ByVal sender As Object, ByVal e As EventArgs)
            If PreviewPane.Document Is Nothing Then Return
            Using dlg As New PrintDialog With {.Document = PreviewPane.Document, .UseEXDialog = True}
                If dlg.ShowDialog(Me) = DialogResult.OK Then PreviewPane.Document.Print()
            End Using
        End Sub

        Private Sub Seiteneinrichtung(ByVal sender As Object, ByVal e As EventArgs)
            If PreviewPane.Document Is Nothing Then Return
            Using dlg As New PageSetupDialog With {.Document = PreviewPane.Document}
                If dlg.ShowDialog(Me) = DialogResult.OK Then PreviewPane.InvalidatePreview()
            End Using
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
