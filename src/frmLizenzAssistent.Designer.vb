<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLizenzAssistent
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance15 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance16 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance17 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance18 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance19 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance20 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance21 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance22 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance23 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance24 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance25 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance26 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance27 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance28 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance29 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance30 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance31 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance32 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraTab1 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim Appearance33 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraTab2 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim Appearance34 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraTab3 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim Appearance35 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraTab4 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim Appearance36 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Me.tabSeite01 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.butTab1DBEingabe2 = New Infragistics.Win.Misc.UltraButton()
        Me.butTab1DBEingabe1 = New Infragistics.Win.Misc.UltraButton()
        Me.butTab1Abbruch = New Infragistics.Win.Misc.UltraButton()
        Me.lblTab1Lizenzschluessel = New Infragistics.Win.Misc.UltraLabel()
        Me.txtTab1Lizenzkey = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.butTab1Proxy = New Infragistics.Win.Misc.UltraButton()
        Me.butTab1Weiter = New Infragistics.Win.Misc.UltraButton()
        Me.tabSeite01a = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.butTab1aSuchen = New Infragistics.Win.Misc.UltraButton()
        Me.butTab1aAender = New Infragistics.Win.Misc.UltraButton()
        Me.lblTab1aText1 = New Infragistics.Win.Misc.UltraLabel()
        Me.lblTab1aText2 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtTab1aDatenpfad = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.butTab1aDBEingabe2 = New Infragistics.Win.Misc.UltraButton()
        Me.butTab1aAbbruch = New Infragistics.Win.Misc.UltraButton()
        Me.lblTab1aDatenpfad = New Infragistics.Win.Misc.UltraLabel()
        Me.butTab1aWeiter = New Infragistics.Win.Misc.UltraButton()
        Me.tabSeite01b = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.butTab1bSuchen = New Infragistics.Win.Misc.UltraButton()
        Me.lblTab1bText1 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtTab1bServerpfad = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.butTab1bDBEingabe2 = New Infragistics.Win.Misc.UltraButton()
        Me.butTab1bAbbruch = New Infragistics.Win.Misc.UltraButton()
        Me.lblTab1bServerpfad = New Infragistics.Win.Misc.UltraLabel()
        Me.butTab1bWeiter = New Infragistics.Win.Misc.UltraButton()
        Me.tabSeite02 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.butTab2DBEingabe = New Infragistics.Win.Misc.UltraButton()
        Me.lblTab2Lizenzkey = New Infragistics.Win.Misc.UltraLabel()
        Me.lblTab2Ort = New Infragistics.Win.Misc.UltraLabel()
        Me.txtTab2Ort = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.txtTab2Name = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.lblTab2Kundenname = New Infragistics.Win.Misc.UltraLabel()
        Me.txtTab2Lizenzkey = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.butTab2Aktivieren = New Infragistics.Win.Misc.UltraButton()
        Me.tabGesamt = New Infragistics.Win.UltraWinTabControl.UltraTabControl()
        Me.UltraTabSharedControlsPage1 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.tabSeite01.SuspendLayout()
        CType(Me.txtTab1Lizenzkey, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabSeite01a.SuspendLayout()
        CType(Me.txtTab1aDatenpfad, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabSeite01b.SuspendLayout()
        CType(Me.txtTab1bServerpfad, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabSeite02.SuspendLayout()
        CType(Me.txtTab2Ort, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTab2Name, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTab2Lizenzkey, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tabGesamt, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabGesamt.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabSeite01
        '
        Me.tabSeite01.Controls.Add(Me.butTab1DBEingabe2)
        Me.tabSeite01.Controls.Add(Me.butTab1DBEingabe1)
        Me.tabSeite01.Controls.Add(Me.butTab1Abbruch)
        Me.tabSeite01.Controls.Add(Me.lblTab1Lizenzschluessel)
        Me.tabSeite01.Controls.Add(Me.txtTab1Lizenzkey)
        Me.tabSeite01.Controls.Add(Me.butTab1Proxy)
        Me.tabSeite01.Controls.Add(Me.butTab1Weiter)
        Me.tabSeite01.Location = New System.Drawing.Point(-10000, -10000)
        Me.tabSeite01.Name = "tabSeite01"
        Me.tabSeite01.Size = New System.Drawing.Size(598, 308)
        '
        'butTab1DBEingabe2
        '
        Appearance1.TextHAlignAsString = "Center"
        Appearance1.TextVAlignAsString = "Middle"
        Me.butTab1DBEingabe2.Appearance = Appearance1
        Me.butTab1DBEingabe2.BackColorInternal = System.Drawing.Color.Transparent
        Me.butTab1DBEingabe2.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2007RibbonButton
        Me.butTab1DBEingabe2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butTab1DBEingabe2.Location = New System.Drawing.Point(72, 238)
        Me.butTab1DBEingabe2.Name = "butTab1DBEingabe2"
        Me.butTab1DBEingabe2.ShowFocusRect = False
        Me.butTab1DBEingabe2.Size = New System.Drawing.Size(197, 20)
        Me.butTab1DBEingabe2.TabIndex = 369
        Me.butTab1DBEingabe2.Text = "Detaillierte Installation"
        '
        'butTab1DBEingabe1
        '
        Appearance2.TextHAlignAsString = "Center"
        Appearance2.TextVAlignAsString = "Middle"
        Me.butTab1DBEingabe1.Appearance = Appearance2
        Me.butTab1DBEingabe1.BackColorInternal = System.Drawing.Color.Transparent
        Me.butTab1DBEingabe1.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2007RibbonButton
        Me.butTab1DBEingabe1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butTab1DBEingabe1.Location = New System.Drawing.Point(72, 216)
        Me.butTab1DBEingabe1.Name = "butTab1DBEingabe1"
        Me.butTab1DBEingabe1.ShowFocusRect = False
        Me.butTab1DBEingabe1.Size = New System.Drawing.Size(197, 20)
        Me.butTab1DBEingabe1.TabIndex = 368
        Me.butTab1DBEingabe1.Text = "Büroserver / Konzernserver"
        '
        'butTab1Abbruch
        '
        Appearance3.FontData.Name = "Verdana"
        Appearance3.Image = My.Resources.picDelete24
        Appearance3.ImageHAlign = Infragistics.Win.HAlign.Right
        Appearance3.ImageVAlign = Infragistics.Win.VAlign.Middle
        Appearance3.TextHAlignAsString = "Center"
        Appearance3.TextVAlignAsString = "Middle"
        Me.butTab1Abbruch.Appearance = Appearance3
        Me.butTab1Abbruch.BackColorInternal = System.Drawing.Color.Transparent
        Me.butTab1Abbruch.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2007RibbonButton
        Me.butTab1Abbruch.ImageSize = New System.Drawing.Size(24, 24)
        Me.butTab1Abbruch.Location = New System.Drawing.Point(162, 157)
        Me.butTab1Abbruch.Name = "butTab1Abbruch"
        Me.butTab1Abbruch.ShowFocusRect = False
        Me.butTab1Abbruch.Size = New System.Drawing.Size(107, 42)
        Me.butTab1Abbruch.TabIndex = 367
        Me.butTab1Abbruch.Text = "Abbrechen"
        '
        'lblTab1Lizenzschluessel
        '
        Appearance4.TextHAlignAsString = "Left"
        Me.lblTab1Lizenzschluessel.Appearance = Appearance4
        Me.lblTab1Lizenzschluessel.AutoSize = True
        Me.lblTab1Lizenzschluessel.BackColorInternal = System.Drawing.Color.Transparent
        Me.lblTab1Lizenzschluessel.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTab1Lizenzschluessel.Location = New System.Drawing.Point(72, 60)
        Me.lblTab1Lizenzschluessel.Name = "lblTab1Lizenzschluessel"
        Me.lblTab1Lizenzschluessel.Size = New System.Drawing.Size(84, 18)
        Me.lblTab1Lizenzschluessel.TabIndex = 365
        Me.lblTab1Lizenzschluessel.Text = "Lizenzkey:"
        '
        'txtTab1Lizenzkey
        '
        Me.txtTab1Lizenzkey.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTab1Lizenzkey.Location = New System.Drawing.Point(72, 84)
        Me.txtTab1Lizenzkey.MaxLength = 35
        Me.txtTab1Lizenzkey.Name = "txtTab1Lizenzkey"
        Me.txtTab1Lizenzkey.NullText = "Bitte den Lizenzschlüssel eintragen"
        Appearance5.FontData.ItalicAsString = "True"
        Appearance5.ForeColor = System.Drawing.Color.Silver
        Me.txtTab1Lizenzkey.NullTextAppearance = Appearance5
        Me.txtTab1Lizenzkey.Size = New System.Drawing.Size(440, 29)
        Me.txtTab1Lizenzkey.TabIndex = 364
        '
        'butTab1Proxy
        '
        Appearance6.Image = My.Resources.picFirewallInternet32
        Appearance6.ImageHAlign = Infragistics.Win.HAlign.Right
        Appearance6.ImageVAlign = Infragistics.Win.VAlign.Middle
        Appearance6.TextHAlignAsString = "Left"
        Appearance6.TextVAlignAsString = "Middle"
        Me.butTab1Proxy.Appearance = Appearance6
        Me.butTab1Proxy.BackColorInternal = System.Drawing.Color.Transparent
        Me.butTab1Proxy.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2007RibbonButton
        Me.butTab1Proxy.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butTab1Proxy.ImageSize = New System.Drawing.Size(32, 32)
        Me.butTab1Proxy.Location = New System.Drawing.Point(72, 157)
        Me.butTab1Proxy.Name = "butTab1Proxy"
        Me.butTab1Proxy.ShowFocusRect = False
        Me.butTab1Proxy.Size = New System.Drawing.Size(84, 42)
        Me.butTab1Proxy.TabIndex = 363
        Me.butTab1Proxy.Text = "Proxy"
        '
        'butTab1Weiter
        '
        Appearance7.Image = My.Resources.butWeiter
        Appearance7.ImageHAlign = Infragistics.Win.HAlign.Right
        Appearance7.ImageVAlign = Infragistics.Win.VAlign.Middle
        Appearance7.TextHAlignAsString = "Left"
        Appearance7.TextVAlignAsString = "Middle"
        Me.butTab1Weiter.Appearance = Appearance7
        Me.butTab1Weiter.BackColorInternal = System.Drawing.Color.Transparent
        Me.butTab1Weiter.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2007RibbonButton
        Me.butTab1Weiter.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butTab1Weiter.ImageSize = New System.Drawing.Size(24, 24)
        Me.butTab1Weiter.Location = New System.Drawing.Point(401, 157)
        Me.butTab1Weiter.Name = "butTab1Weiter"
        Me.butTab1Weiter.ShowFocusRect = False
        Me.butTab1Weiter.Size = New System.Drawing.Size(111, 42)
        Me.butTab1Weiter.TabIndex = 362
        Me.butTab1Weiter.Text = "Weiter"
        '
        'tabSeite01a
        '
        Me.tabSeite01a.Controls.Add(Me.butTab1aSuchen)
        Me.tabSeite01a.Controls.Add(Me.butTab1aAender)
        Me.tabSeite01a.Controls.Add(Me.lblTab1aText1)
        Me.tabSeite01a.Controls.Add(Me.lblTab1aText2)
        Me.tabSeite01a.Controls.Add(Me.txtTab1aDatenpfad)
        Me.tabSeite01a.Controls.Add(Me.butTab1aDBEingabe2)
        Me.tabSeite01a.Controls.Add(Me.butTab1aAbbruch)
        Me.tabSeite01a.Controls.Add(Me.lblTab1aDatenpfad)
        Me.tabSeite01a.Controls.Add(Me.butTab1aWeiter)
        Me.tabSeite01a.Location = New System.Drawing.Point(-10000, -10000)
        Me.tabSeite01a.Name = "tabSeite01a"
        Me.tabSeite01a.Size = New System.Drawing.Size(598, 308)
        '
        'butTab1aSuchen
        '
        Appearance8.Image = My.Resources.butSuchen
        Appearance8.ImageHAlign = Infragistics.Win.HAlign.Center
        Appearance8.ImageVAlign = Infragistics.Win.VAlign.Middle
        Appearance8.TextHAlignAsString = "Left"
        Appearance8.TextVAlignAsString = "Middle"
        Me.butTab1aSuchen.Appearance = Appearance8
        Me.butTab1aSuchen.BackColorInternal = System.Drawing.Color.Transparent
        Me.butTab1aSuchen.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2007RibbonButton
        Me.butTab1aSuchen.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butTab1aSuchen.ImageSize = New System.Drawing.Size(24, 24)
        Me.butTab1aSuchen.Location = New System.Drawing.Point(518, 85)
        Me.butTab1aSuchen.Name = "butTab1aSuchen"
        Me.butTab1aSuchen.ShowFocusRect = False
        Me.butTab1aSuchen.Size = New System.Drawing.Size(32, 32)
        Me.butTab1aSuchen.TabIndex = 383
        Me.butTab1aSuchen.Visible = False
        '
        'butTab1aAender
        '
        Appearance9.TextHAlignAsString = "Center"
        Appearance9.TextVAlignAsString = "Middle"
        Me.butTab1aAender.Appearance = Appearance9
        Me.butTab1aAender.BackColorInternal = System.Drawing.Color.Transparent
        Me.butTab1aAender.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2007RibbonButton
        Me.butTab1aAender.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butTab1aAender.Location = New System.Drawing.Point(421, 123)
        Me.butTab1aAender.Name = "butTab1aAender"
        Me.butTab1aAender.ShowFocusRect = False
        Me.butTab1aAender.Size = New System.Drawing.Size(91, 20)
        Me.butTab1aAender.TabIndex = 382
        Me.butTab1aAender.Text = "Ändern"
        '
        'lblTab1aText1
        '
        Appearance10.TextHAlignAsString = "Left"
        Me.lblTab1aText1.Appearance = Appearance10
        Me.lblTab1aText1.AutoSize = True
        Me.lblTab1aText1.BackColorInternal = System.Drawing.Color.Transparent
        Me.lblTab1aText1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTab1aText1.Location = New System.Drawing.Point(72, 60)
        Me.lblTab1aText1.Name = "lblTab1aText1"
        Me.lblTab1aText1.Size = New System.Drawing.Size(369, 15)
        Me.lblTab1aText1.TabIndex = 381
        Me.lblTab1aText1.Text = "Wollen Sie folgenden Pfad für die Ablage der Daten verwenden?"
        '
        'lblTab1aText2
        '
        Appearance11.ForeColor = System.Drawing.Color.Red
        Appearance11.TextHAlignAsString = "Left"
        Me.lblTab1aText2.Appearance = Appearance11
        Me.lblTab1aText2.BackColorInternal = System.Drawing.Color.Transparent
        Me.lblTab1aText2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTab1aText2.Location = New System.Drawing.Point(72, 153)
        Me.lblTab1aText2.Name = "lblTab1aText2"
        Me.lblTab1aText2.Size = New System.Drawing.Size(440, 47)
        Me.lblTab1aText2.TabIndex = 380
        Me.lblTab1aText2.Text = "Alle Nutzer des MISALOR Readers auf diesem Rechner müssen Schreibrechte für diesen Ordner besitzen."
        Me.lblTab1aText2.Visible = False
        '
        'txtTab1aDatenpfad
        '
        Me.txtTab1aDatenpfad.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTab1aDatenpfad.Location = New System.Drawing.Point(72, 92)
        Me.txtTab1aDatenpfad.Name = "txtTab1aDatenpfad"
        Appearance12.FontData.ItalicAsString = "True"
        Appearance12.ForeColor = System.Drawing.Color.Silver
        Me.txtTab1aDatenpfad.NullTextAppearance = Appearance12
        Me.txtTab1aDatenpfad.ReadOnly = True
        Me.txtTab1aDatenpfad.Size = New System.Drawing.Size(440, 22)
        Me.txtTab1aDatenpfad.TabIndex = 378
        '
        'butTab1aDBEingabe2
        '
        Appearance13.TextHAlignAsString = "Center"
        Appearance13.TextVAlignAsString = "Middle"
        Me.butTab1aDBEingabe2.Appearance = Appearance13
        Me.butTab1aDBEingabe2.BackColorInternal = System.Drawing.Color.Transparent
        Me.butTab1aDBEingabe2.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2007RibbonButton
        Me.butTab1aDBEingabe2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butTab1aDBEingabe2.Location = New System.Drawing.Point(72, 265)
        Me.butTab1aDBEingabe2.Name = "butTab1aDBEingabe2"
        Me.butTab1aDBEingabe2.ShowFocusRect = False
        Me.butTab1aDBEingabe2.Size = New System.Drawing.Size(197, 20)
        Me.butTab1aDBEingabe2.TabIndex = 377
        Me.butTab1aDBEingabe2.Text = "Detaillierte Installation"
        '
        'butTab1aAbbruch
        '
        Appearance14.FontData.Name = "Verdana"
        Appearance14.Image = My.Resources.picDelete24
        Appearance14.ImageHAlign = Infragistics.Win.HAlign.Right
        Appearance14.ImageVAlign = Infragistics.Win.VAlign.Middle
        Appearance14.TextHAlignAsString = "Center"
        Appearance14.TextVAlignAsString = "Middle"
        Me.butTab1aAbbruch.Appearance = Appearance14
        Me.butTab1aAbbruch.BackColorInternal = System.Drawing.Color.Transparent
        Me.butTab1aAbbruch.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2007RibbonButton
        Me.butTab1aAbbruch.ImageSize = New System.Drawing.Size(24, 24)
        Me.butTab1aAbbruch.Location = New System.Drawing.Point(72, 206)
        Me.butTab1aAbbruch.Name = "butTab1aAbbruch"
        Me.butTab1aAbbruch.ShowFocusRect = False
        Me.butTab1aAbbruch.Size = New System.Drawing.Size(107, 42)
        Me.butTab1aAbbruch.TabIndex = 375
        Me.butTab1aAbbruch.Text = "Abbrechen"
        '
        'lblTab1aDatenpfad
        '
        Appearance15.TextHAlignAsString = "Left"
        Me.lblTab1aDatenpfad.Appearance = Appearance15
        Me.lblTab1aDatenpfad.AutoSize = True
        Me.lblTab1aDatenpfad.BackColorInternal = System.Drawing.Color.Transparent
        Me.lblTab1aDatenpfad.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTab1aDatenpfad.Location = New System.Drawing.Point(72, 31)
        Me.lblTab1aDatenpfad.Name = "lblTab1aDatenpfad"
        Me.lblTab1aDatenpfad.Size = New System.Drawing.Size(88, 18)
        Me.lblTab1aDatenpfad.TabIndex = 374
        Me.lblTab1aDatenpfad.Text = "Datenpfad:"
        '
        'butTab1aWeiter
        '
        Appearance16.Image = My.Resources.butWeiter
        Appearance16.ImageHAlign = Infragistics.Win.HAlign.Right
        Appearance16.ImageVAlign = Infragistics.Win.VAlign.Middle
        Appearance16.TextHAlignAsString = "Left"
        Appearance16.TextVAlignAsString = "Middle"
        Me.butTab1aWeiter.Appearance = Appearance16
        Me.butTab1aWeiter.BackColorInternal = System.Drawing.Color.Transparent
        Me.butTab1aWeiter.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2007RibbonButton
        Me.butTab1aWeiter.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butTab1aWeiter.ImageSize = New System.Drawing.Size(24, 24)
        Me.butTab1aWeiter.Location = New System.Drawing.Point(401, 206)
        Me.butTab1aWeiter.Name = "butTab1aWeiter"
        Me.butTab1aWeiter.ShowFocusRect = False
        Me.butTab1aWeiter.Size = New System.Drawing.Size(111, 42)
        Me.butTab1aWeiter.TabIndex = 371
        Me.butTab1aWeiter.Text = "Weiter"
        '
        'tabSeite01b
        '
        Me.tabSeite01b.Controls.Add(Me.butTab1bSuchen)
        Me.tabSeite01b.Controls.Add(Me.lblTab1bText1)
        Me.tabSeite01b.Controls.Add(Me.txtTab1bServerpfad)
        Me.tabSeite01b.Controls.Add(Me.butTab1bDBEingabe2)
        Me.tabSeite01b.Controls.Add(Me.butTab1bAbbruch)
        Me.tabSeite01b.Controls.Add(Me.lblTab1bServerpfad)
        Me.tabSeite01b.Controls.Add(Me.butTab1bWeiter)
        Me.tabSeite01b.Location = New System.Drawing.Point(-10000, -10000)
        Me.tabSeite01b.Name = "tabSeite01b"
        Me.tabSeite01b.Size = New System.Drawing.Size(598, 308)
        '
        'butTab1bSuchen
        '
        Appearance17.Image = My.Resources.butSuchen
        Appearance17.ImageHAlign = Infragistics.Win.HAlign.Center
        Appearance17.ImageVAlign = Infragistics.Win.VAlign.Middle
        Appearance17.TextHAlignAsString = "Left"
        Appearance17.TextVAlignAsString = "Middle"
        Me.butTab1bSuchen.Appearance = Appearance17
        Me.butTab1bSuchen.BackColorInternal = System.Drawing.Color.Transparent
        Me.butTab1bSuchen.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2007RibbonButton
        Me.butTab1bSuchen.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butTab1bSuchen.ImageSize = New System.Drawing.Size(24, 24)
        Me.butTab1bSuchen.Location = New System.Drawing.Point(518, 85)
        Me.butTab1bSuchen.Name = "butTab1bSuchen"
        Me.butTab1bSuchen.ShowFocusRect = False
        Me.butTab1bSuchen.Size = New System.Drawing.Size(32, 32)
        Me.butTab1bSuchen.TabIndex = 393
        '
        'lblTab1bText1
        '
        Appearance18.TextHAlignAsString = "Left"
        Me.lblTab1bText1.Appearance = Appearance18
        Me.lblTab1bText1.AutoSize = True
        Me.lblTab1bText1.BackColorInternal = System.Drawing.Color.Transparent
        Me.lblTab1bText1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTab1bText1.Location = New System.Drawing.Point(72, 60)
        Me.lblTab1bText1.Name = "lblTab1bText1"
        Me.lblTab1bText1.Size = New System.Drawing.Size(216, 15)
        Me.lblTab1bText1.TabIndex = 391
        Me.lblTab1bText1.Text = "Bitte wählen Sie den Serverpfad aus!"
        '
        'txtTab1bServerpfad
        '
        Me.txtTab1bServerpfad.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTab1bServerpfad.Location = New System.Drawing.Point(72, 92)
        Me.txtTab1bServerpfad.Name = "txtTab1bServerpfad"
        Appearance19.FontData.ItalicAsString = "True"
        Appearance19.ForeColor = System.Drawing.Color.Silver
        Me.txtTab1bServerpfad.NullTextAppearance = Appearance19
        Me.txtTab1bServerpfad.ReadOnly = True
        Me.txtTab1bServerpfad.Size = New System.Drawing.Size(440, 22)
        Me.txtTab1bServerpfad.TabIndex = 389
        '
        'butTab1bDBEingabe2
        '
        Appearance20.TextHAlignAsString = "Center"
        Appearance20.TextVAlignAsString = "Middle"
        Me.butTab1bDBEingabe2.Appearance = Appearance20
        Me.butTab1bDBEingabe2.BackColorInternal = System.Drawing.Color.Transparent
        Me.butTab1bDBEingabe2.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2007RibbonButton
        Me.butTab1bDBEingabe2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butTab1bDBEingabe2.Location = New System.Drawing.Point(72, 265)
        Me.butTab1bDBEingabe2.Name = "butTab1bDBEingabe2"
        Me.butTab1bDBEingabe2.ShowFocusRect = False
        Me.butTab1bDBEingabe2.Size = New System.Drawing.Size(197, 20)
        Me.butTab1bDBEingabe2.TabIndex = 388
        Me.butTab1bDBEingabe2.Text = "Detaillierte Installation"
        '
        'butTab1bAbbruch
        '
        Appearance21.FontData.Name = "Verdana"
        Appearance21.Image = My.Resources.picDelete24
        Appearance21.ImageHAlign = Infragistics.Win.HAlign.Right
        Appearance21.ImageVAlign = Infragistics.Win.VAlign.Middle
        Appearance21.TextHAlignAsString = "Center"
        Appearance21.TextVAlignAsString = "Middle"
        Me.butTab1bAbbruch.Appearance = Appearance21
        Me.butTab1bAbbruch.BackColorInternal = System.Drawing.Color.Transparent
        Me.butTab1bAbbruch.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2007RibbonButton
        Me.butTab1bAbbruch.ImageSize = New System.Drawing.Size(24, 24)
        Me.butTab1bAbbruch.Location = New System.Drawing.Point(72, 206)
        Me.butTab1bAbbruch.Name = "butTab1bAbbruch"
        Me.butTab1bAbbruch.ShowFocusRect = False
        Me.butTab1bAbbruch.Size = New System.Drawing.Size(107, 42)
        Me.butTab1bAbbruch.TabIndex = 387
        Me.butTab1bAbbruch.Text = "Abbrechen"
        '
        'lblTab1bServerpfad
        '
        Appearance22.TextHAlignAsString = "Left"
        Me.lblTab1bServerpfad.Appearance = Appearance22
        Me.lblTab1bServerpfad.AutoSize = True
        Me.lblTab1bServerpfad.BackColorInternal = System.Drawing.Color.Transparent
        Me.lblTab1bServerpfad.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTab1bServerpfad.Location = New System.Drawing.Point(72, 31)
        Me.lblTab1bServerpfad.Name = "lblTab1bServerpfad"
        Me.lblTab1bServerpfad.Size = New System.Drawing.Size(93, 18)
        Me.lblTab1bServerpfad.TabIndex = 386
        Me.lblTab1bServerpfad.Text = "Serverpfad:"
        '
        'butTab1bWeiter
        '
        Appearance23.Image = My.Resources.butWeiter
        Appearance23.ImageHAlign = Infragistics.Win.HAlign.Right
        Appearance23.ImageVAlign = Infragistics.Win.VAlign.Middle
        Appearance23.TextHAlignAsString = "Left"
        Appearance23.TextVAlignAsString = "Middle"
        Me.butTab1bWeiter.Appearance = Appearance23
        Me.butTab1bWeiter.BackColorInternal = System.Drawing.Color.Transparent
        Me.butTab1bWeiter.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2007RibbonButton
        Me.butTab1bWeiter.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butTab1bWeiter.ImageSize = New System.Drawing.Size(24, 24)
        Me.butTab1bWeiter.Location = New System.Drawing.Point(401, 206)
        Me.butTab1bWeiter.Name = "butTab1bWeiter"
        Me.butTab1bWeiter.ShowFocusRect = False
        Me.butTab1bWeiter.Size = New System.Drawing.Size(111, 42)
        Me.butTab1bWeiter.TabIndex = 385
        Me.butTab1bWeiter.Text = "Weiter"
        '
        'tabSeite02
        '
        Me.tabSeite02.Controls.Add(Me.butTab2DBEingabe)
        Me.tabSeite02.Controls.Add(Me.lblTab2Lizenzkey)
        Me.tabSeite02.Controls.Add(Me.lblTab2Ort)
        Me.tabSeite02.Controls.Add(Me.txtTab2Ort)
        Me.tabSeite02.Controls.Add(Me.txtTab2Name)
        Me.tabSeite02.Controls.Add(Me.lblTab2Kundenname)
        Me.tabSeite02.Controls.Add(Me.txtTab2Lizenzkey)
        Me.tabSeite02.Controls.Add(Me.butTab2Aktivieren)
        Me.tabSeite02.Location = New System.Drawing.Point(1, 51)
        Me.tabSeite02.Name = "tabSeite02"
        Me.tabSeite02.Size = New System.Drawing.Size(598, 308)
        '
        'butTab2DBEingabe
        '
        Appearance24.TextHAlignAsString = "Center"
        Appearance24.TextVAlignAsString = "Middle"
        Me.butTab2DBEingabe.Appearance = Appearance24
        Me.butTab2DBEingabe.BackColorInternal = System.Drawing.Color.Transparent
        Me.butTab2DBEingabe.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2007RibbonButton
        Me.butTab2DBEingabe.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butTab2DBEingabe.ImageSize = New System.Drawing.Size(24, 24)
        Me.butTab2DBEingabe.Location = New System.Drawing.Point(72, 225)
        Me.butTab2DBEingabe.Name = "butTab2DBEingabe"
        Me.butTab2DBEingabe.ShowFocusRect = False
        Me.butTab2DBEingabe.Size = New System.Drawing.Size(154, 31)
        Me.butTab2DBEingabe.TabIndex = 374
        Me.butTab2DBEingabe.Text = "Detaillierte Installation"
        '
        'lblTab2Lizenzkey
        '
        Appearance25.TextHAlignAsString = "Left"
        Me.lblTab2Lizenzkey.Appearance = Appearance25
        Me.lblTab2Lizenzkey.AutoSize = True
        Me.lblTab2Lizenzkey.BackColorInternal = System.Drawing.Color.Transparent
        Me.lblTab2Lizenzkey.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTab2Lizenzkey.Location = New System.Drawing.Point(72, 141)
        Me.lblTab2Lizenzkey.Name = "lblTab2Lizenzkey"
        Me.lblTab2Lizenzkey.Size = New System.Drawing.Size(84, 18)
        Me.lblTab2Lizenzkey.TabIndex = 373
        Me.lblTab2Lizenzkey.Text = "Lizenzkey:"
        '
        'lblTab2Ort
        '
        Appearance26.TextHAlignAsString = "Left"
        Me.lblTab2Ort.Appearance = Appearance26
        Me.lblTab2Ort.AutoSize = True
        Me.lblTab2Ort.BackColorInternal = System.Drawing.Color.Transparent
        Me.lblTab2Ort.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTab2Ort.Location = New System.Drawing.Point(72, 86)
        Me.lblTab2Ort.Name = "lblTab2Ort"
        Me.lblTab2Ort.Size = New System.Drawing.Size(34, 18)
        Me.lblTab2Ort.TabIndex = 372
        Me.lblTab2Ort.Text = "Ort:"
        '
        'txtTab2Ort
        '
        Me.txtTab2Ort.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTab2Ort.Location = New System.Drawing.Point(72, 110)
        Me.txtTab2Ort.Name = "txtTab2Ort"
        Appearance27.FontData.ItalicAsString = "True"
        Appearance27.ForeColor = System.Drawing.Color.Silver
        Me.txtTab2Ort.NullTextAppearance = Appearance27
        Me.txtTab2Ort.ReadOnly = True
        Me.txtTab2Ort.Size = New System.Drawing.Size(439, 25)
        Me.txtTab2Ort.TabIndex = 371
        '
        'txtTab2Name
        '
        Me.txtTab2Name.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTab2Name.Location = New System.Drawing.Point(72, 55)
        Me.txtTab2Name.Name = "txtTab2Name"
        Appearance28.FontData.ItalicAsString = "True"
        Appearance28.ForeColor = System.Drawing.Color.Silver
        Me.txtTab2Name.NullTextAppearance = Appearance28
        Me.txtTab2Name.ReadOnly = True
        Me.txtTab2Name.Size = New System.Drawing.Size(439, 25)
        Me.txtTab2Name.TabIndex = 370
        '
        'lblTab2Kundenname
        '
        Appearance29.TextHAlignAsString = "Left"
        Me.lblTab2Kundenname.Appearance = Appearance29
        Me.lblTab2Kundenname.AutoSize = True
        Me.lblTab2Kundenname.BackColorInternal = System.Drawing.Color.Transparent
        Me.lblTab2Kundenname.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTab2Kundenname.Location = New System.Drawing.Point(72, 31)
        Me.lblTab2Kundenname.Name = "lblTab2Kundenname"
        Me.lblTab2Kundenname.Size = New System.Drawing.Size(109, 18)
        Me.lblTab2Kundenname.TabIndex = 369
        Me.lblTab2Kundenname.Text = "Kundenname:"
        '
        'txtTab2Lizenzkey
        '
        Me.txtTab2Lizenzkey.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTab2Lizenzkey.Location = New System.Drawing.Point(72, 165)
        Me.txtTab2Lizenzkey.Name = "txtTab2Lizenzkey"
        Appearance30.FontData.ItalicAsString = "True"
        Appearance30.ForeColor = System.Drawing.Color.Silver
        Me.txtTab2Lizenzkey.NullTextAppearance = Appearance30
        Me.txtTab2Lizenzkey.ReadOnly = True
        Me.txtTab2Lizenzkey.Size = New System.Drawing.Size(439, 25)
        Me.txtTab2Lizenzkey.TabIndex = 368
        '
        'butTab2Aktivieren
        '
        Appearance31.Image = My.Resources.picProtectOkInternet32
        Appearance31.ImageHAlign = Infragistics.Win.HAlign.Right
        Appearance31.ImageVAlign = Infragistics.Win.VAlign.Middle
        Appearance31.TextHAlignAsString = "Left"
        Appearance31.TextVAlignAsString = "Middle"
        Me.butTab2Aktivieren.Appearance = Appearance31
        Me.butTab2Aktivieren.BackColorInternal = System.Drawing.Color.Transparent
        Me.butTab2Aktivieren.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2007RibbonButton
        Me.butTab2Aktivieren.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butTab2Aktivieren.ImageSize = New System.Drawing.Size(32, 32)
        Me.butTab2Aktivieren.Location = New System.Drawing.Point(382, 216)
        Me.butTab2Aktivieren.Name = "butTab2Aktivieren"
        Me.butTab2Aktivieren.ShowFocusRect = False
        Me.butTab2Aktivieren.Size = New System.Drawing.Size(129, 40)
        Me.butTab2Aktivieren.TabIndex = 366
        Me.butTab2Aktivieren.Text = "Aktivieren"
        '
        'tabGesamt
        '
        Appearance32.BackColor = System.Drawing.Color.Transparent
        Appearance32.BackColor2 = System.Drawing.Color.Transparent
        Appearance32.BorderColor = System.Drawing.Color.Transparent
        Appearance32.BorderColor2 = System.Drawing.Color.Transparent
        Appearance32.BorderColor3DBase = System.Drawing.Color.Transparent
        Appearance32.FontData.BoldAsString = "True"
        Appearance32.FontData.Name = "Verdana"
        Appearance32.FontData.SizeInPoints = 10.0!
        Appearance32.ImageHAlign = Infragistics.Win.HAlign.Left
        Appearance32.ImageVAlign = Infragistics.Win.VAlign.Middle
        Me.tabGesamt.Appearance = Appearance32
        Me.tabGesamt.Controls.Add(Me.tabSeite01)
        Me.tabGesamt.Controls.Add(Me.UltraTabSharedControlsPage1)
        Me.tabGesamt.Controls.Add(Me.tabSeite02)
        Me.tabGesamt.Controls.Add(Me.tabSeite01a)
        Me.tabGesamt.Controls.Add(Me.tabSeite01b)
        Me.tabGesamt.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabGesamt.ImageSize = New System.Drawing.Size(32, 32)
        Me.tabGesamt.Location = New System.Drawing.Point(0, 100)
        Me.tabGesamt.Name = "tabGesamt"
        Me.tabGesamt.SharedControlsPage = Me.UltraTabSharedControlsPage1
        Me.tabGesamt.ShowTabListButton = Infragistics.Win.DefaultableBoolean.[False]
        Me.tabGesamt.ShowToolTips = False
        Me.tabGesamt.Size = New System.Drawing.Size(600, 360)
        Me.tabGesamt.Style = Infragistics.Win.UltraWinTabControl.UltraTabControlStyle.Flat
        Me.tabGesamt.TabCloseButtonVisibility = Infragistics.Win.UltraWinTabs.TabCloseButtonVisibility.Never
        Me.tabGesamt.TabIndex = 344
        Me.tabGesamt.TabPageMargins.Left = 0
        Appearance33.Image = My.Resources.butStep1
        UltraTab1.Appearance = Appearance33
        UltraTab1.Key = "Lizenzkey"
        UltraTab1.TabPage = Me.tabSeite01
        UltraTab1.Text = "Lizenzkey Eingabe"
        Appearance34.Image = My.Resources.butStep2
        UltraTab2.Appearance = Appearance34
        UltraTab2.Key = "Datenpfad"
        UltraTab2.TabPage = Me.tabSeite01a
        UltraTab2.Text = "Datenpfad"
        Appearance35.Image = My.Resources.butStep2
        UltraTab3.Appearance = Appearance35
        UltraTab3.Key = "Serverpfad"
        UltraTab3.TabPage = Me.tabSeite01b
        UltraTab3.Text = "Serverpfad"
        Appearance36.Image = My.Resources.butStep3
        UltraTab4.Appearance = Appearance36
        UltraTab4.Key = "Aktivierung"
        UltraTab4.TabPage = Me.tabSeite02
        UltraTab4.Text = "Lizenz Aktivierung"
        Me.tabGesamt.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab1, UltraTab2, UltraTab3, UltraTab4})
        Me.tabGesamt.TabSize = New System.Drawing.Size(0, 50)
        Me.tabGesamt.TabsPerRow = 2
        Me.tabGesamt.ViewStyle = Infragistics.Win.UltraWinTabControl.ViewStyle.Office2007
        '
        'UltraTabSharedControlsPage1
        '
        Me.UltraTabSharedControlsPage1.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabSharedControlsPage1.Name = "UltraTabSharedControlsPage1"
        Me.UltraTabSharedControlsPage1.Size = New System.Drawing.Size(598, 308)
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(600, 100)
        Me.Panel1.TabIndex = 349
        '
        'frmLizenzAssistent
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.White
        Me.BackgroundImage = My.Resources.picBackgroundAssistent
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(600, 460)
        Me.Controls.Add(Me.tabGesamt)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmLizenzAssistent"
        Me.Text = "MISALOR Reader - Lizenz Aktivierung"
        Me.tabSeite01.ResumeLayout(False)
        Me.tabSeite01.PerformLayout()
        CType(Me.txtTab1Lizenzkey, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabSeite01a.ResumeLayout(False)
        Me.tabSeite01a.PerformLayout()
        CType(Me.txtTab1aDatenpfad, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabSeite01b.ResumeLayout(False)
        Me.tabSeite01b.PerformLayout()
        CType(Me.txtTab1bServerpfad, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabSeite02.ResumeLayout(False)
        Me.tabSeite02.PerformLayout()
        CType(Me.txtTab2Ort, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTab2Name, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTab2Lizenzkey, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tabGesamt, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabGesamt.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents tabGesamt As Infragistics.Win.UltraWinTabControl.UltraTabControl
    Friend WithEvents UltraTabSharedControlsPage1 As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Friend WithEvents tabSeite01 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents tabSeite02 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents butTab1Proxy As Infragistics.Win.Misc.UltraButton
    Friend WithEvents butTab1Weiter As Infragistics.Win.Misc.UltraButton
    Friend WithEvents lblTab1Lizenzschluessel As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents lblTab2Kundenname As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtTab2Lizenzkey As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents butTab2Aktivieren As Infragistics.Win.Misc.UltraButton
    Friend WithEvents txtTab2Ort As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents lblTab2Lizenzkey As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents lblTab2Ort As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents butTab1Abbruch As Infragistics.Win.Misc.UltraButton
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents butTab2DBEingabe As Infragistics.Win.Misc.UltraButton
    Friend WithEvents butTab1DBEingabe1 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents butTab1DBEingabe2 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents tabSeite01a As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents txtTab1Lizenzkey As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents txtTab1aDatenpfad As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents butTab1aDBEingabe2 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents butTab1aAbbruch As Infragistics.Win.Misc.UltraButton
    Friend WithEvents lblTab1aDatenpfad As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents butTab1aWeiter As Infragistics.Win.Misc.UltraButton
    Friend WithEvents lblTab1aText2 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents lblTab1aText1 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents butTab1aSuchen As Infragistics.Win.Misc.UltraButton
    Friend WithEvents butTab1aAender As Infragistics.Win.Misc.UltraButton
    Friend WithEvents tabSeite01b As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents butTab1bSuchen As Infragistics.Win.Misc.UltraButton
    Friend WithEvents lblTab1bText1 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtTab1bServerpfad As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents butTab1bDBEingabe2 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents butTab1bAbbruch As Infragistics.Win.Misc.UltraButton
    Friend WithEvents lblTab1bServerpfad As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents butTab1bWeiter As Infragistics.Win.Misc.UltraButton
    Friend WithEvents txtTab2Name As Infragistics.Win.UltraWinEditors.UltraTextEditor
End Class
