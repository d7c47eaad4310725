Imports TextResources

Namespace spinaltern
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    Public Sub New()
        MyBase.New()

        'Cet appel est requis par le concepteur.
        InitializeComponent()

    End Sub

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.feedbackTimer = New System.Windows.Forms.Timer(Me.components)
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.nrcTempo = New System.Windows.Forms.NumericUpDown()
        Me.btnChargerFichier = New System.Windows.Forms.Button()
        Me.listBoxAlertes = New System.Windows.Forms.ListBox()
        Me.grpGlobal = New System.Windows.Forms.GroupBox()
        Me.lblAffHisto = New System.Windows.Forms.Label()
        Me.lstHistorique = New System.Windows.Forms.ListBox()
        Me.PicTapis = New System.Windows.Forms.PictureBox()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.flowPanelReglages = New System.Windows.Forms.Panel()
        Me.RadioButtonAlternance = New System.Windows.Forms.RadioButton()
        Me.RadioButtonSeries = New System.Windows.Forms.RadioButton()
        Me.chkRange = New System.Windows.Forms.CheckBox()
        Me.chkParites = New System.Windows.Forms.CheckBox()
        Me.chkCouleurs = New System.Windows.Forms.CheckBox()
        Me.trkManquePasse = New System.Windows.Forms.TrackBar()
        Me.lblRange = New System.Windows.Forms.Label()
        Me.trkParites = New System.Windows.Forms.TrackBar()
        Me.lblParites = New System.Windows.Forms.Label()
        Me.trkCouleurs = New System.Windows.Forms.TrackBar()
        Me.lblCouleurs = New System.Windows.Forms.Label()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.btnReset = New System.Windows.Forms.Button()
        Me.grpBoxPerso = New System.Windows.Forms.GroupBox()
        Me.BtnValiderSequence = New System.Windows.Forms.Button()
        Me.TextBoxSequencePerso = New System.Windows.Forms.TextBox()
        Me.LabelVisuelSequence = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cbxChoixMontante = New System.Windows.Forms.ComboBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TextBandeauSequence = New System.Windows.Forms.TextBox()
        Me.lblDansBandeau = New System.Windows.Forms.Label()
        Me.TabControl1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        CType(Me.nrcTempo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpGlobal.SuspendLayout()
        CType(Me.PicTapis, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage1.SuspendLayout()
        Me.flowPanelReglages.SuspendLayout()
        CType(Me.trkManquePasse, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.trkParites, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.trkCouleurs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage3.SuspendLayout()
        Me.grpBoxPerso.SuspendLayout()
        Me.SuspendLayout()
        '
        'feedbackTimer
        '
        Me.feedbackTimer.Interval = 500
        '
        'TabControl1
        '
        Me.TabControl1.Appearance = System.Windows.Forms.TabAppearance.Buttons
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Location = New System.Drawing.Point(10, 15)
        Me.TabControl1.Name = StringTable.GetString0()
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(597, 335)
        Me.TabControl1.TabIndex = 7
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.TabPage2.Controls.Add(Me.Label1)
        Me.TabPage2.Controls.Add(Me.nrcTempo)
        Me.TabPage2.Controls.Add(Me.btnChargerFichier)
        Me.TabPage2.Controls.Add(Me.listBoxAlertes)
        Me.TabPage2.Controls.Add(Me.grpGlobal)
        Me.TabPage2.Controls.Add(Me.PicTapis)
        Me.TabPage2.Location = New System.Drawing.Point(4, 25)
        Me.TabPage2.Name = StringTable.GetString1()
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(589, 306)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = StringTable.GetString2()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.SystemColors.Window
        Me.Label1.Font = New System.Drawing.Font(StringTable.GetString3(), 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(403, 285)
        Me.Label1.Name = StringTable.GetString4()
        Me.Label1.Size = New System.Drawing.Size(121, 16)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = StringTable.GetString5()
        '
        'nrcTempo
        '
        Me.nrcTempo.Location = New System.Drawing.Point(253, 282)
        Me.nrcTempo.Maximum = New Decimal(New Integer() {5000, 0, 0, 0})
        Me.nrcTempo.Minimum = New Decimal(New Integer() {20, 0, 0, 0})
        Me.nrcTempo.Name = StringTable.GetString6()
        Me.nrcTempo.Size = New System.Drawing.Size(120, 20)
        Me.nrcTempo.TabIndex = 11
        Me.nrcTempo.Value = New Decimal(New Integer() {500, 0, 0, 0})
        '
        'btnChargerFichier
        '
        Me.btnChargerFichier.Location = New System.Drawing.Point(64, 281)
        Me.btnChargerFichier.Name = StringTable.GetString7()
        Me.btnChargerFichier.Size = New System.Drawing.Size(168, 23)
        Me.btnChargerFichier.TabIndex = 10
        Me.btnChargerFichier.Text = StringTable.GetString8()
        Me.btnChargerFichier.UseVisualStyleBackColor = True
        '
        'listBoxAlertes
        '
        Me.listBoxAlertes.FormattingEnabled = True
        Me.listBoxAlertes.Location = New System.Drawing.Point(372, 3)
        Me.listBoxAlertes.Name = StringTable.GetString9()
        Me.listBoxAlertes.Size = New System.Drawing.Size(204, 264)
        Me.listBoxAlertes.TabIndex = 0
        '
        'grpGlobal
        '
        Me.grpGlobal.Controls.Add(Me.lblAffHisto)
        Me.grpGlobal.Controls.Add(Me.lstHistorique)
        Me.grpGlobal.Location = New System.Drawing.Point(154, 5)
        Me.grpGlobal.Name = StringTable.GetString10()
        Me.grpGlobal.Size = New System.Drawing.Size(212, 276)
        Me.grpGlobal.TabIndex = 9
        Me.grpGlobal.TabStop = False
        Me.grpGlobal.Text = StringTable.GetString11()
        '
        'lblAffHisto
        '
        Me.lblAffHisto.AutoSize = True
        Me.lblAffHisto.BackColor = System.Drawing.Color.White
        Me.lblAffHisto.Location = New System.Drawing.Point(51, 119)
        Me.lblAffHisto.Name = StringTable.GetString12()
        Me.lblAffHisto.Size = New System.Drawing.Size(93, 13)
        Me.lblAffHisto.TabIndex = 3
        Me.lblAffHisto.Text = StringTable.GetString13()
        '
        'lstHistorique
        '
        Me.lstHistorique.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lstHistorique.Font = New System.Drawing.Font(StringTable.GetString14(), 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstHistorique.ForeColor = System.Drawing.Color.Black
        Me.lstHistorique.FormattingEnabled = True
        Me.lstHistorique.ItemHeight = 16
        Me.lstHistorique.Location = New System.Drawing.Point(-2, 0)
        Me.lstHistorique.Name = StringTable.GetString15()
        Me.lstHistorique.Size = New System.Drawing.Size(235, 260)
        Me.lstHistorique.TabIndex = 2
        '
        'PicTapis
        '
        Me.PicTapis.Image = CType(resources.GetObject(StringTable.GetString16()), System.Drawing.Image)
        Me.PicTapis.Location = New System.Drawing.Point(2, 5)
        Me.PicTapis.Name = StringTable.GetString17()
        Me.PicTapis.Size = New System.Drawing.Size(131, 273)
        Me.PicTapis.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PicTapis.TabIndex = 1
        Me.PicTapis.TabStop = False
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.flowPanelReglages)
        Me.TabPage1.Location = New System.Drawing.Point(4, 25)
        Me.TabPage1.Name = StringTable.GetString18()
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(589, 306)
        Me.TabPage1.TabIndex = 2
        Me.TabPage1.Text = StringTable.GetString19()
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'flowPanelReglages
        '
        Me.flowPanelReglages.AutoScroll = True
        Me.flowPanelReglages.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.flowPanelReglages.Controls.Add(Me.RadioButtonAlternance)
        Me.flowPanelReglages.Controls.Add(Me.RadioButtonSeries)
        Me.flowPanelReglages.Controls.Add(Me.chkRange)
        Me.flowPanelReglages.Controls.Add(Me.chkParites)
        Me.flowPanelReglages.Controls.Add(Me.chkCouleurs)
        Me.flowPanelReglages.Controls.Add(Me.trkManquePasse)
        Me.flowPanelReglages.Controls.Add(Me.lblRange)
        Me.flowPanelReglages.Controls.Add(Me.trkParites)
        Me.flowPanelReglages.Controls.Add(Me.lblParites)
        Me.flowPanelReglages.Controls.Add(Me.trkCouleurs)
        Me.flowPanelReglages.Controls.Add(Me.lblCouleurs)
        Me.flowPanelReglages.Location = New System.Drawing.Point(5, 4)
        Me.flowPanelReglages.Name = StringTable.GetString20()
        Me.flowPanelReglages.Size = New System.Drawing.Size(584, 319)
        Me.flowPanelReglages.TabIndex = 0
        '
        'RadioButtonAlternance
        '
        Me.RadioButtonAlternance.AutoSize = True
        Me.RadioButtonAlternance.Location = New System.Drawing.Point(106, 250)
        Me.RadioButtonAlternance.Name = StringTable.GetString21()
        Me.RadioButtonAlternance.Size = New System.Drawing.Size(81, 17)
        Me.RadioButtonAlternance.TabIndex = 35
        Me.RadioButtonAlternance.Text = StringTable.GetString22()
        Me.RadioButtonAlternance.UseVisualStyleBackColor = True
        '
        'RadioButtonSeries
        '
        Me.RadioButtonSeries.AutoSize = True
        Me.RadioButtonSeries.Checked = True
        Me.RadioButtonSeries.Location = New System.Drawing.Point(106, 201)
        Me.RadioButtonSeries.Name = StringTable.GetString23()
        Me.RadioButtonSeries.Size = New System.Drawing.Size(54, 17)
        Me.RadioButtonSeries.TabIndex = 34
        Me.RadioButtonSeries.TabStop = True
        Me.RadioButtonSeries.Text = StringTable.GetString24()
        Me.RadioButtonSeries.UseVisualStyleBackColor = True
        '
        'chkRange
        '
        Me.chkRange.AutoSize = True
        Me.chkRange.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.chkRange.Checked = True
        Me.chkRange.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkRange.Location = New System.Drawing.Point(84, 123)
        Me.chkRange.Name = StringTable.GetString25()
        Me.chkRange.Size = New System.Drawing.Size(72, 17)
        Me.chkRange.TabIndex = 27
        Me.chkRange.Text = StringTable.GetString26()
        Me.chkRange.UseVisualStyleBackColor = False
        '
        'chkParites
        '
        Me.chkParites.AutoSize = True
        Me.chkParites.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.chkParites.Checked = True
        Me.chkParites.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkParites.Location = New System.Drawing.Point(84, 86)
        Me.chkParites.Name = StringTable.GetString27()
        Me.chkParites.Size = New System.Drawing.Size(72, 17)
        Me.chkParites.TabIndex = 26
        Me.chkParites.Text = StringTable.GetString26()
        Me.chkParites.UseVisualStyleBackColor = False
        '
        'chkCouleurs
        '
        Me.chkCouleurs.AutoSize = True
        Me.chkCouleurs.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.chkCouleurs.Checked = True
        Me.chkCouleurs.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkCouleurs.Location = New System.Drawing.Point(84, 52)
        Me.chkCouleurs.Name = StringTable.GetString28()
        Me.chkCouleurs.Size = New System.Drawing.Size(72, 17)
        Me.chkCouleurs.TabIndex = 25
        Me.chkCouleurs.Text = StringTable.GetString26()
        Me.chkCouleurs.UseVisualStyleBackColor = False
        '
        'trkManquePasse
        '
        Me.trkManquePasse.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.trkManquePasse.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.trkManquePasse.Location = New System.Drawing.Point(362, 122)
        Me.trkManquePasse.Maximum = 50
        Me.trkManquePasse.MaximumSize = New System.Drawing.Size(89, 30)
        Me.trkManquePasse.Name = StringTable.GetString29()
        Me.trkManquePasse.Size = New System.Drawing.Size(89, 45)
        Me.trkManquePasse.TabIndex = 5
        '
        'lblRange
        '
        Me.lblRange.AutoSize = True
        Me.lblRange.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblRange.Font = New System.Drawing.Font(StringTable.GetString30(), 12.0!)
        Me.lblRange.Location = New System.Drawing.Point(236, 123)
        Me.lblRange.Name = StringTable.GetString31()
        Me.lblRange.Size = New System.Drawing.Size(40, 18)
        Me.lblRange.TabIndex = 4
        Me.lblRange.Text = StringTable.GetString32()
        '
        'trkParites
        '
        Me.trkParites.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.trkParites.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.trkParites.Location = New System.Drawing.Point(362, 86)
        Me.trkParites.Maximum = 50
        Me.trkParites.MaximumSize = New System.Drawing.Size(89, 30)
        Me.trkParites.Name = StringTable.GetString33()
        Me.trkParites.Size = New System.Drawing.Size(89, 45)
        Me.trkParites.TabIndex = 3
        '
        'lblParites
        '
        Me.lblParites.AutoSize = True
        Me.lblParites.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblParites.Font = New System.Drawing.Font(StringTable.GetString30(), 12.0!)
        Me.lblParites.Location = New System.Drawing.Point(236, 86)
        Me.lblParites.Name = StringTable.GetString34()
        Me.lblParites.Size = New System.Drawing.Size(58, 18)
        Me.lblParites.TabIndex = 2
        Me.lblParites.Text = StringTable.GetString35()
        '
        'trkCouleurs
        '
        Me.trkCouleurs.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.trkCouleurs.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.trkCouleurs.Location = New System.Drawing.Point(362, 50)
        Me.trkCouleurs.Maximum = 50
        Me.trkCouleurs.MaximumSize = New System.Drawing.Size(89, 30)
        Me.trkCouleurs.Name = StringTable.GetString36()
        Me.trkCouleurs.Size = New System.Drawing.Size(89, 45)
        Me.trkCouleurs.TabIndex = 1
        '
        'lblCouleurs
        '
        Me.lblCouleurs.AutoSize = True
        Me.lblCouleurs.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblCouleurs.Font = New System.Drawing.Font(StringTable.GetString30(), 12.0!)
        Me.lblCouleurs.Location = New System.Drawing.Point(236, 52)
        Me.lblCouleurs.Name = StringTable.GetString37()
        Me.lblCouleurs.Size = New System.Drawing.Size(70, 18)
        Me.lblCouleurs.TabIndex = 0
        Me.lblCouleurs.Text = StringTable.GetString38()
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.SystemColors.ControlLight
        Me.TabPage3.Controls.Add(Me.btnReset)
        Me.TabPage3.Controls.Add(Me.grpBoxPerso)
        Me.TabPage3.Controls.Add(Me.LabelVisuelSequence)
        Me.TabPage3.Controls.Add(Me.Label3)
        Me.TabPage3.Controls.Add(Me.Label2)
        Me.TabPage3.Controls.Add(Me.cbxChoixMontante)
        Me.TabPage3.Location = New System.Drawing.Point(4, 25)
        Me.TabPage3.Name = StringTable.GetString39()
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(589, 306)
        Me.TabPage3.TabIndex = 3
        Me.TabPage3.Text = StringTable.GetString40()
        '
        'btnReset
        '
        Me.btnReset.BackColor = System.Drawing.Color.Red
        Me.btnReset.Font = New System.Drawing.Font(StringTable.GetString30(), 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnReset.ForeColor = System.Drawing.Color.White
        Me.btnReset.Location = New System.Drawing.Point(32, 30)
        Me.btnReset.Name = StringTable.GetString41()
        Me.btnReset.Size = New System.Drawing.Size(164, 35)
        Me.btnReset.TabIndex = 6
        Me.btnReset.Text = StringTable.GetString42()
        Me.btnReset.UseVisualStyleBackColor = False
        '
        'grpBoxPerso
        '
        Me.grpBoxPerso.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.grpBoxPerso.Controls.Add(Me.BtnValiderSequence)
        Me.grpBoxPerso.Controls.Add(Me.TextBoxSequencePerso)
        Me.grpBoxPerso.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpBoxPerso.Location = New System.Drawing.Point(351, 36)
        Me.grpBoxPerso.Name = StringTable.GetString43()
        Me.grpBoxPerso.Size = New System.Drawing.Size(201, 142)
        Me.grpBoxPerso.TabIndex = 5
        Me.grpBoxPerso.TabStop = False
        Me.grpBoxPerso.Text = StringTable.GetString44()
        '
        'BtnValiderSequence
        '
        Me.BtnValiderSequence.Location = New System.Drawing.Point(34, 79)
        Me.BtnValiderSequence.Name = StringTable.GetString45()
        Me.BtnValiderSequence.Size = New System.Drawing.Size(138, 42)
        Me.BtnValiderSequence.TabIndex = 6
        Me.BtnValiderSequence.Text = StringTable.GetString46()
        Me.BtnValiderSequence.UseVisualStyleBackColor = True
        '
        'TextBoxSequencePerso
        '
        Me.TextBoxSequencePerso.Location = New System.Drawing.Point(51, 37)
        Me.TextBoxSequencePerso.Name = StringTable.GetString47()
        Me.TextBoxSequencePerso.Size = New System.Drawing.Size(100, 20)
        Me.TextBoxSequencePerso.TabIndex = 5
        '
        'LabelVisuelSequence
        '
        Me.LabelVisuelSequence.AutoSize = True
        Me.LabelVisuelSequence.Location = New System.Drawing.Point(174, 270)
        Me.LabelVisuelSequence.Name = StringTable.GetString48()
        Me.LabelVisuelSequence.Size = New System.Drawing.Size(22, 13)
        Me.LabelVisuelSequence.TabIndex = 3
        Me.LabelVisuelSequence.Text = StringTable.GetString49()
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label3.Font = New System.Drawing.Font(StringTable.GetString30(), 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(207, 230)
        Me.Label3.Name = StringTable.GetString50()
        Me.Label3.Size = New System.Drawing.Size(171, 18)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = StringTable.GetString51()
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font(StringTable.GetString30(), 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(42, 107)
        Me.Label2.Name = StringTable.GetString52()
        Me.Label2.Size = New System.Drawing.Size(154, 18)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = StringTable.GetString53()
        '
        'cbxChoixMontante
        '
        Me.cbxChoixMontante.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cbxChoixMontante.FormattingEnabled = True
        Me.cbxChoixMontante.Location = New System.Drawing.Point(32, 157)
        Me.cbxChoixMontante.Name = StringTable.GetString54()
        Me.cbxChoixMontante.Size = New System.Drawing.Size(170, 21)
        Me.cbxChoixMontante.TabIndex = 0
        '
        'ToolTip1
        '
        Me.ToolTip1.AutomaticDelay = 20000
        Me.ToolTip1.AutoPopDelay = 20000
        Me.ToolTip1.InitialDelay = 1000
        Me.ToolTip1.IsBalloon = True
        Me.ToolTip1.ReshowDelay = 4000
        Me.ToolTip1.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.ToolTip1.ToolTipTitle = StringTable.GetString55()
        '
        'TextBandeauSequence
        '
        Me.TextBandeauSequence.BackColor = System.Drawing.SystemColors.ControlLight
        Me.TextBandeauSequence.Location = New System.Drawing.Point(10, 356)
        Me.TextBandeauSequence.Multiline = True
        Me.TextBandeauSequence.Name = StringTable.GetString56()
        Me.TextBandeauSequence.ReadOnly = True
        Me.TextBandeauSequence.ScrollBars = System.Windows.Forms.ScrollBars.Horizontal
        Me.TextBandeauSequence.Size = New System.Drawing.Size(592, 63)
        Me.TextBandeauSequence.TabIndex = 13
        Me.TextBandeauSequence.WordWrap = False
        '
        'lblDansBandeau
        '
        Me.lblDansBandeau.AutoSize = True
        Me.lblDansBandeau.BackColor = System.Drawing.SystemColors.ControlLight
        Me.lblDansBandeau.Location = New System.Drawing.Point(149, 378)
        Me.lblDansBandeau.Name = StringTable.GetString57()
        Me.lblDansBandeau.Size = New System.Drawing.Size(286, 13)
        Me.lblDansBandeau.TabIndex = 14
        Me.lblDansBandeau.Text = StringTable.GetString58()
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(619, 421)
        Me.Controls.Add(Me.lblDansBandeau)
        Me.Controls.Add(Me.TextBandeauSequence)
        Me.Controls.Add(Me.TabControl1)
        Me.DoubleBuffered = True
        Me.MaximumSize = New System.Drawing.Size(859, 460)
        Me.Name = StringTable.GetString59()
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = StringTable.GetString60()
        Me.TopMost = True
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        CType(Me.nrcTempo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpGlobal.ResumeLayout(False)
        Me.grpGlobal.PerformLayout()
        CType(Me.PicTapis, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage1.ResumeLayout(False)
        Me.flowPanelReglages.ResumeLayout(False)
        Me.flowPanelReglages.PerformLayout()
        CType(Me.trkManquePasse, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.trkParites, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.trkCouleurs, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.grpBoxPerso.ResumeLayout(False)
        Me.grpBoxPerso.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents feedbackTimer As Timer
    Friend WithEvents TabControl1 As TabControl
    Friend WithEvents lblAideHisto As Label
    Friend WithEvents TabPage1 As TabPage
    Friend WithEvents flowPanelReglages As Panel
    Friend WithEvents lblColonne2 As Label
    Friend WithEvents trkManquePasse As TrackBar
    Friend WithEvents lblRange As Label
    Friend WithEvents trkParites As TrackBar
    Friend WithEvents lblParites As Label
    Friend WithEvents trkCouleurs As TrackBar
    Friend WithEvents lblCouleurs As Label
    Friend WithEvents lblTransversales As Label
    Friend WithEvents chkRange As CheckBox
    Friend WithEvents chkParites As CheckBox
    Friend WithEvents chkCouleurs As CheckBox
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents RadioButtonAlternance As RadioButton
    Friend WithEvents RadioButtonSeries As RadioButton
    Friend WithEvents TabPage3 As TabPage
    Friend WithEvents cbxChoixMontante As ComboBox
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents LabelVisuelSequence As Label
    Friend WithEvents grpBoxPerso As GroupBox
    Friend WithEvents BtnValiderSequence As Button
    Friend WithEvents TextBoxSequencePerso As TextBox
    Friend WithEvents TextBandeauSequence As TextBox
    Friend WithEvents lblDansBandeau As Label
    Friend WithEvents TabPage2 As TabPage
    Friend WithEvents btnChargerFichier As Button
    Friend WithEvents listBoxAlertes As ListBox
    Friend WithEvents grpGlobal As GroupBox
    Friend WithEvents lblAffHisto As Label
    Friend WithEvents lstHistorique As ListBox
    Friend WithEvents PicTapis As PictureBox
    Friend WithEvents nrcTempo As NumericUpDown
    Friend WithEvents Label1 As Label
    Friend WithEvents btnReset As Button
End Class
End Namespace
