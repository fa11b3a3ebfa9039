Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblTitre As System.Windows.Forms.Label
    Friend WithEvents lblMawadih As System.Windows.Forms.Label
    Friend WithEvents lblMassader As System.Windows.Forms.Label
    Friend WithEvents lblSanawat As System.Windows.Forms.Label
    Friend WithEvents lblMin As System.Windows.Forms.Label
    Friend WithEvents lblIla As System.Windows.Forms.Label
    Friend WithEvents lbxSujets As System.Windows.Forms.ListBox
    Friend WithEvents lbxSources As System.Windows.Forms.ListBox
    Friend WithEvents tbxMin As System.Windows.Forms.TextBox
    Friend WithEvents tbxIla As System.Windows.Forms.TextBox
    Friend WithEvents btnMuhtawayat As System.Windows.Forms.Button
    Friend WithEvents btnInhaa As System.Windows.Forms.Button
    Friend WithEvents btnMussaed As System.Windows.Forms.Button
    Friend WithEvents cboChoixSources As System.Windows.Forms.ComboBox
    Friend WithEvents cboChoixMin As System.Windows.Forms.ComboBox
    Friend WithEvents cboChoixIla As System.Windows.Forms.ComboBox
    Friend WithEvents cboChoixSujets As System.Windows.Forms.ComboBox
    Friend WithEvents btnBahs As System.Windows.Forms.Button
    Friend WithEvents lblMin2 As System.Windows.Forms.Label
    Friend WithEvents lblIla2 As System.Windows.Forms.Label
    Friend WithEvents lblWD As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnTypeBahs As System.Windows.Forms.Button
    Friend WithEvents tbxChoixSujet As System.Windows.Forms.TextBox
    Friend WithEvents rtbxSujets As System.Windows.Forms.RichTextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblCurrentYear As System.Windows.Forms.Label
    Friend WithEvents btnAbonnement As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.lblTitre = New System.Windows.Forms.Label
        Me.lblMawadih = New System.Windows.Forms.Label
        Me.lblMassader = New System.Windows.Forms.Label
        Me.lblSanawat = New System.Windows.Forms.Label
        Me.lblMin = New System.Windows.Forms.Label
        Me.lblIla = New System.Windows.Forms.Label
        Me.btnBahs = New System.Windows.Forms.Button
        Me.cboChoixSources = New System.Windows.Forms.ComboBox
        Me.cboChoixMin = New System.Windows.Forms.ComboBox
        Me.cboChoixIla = New System.Windows.Forms.ComboBox
        Me.cboChoixSujets = New System.Windows.Forms.ComboBox
        Me.lbxSujets = New System.Windows.Forms.ListBox
        Me.lbxSources = New System.Windows.Forms.ListBox
        Me.tbxMin = New System.Windows.Forms.TextBox
        Me.tbxIla = New System.Windows.Forms.TextBox
        Me.btnMuhtawayat = New System.Windows.Forms.Button
        Me.btnMussaed = New System.Windows.Forms.Button
        Me.btnInhaa = New System.Windows.Forms.Button
        Me.lblMin2 = New System.Windows.Forms.Label
        Me.lblIla2 = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblWD = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.btnTypeBahs = New System.Windows.Forms.Button
        Me.tbxChoixSujet = New System.Windows.Forms.TextBox
        Me.rtbxSujets = New System.Windows.Forms.RichTextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.lblCurrentYear = New System.Windows.Forms.Label
        Me.btnAbonnement = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblTitre
        '
        Me.lblTitre.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.lblTitre.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.lblTitre.Location = New System.Drawing.Point(16, 8)
        Me.lblTitre.Name = "lblTitre"
        Me.lblTitre.Size = New System.Drawing.Size(752, 48)
        Me.lblTitre.TabIndex = 0
        Me.lblTitre.Text = "فهرس إجتهادات المحاكم"
        Me.lblTitre.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblMawadih
        '
        Me.lblMawadih.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.lblMawadih.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.lblMawadih.Location = New System.Drawing.Point(600, 103)
        Me.lblMawadih.Name = "lblMawadih"
        Me.lblMawadih.Size = New System.Drawing.Size(168, 31)
        Me.lblMawadih.TabIndex = 2
        Me.lblMawadih.Text = "إختيار مواضيع البحث"
        Me.lblMawadih.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblMassader
        '
        Me.lblMassader.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.lblMassader.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.lblMassader.Location = New System.Drawing.Point(288, 103)
        Me.lblMassader.Name = "lblMassader"
        Me.lblMassader.Size = New System.Drawing.Size(128, 31)
        Me.lblMassader.TabIndex = 3
        Me.lblMassader.Text = "إختيار المصادر"
        Me.lblMassader.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSanawat
        '
        Me.lblSanawat.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.lblSanawat.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.lblSanawat.Location = New System.Drawing.Point(40, 103)
        Me.lblSanawat.Name = "lblSanawat"
        Me.lblSanawat.Size = New System.Drawing.Size(176, 31)
        Me.lblSanawat.TabIndex = 4
        Me.lblSanawat.Text = "إختيار السنوات"
        Me.lblSanawat.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblMin
        '
        Me.lblMin.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.lblMin.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.lblMin.Location = New System.Drawing.Point(224, 137)
        Me.lblMin.Name = "lblMin"
        Me.lblMin.Size = New System.Drawing.Size(24, 24)
        Me.lblMin.TabIndex = 5
        Me.lblMin.Text = "من"
        Me.lblMin.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblIla
        '
        Me.lblIla.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.lblIla.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.lblIla.Location = New System.Drawing.Point(112, 137)
        Me.lblIla.Name = "lblIla"
        Me.lblIla.Size = New System.Drawing.Size(24, 24)
        Me.lblIla.TabIndex = 6
        Me.lblIla.Text = "الى"
        Me.lblIla.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnBahs
        '
        Me.btnBahs.BackColor = System.Drawing.Color.Silver
        Me.btnBahs.Enabled = False
        Me.btnBahs.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnBahs.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.btnBahs.Location = New System.Drawing.Point(334, 403)
        Me.btnBahs.Name = "btnBahs"
        Me.btnBahs.Size = New System.Drawing.Size(127, 40)
        Me.btnBahs.TabIndex = 7
        Me.btnBahs.Text = "تنفيذ البحث"
        Me.btnBahs.UseVisualStyleBackColor = False
        '
        'cboChoixSources
        '
        Me.cboChoixSources.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.cboChoixSources.Location = New System.Drawing.Point(248, 137)
        Me.cboChoixSources.Name = "cboChoixSources"
        Me.cboChoixSources.Size = New System.Drawing.Size(172, 28)
        Me.cboChoixSources.TabIndex = 8
        '
        'cboChoixMin
        '
        Me.cboChoixMin.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.cboChoixMin.Location = New System.Drawing.Point(144, 137)
        Me.cboChoixMin.Name = "cboChoixMin"
        Me.cboChoixMin.Size = New System.Drawing.Size(72, 28)
        Me.cboChoixMin.TabIndex = 9
        '
        'cboChoixIla
        '
        Me.cboChoixIla.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.cboChoixIla.Location = New System.Drawing.Point(32, 137)
        Me.cboChoixIla.Name = "cboChoixIla"
        Me.cboChoixIla.Size = New System.Drawing.Size(72, 28)
        Me.cboChoixIla.TabIndex = 10
        '
        'cboChoixSujets
        '
        Me.cboChoixSujets.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboChoixSujets.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.cboChoixSujets.BackColor = System.Drawing.Color.White
        Me.cboChoixSujets.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.cboChoixSujets.Location = New System.Drawing.Point(424, 137)
        Me.cboChoixSujets.MaxDropDownItems = 12
        Me.cboChoixSujets.Name = "cboChoixSujets"
        Me.cboChoixSujets.Size = New System.Drawing.Size(340, 28)
        Me.cboChoixSujets.TabIndex = 45
        '
        'lbxSujets
        '
        Me.lbxSujets.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.lbxSujets.ItemHeight = 24
        Me.lbxSujets.Location = New System.Drawing.Point(424, 193)
        Me.lbxSujets.Name = "lbxSujets"
        Me.lbxSujets.Size = New System.Drawing.Size(340, 172)
        Me.lbxSujets.TabIndex = 12
        '
        'lbxSources
        '
        Me.lbxSources.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.lbxSources.ItemHeight = 24
        Me.lbxSources.Location = New System.Drawing.Point(248, 193)
        Me.lbxSources.Name = "lbxSources"
        Me.lbxSources.Size = New System.Drawing.Size(172, 172)
        Me.lbxSources.TabIndex = 13
        '
        'tbxMin
        '
        Me.tbxMin.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.tbxMin.Location = New System.Drawing.Point(144, 265)
        Me.tbxMin.Name = "tbxMin"
        Me.tbxMin.ReadOnly = True
        Me.tbxMin.Size = New System.Drawing.Size(64, 26)
        Me.tbxMin.TabIndex = 17
        Me.tbxMin.Visible = False
        '
        'tbxIla
        '
        Me.tbxIla.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.tbxIla.Location = New System.Drawing.Point(40, 265)
        Me.tbxIla.Name = "tbxIla"
        Me.tbxIla.ReadOnly = True
        Me.tbxIla.Size = New System.Drawing.Size(64, 26)
        Me.tbxIla.TabIndex = 18
        Me.tbxIla.Visible = False
        '
        'btnMuhtawayat
        '
        Me.btnMuhtawayat.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnMuhtawayat.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.btnMuhtawayat.Location = New System.Drawing.Point(387, 464)
        Me.btnMuhtawayat.Name = "btnMuhtawayat"
        Me.btnMuhtawayat.Size = New System.Drawing.Size(193, 40)
        Me.btnMuhtawayat.TabIndex = 19
        Me.btnMuhtawayat.Text = "المحتويات"
        Me.btnMuhtawayat.UseVisualStyleBackColor = False
        '
        'btnMussaed
        '
        Me.btnMussaed.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnMussaed.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.btnMussaed.Location = New System.Drawing.Point(194, 464)
        Me.btnMussaed.Name = "btnMussaed"
        Me.btnMussaed.Size = New System.Drawing.Size(193, 40)
        Me.btnMussaed.TabIndex = 20
        Me.btnMussaed.Text = "المساعد"
        Me.btnMussaed.UseVisualStyleBackColor = False
        '
        'btnInhaa
        '
        Me.btnInhaa.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnInhaa.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.btnInhaa.Location = New System.Drawing.Point(2, 464)
        Me.btnInhaa.Name = "btnInhaa"
        Me.btnInhaa.Size = New System.Drawing.Size(193, 40)
        Me.btnInhaa.TabIndex = 21
        Me.btnInhaa.Text = "إنهاء"
        Me.btnInhaa.UseVisualStyleBackColor = False
        '
        'lblMin2
        '
        Me.lblMin2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.lblMin2.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.lblMin2.Location = New System.Drawing.Point(216, 265)
        Me.lblMin2.Name = "lblMin2"
        Me.lblMin2.Size = New System.Drawing.Size(24, 24)
        Me.lblMin2.TabIndex = 22
        Me.lblMin2.Text = "من"
        Me.lblMin2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblMin2.Visible = False
        '
        'lblIla2
        '
        Me.lblIla2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.lblIla2.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.lblIla2.Location = New System.Drawing.Point(112, 265)
        Me.lblIla2.Name = "lblIla2"
        Me.lblIla2.Size = New System.Drawing.Size(24, 24)
        Me.lblIla2.TabIndex = 23
        Me.lblIla2.Text = "الى"
        Me.lblIla2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblIla2.Visible = False
        '
        'lblWD
        '
        Me.lblWD.AutoSize = True
        Me.lblWD.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWD.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblWD.Location = New System.Drawing.Point(258, 43)
        Me.lblWD.Name = "lblWD"
        Me.lblWD.Size = New System.Drawing.Size(44, 16)
        Me.lblWD.TabIndex = 73
        Me.lblWD.Text = "DEMO"
        '
        'Label2
        '
        Me.Label2.ForeColor = System.Drawing.Color.PaleGoldenrod
        Me.Label2.Location = New System.Drawing.Point(344, 446)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(68, 13)
        Me.Label2.TabIndex = 74
        Me.Label2.Text = "Fennotra sarl  © "
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnTypeBahs
        '
        Me.btnTypeBahs.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnTypeBahs.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.btnTypeBahs.Location = New System.Drawing.Point(580, 464)
        Me.btnTypeBahs.Name = "btnTypeBahs"
        Me.btnTypeBahs.Size = New System.Drawing.Size(195, 40)
        Me.btnTypeBahs.TabIndex = 75
        Me.btnTypeBahs.Text = "بحث تفصيلي"
        Me.btnTypeBahs.UseVisualStyleBackColor = False
        '
        'tbxChoixSujet
        '
        Me.tbxChoixSujet.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tbxChoixSujet.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbxChoixSujet.Location = New System.Drawing.Point(218, 71)
        Me.tbxChoixSujet.Name = "tbxChoixSujet"
        Me.tbxChoixSujet.Size = New System.Drawing.Size(356, 29)
        Me.tbxChoixSujet.TabIndex = 0
        '
        'rtbxSujets
        '
        Me.rtbxSujets.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.rtbxSujets.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.rtbxSujets.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rtbxSujets.Location = New System.Drawing.Point(220, 103)
        Me.rtbxSujets.Name = "rtbxSujets"
        Me.rtbxSujets.ReadOnly = True
        Me.rtbxSujets.ShowSelectionMargin = True
        Me.rtbxSujets.Size = New System.Drawing.Size(352, 328)
        Me.rtbxSujets.TabIndex = 77
        Me.rtbxSujets.Text = ""
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ButtonHighlight
        Me.Label4.Location = New System.Drawing.Point(580, 77)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(161, 16)
        Me.Label4.TabIndex = 78
        Me.Label4.Text = "إدخال كلمة أو إختيار موضوع:"
        '
        'lblCurrentYear
        '
        Me.lblCurrentYear.ForeColor = System.Drawing.Color.PaleGoldenrod
        Me.lblCurrentYear.Location = New System.Drawing.Point(410, 446)
        Me.lblCurrentYear.Name = "lblCurrentYear"
        Me.lblCurrentYear.Size = New System.Drawing.Size(37, 13)
        Me.lblCurrentYear.TabIndex = 79
        Me.lblCurrentYear.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnAbonnement
        '
        Me.btnAbonnement.BackColor = System.Drawing.Color.LightGreen
        Me.btnAbonnement.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAbonnement.Location = New System.Drawing.Point(6, 182)
        Me.btnAbonnement.Name = "btnAbonnement"
        Me.btnAbonnement.Size = New System.Drawing.Size(209, 67)
        Me.btnAbonnement.TabIndex = 80
        Me.btnAbonnement.Text = "الإشتراك بهذا البرنامج" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "01-555010"
        Me.btnAbonnement.UseVisualStyleBackColor = False
        '
        'Form1
        '
        Me.AcceptButton = Me.btnBahs
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.ForestGreen
        Me.ClientSize = New System.Drawing.Size(776, 503)
        Me.Controls.Add(Me.btnAbonnement)
        Me.Controls.Add(Me.lblCurrentYear)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.tbxChoixSujet)
        Me.Controls.Add(Me.rtbxSujets)
        Me.Controls.Add(Me.btnTypeBahs)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblWD)
        Me.Controls.Add(Me.lblIla2)
        Me.Controls.Add(Me.lblMin2)
        Me.Controls.Add(Me.btnInhaa)
        Me.Controls.Add(Me.btnMussaed)
        Me.Controls.Add(Me.btnMuhtawayat)
        Me.Controls.Add(Me.tbxIla)
        Me.Controls.Add(Me.tbxMin)
        Me.Controls.Add(Me.lbxSources)
        Me.Controls.Add(Me.lbxSujets)
        Me.Controls.Add(Me.cboChoixSujets)
        Me.Controls.Add(Me.cboChoixIla)
        Me.Controls.Add(Me.cboChoixMin)
        Me.Controls.Add(Me.cboChoixSources)
        Me.Controls.Add(Me.btnBahs)
        Me.Controls.Add(Me.lblIla)
        Me.Controls.Add(Me.lblMin)
        Me.Controls.Add(Me.lblSanawat)
        Me.Controls.Add(Me.lblMassader)
        Me.Controls.Add(Me.lblMawadih)
        Me.Controls.Add(Me.lblTitre)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "Form1"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "فهرس اجتهادات المحاكم "
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
