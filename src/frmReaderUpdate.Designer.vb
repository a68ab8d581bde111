<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmReaderUpdate
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
			If components IsNot Nothing Then
				components.Dispose()
			End If
		End If
        MyBase.Dispose(disposing)
    End Sub
	Friend WithEvents butProxy As Infragistics.Win.Misc.UltraButton
    Friend WithEvents butWeiter As Infragistics.Win.Misc.UltraButton
    Friend WithEvents butAbbruch As Infragistics.Win.Misc.UltraButton
    Friend WithEvents pgbDetail As Infragistics.Win.UltraWinProgressBar.UltraProgressBar
	Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
	Friend WithEvents timStart As System.Windows.Forms.Timer
	Friend WithEvents lblNachrichten As System.Windows.Forms.Label
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
		Dim Appearance21 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
		Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
		Me.butAbbruch = New Infragistics.Win.Misc.UltraButton
		Me.butProxy = New Infragistics.Win.Misc.UltraButton
		Me.butWeiter = New Infragistics.Win.Misc.UltraButton
		Me.pgbDetail = New Infragistics.Win.UltraWinProgressBar.UltraProgressBar
		Me.lblNachrichten = New System.Windows.Forms.Label
		Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker
		Me.timStart = New System.Windows.Forms.Timer(Me.components)
		Me.SuspendLayout()
		'
		'butAbbruch
		'
		Appearance11.FontData.Name = "Verdana"
		Appearance11.Image = Global.SeltaTia.My.Resources.Resources.picDelete32
		Appearance11.ImageHAlign = Infragistics.Win.HAlign.Right
		Appearance11.ImageVAlign = Infragistics.Win.VAlign.Middle
		Appearance11.TextHAlignAsString = "Center"
		Appearance11.TextVAlignAsString = "Middle"
		Me.butAbbruch.Appearance = Appearance11
		Me.butAbbruch.BackColorInternal = System.Drawing.Color.Transparent
		Me.butAbbruch.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2007RibbonButton
		Me.butAbbruch.ImageSize = New System.Drawing.Size(32, 32)
		Me.butAbbruch.Location = New System.Drawing.Point(15, 200)
		Me.butAbbruch.Name = "butAbbruch"
		Me.butAbbruch.ShowFocusRect = False
		Me.butAbbruch.Size = New System.Drawing.Size(107, 42)
		Me.butAbbruch.TabIndex = 367
		Me.butAbbruch.Text = "Abbrechen"
		'
		'butProxy
		'
		Appearance21.Image = Global.SeltaTia.My.Resources.Resources.picFirewallInternet32
		Appearance21.ImageHAlign = Infragistics.Win.HAlign.Right
		Appearance21.ImageVAlign = Infragistics.Win.VAlign.Middle
		Appearance21.TextHAlignAsString = "Left"
		Appearance21.TextVAlignAsString = "Middle"
		Me.butProxy.Appearance = Appearance21
		Me.butProxy.BackColorInternal = System.Drawing.Color.Transparent
		Me.butProxy.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2007RibbonButton
		Me.butProxy.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.butProxy.ImageSize = New System.Drawing.Size(32, 32)
		Me.butProxy.Location = New System.Drawing.Point(128, 200)
		Me.butProxy.Name = "butProxy"
		Me.butProxy.ShowFocusRect = False
		Me.butProxy.Size = New System.Drawing.Size(84, 42)
		Me.butProxy.TabIndex = 363
		Me.butProxy.Text = "Proxy"
		'
		'butWeiter
		'
		Appearance1.Image = Global.SeltaTia.My.Resources.Resources.picArrowRight32
		Appearance1.ImageHAlign = Infragistics.Win.HAlign.Right
		Appearance1.ImageVAlign = Infragistics.Win.VAlign.Middle
		Appearance1.TextHAlignAsString = "Left"
		Appearance1.TextVAlignAsString = "Middle"
		Me.butWeiter.Appearance = Appearance1
		Me.butWeiter.BackColorInternal = System.Drawing.Color.Transparent
		Me.butWeiter.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2007RibbonButton
		Me.butWeiter.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.butWeiter.ImageSize = New System.Drawing.Size(32, 32)
		Me.butWeiter.Location = New System.Drawing.Point(477, 199)
		Me.butWeiter.Name = "butWeiter"
		Me.butWeiter.ShowFocusRect = False
		Me.butWeiter.Size = New System.Drawing.Size(111, 42)
		Me.butWeiter.TabIndex = 362
		Me.butWeiter.Text = "Weiter"
		'
		'pgbDetail
		'
		Me.pgbDetail.Location = New System.Drawing.Point(15, 171)
		Me.pgbDetail.Name = "pgbDetail"
		Me.pgbDetail.Size = New System.Drawing.Size(573, 23)
		Me.pgbDetail.TabIndex = 368
		Me.pgbDetail.Text = "Download [Completed] kB von [Range]"
		'
		'lblNachrichten
		'
		Me.lblNachrichten.BackColor = System.Drawing.Color.Transparent
		Me.lblNachrichten.Font = New System.Drawing.Font("Verdana", 10.0!)
		Me.lblNachrichten.ForeColor = System.Drawing.Color.FromArgb(CType(CType(13, Byte), Integer), CType(CType(89, Byte), Integer), CType(CType(171, Byte), Integer))
		Me.lblNachrichten.Location = New System.Drawing.Point(12, 69)
		Me.lblNachrichten.Name = "lblNachrichten"
		Me.lblNachrichten.Size = New System.Drawing.Size(576, 99)
		Me.lblNachrichten.TabIndex = 369
		Me.lblNachrichten.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'BackgroundWorker1
		'
		Me.BackgroundWorker1.WorkerReportsProgress = True
		Me.BackgroundWorker1.WorkerSupportsCancellation = True
		'
		'timStart
		'
		Me.timStart.Interval = 1000
		'
		'frmReaderUpdate
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.BackColor = System.Drawing.Color.White
		Me.BackgroundImage = Global.SeltaTia.My.Resources.Resources.picReaderBackground
		Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
		Me.ClientSize = New System.Drawing.Size(600, 256)
		Me.Controls.Add(Me.lblNachrichten)
		Me.Controls.Add(Me.pgbDetail)
		Me.Controls.Add(Me.butProxy)
		Me.Controls.Add(Me.butAbbruch)
		Me.Controls.Add(Me.butWeiter)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
		Me.Name = "frmReaderUpdate"
		Me.Text = "MISALOR Reader - Lizenz Aktivierung"
		Me.ResumeLayout(False)

	End Sub
End Class
