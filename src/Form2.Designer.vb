<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form2
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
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
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents btnAouda As System.Windows.Forms.Button
    Friend WithEvents rtbxResultats As System.Windows.Forms.RichTextBox
    Friend WithEvents lbxResultatsM As System.Windows.Forms.ListBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents lblNataejAlBahss As System.Windows.Forms.Label
    Friend WithEvents btnResN As System.Windows.Forms.Button
    Friend WithEvents btnResA As System.Windows.Forms.Button
    Friend WithEvents btnResB As System.Windows.Forms.Button
    Friend WithEvents btnResH As System.Windows.Forms.Button
    Friend WithEvents btnResM As System.Windows.Forms.Button
    Friend WithEvents btnResQ As System.Windows.Forms.Button
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents lblAddadGlobal As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblDown As System.Windows.Forms.Label
    Friend WithEvents lblUp As System.Windows.Forms.Label
    Friend WithEvents tbxBahsDimn As System.Windows.Forms.TextBox
    Friend WithEvents btnBahsDimn As System.Windows.Forms.Button
    Friend WithEvents lblAlKabs As System.Windows.Forms.Label
    Friend WithEvents lblClickOnArticleNumber As System.Windows.Forms.Label
    Friend WithEvents lbxWayn As System.Windows.Forms.ListBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form2))
        Me.lblNataejAlBahss = New System.Windows.Forms.Label
        Me.btnResN = New System.Windows.Forms.Button
        Me.btnResA = New System.Windows.Forms.Button
        Me.btnResB = New System.Windows.Forms.Button
        Me.btnResH = New System.Windows.Forms.Button
        Me.btnResM = New System.Windows.Forms.Button
        Me.btnResQ = New System.Windows.Forms.Button
        Me.btnAouda = New System.Windows.Forms.Button
        Me.rtbxResultats = New System.Windows.Forms.RichTextBox
        Me.lbxResultatsM = New System.Windows.Forms.ListBox
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lbxWayn = New System.Windows.Forms.ListBox
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker
        Me.lblAddadGlobal = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.lblDown = New System.Windows.Forms.Label
        Me.lblUp = New System.Windows.Forms.Label
        Me.tbxBahsDimn = New System.Windows.Forms.TextBox
        Me.btnBahsDimn = New System.Windows.Forms.Button
        Me.lblAlKabs = New System.Windows.Forms.Label
        Me.lblClickOnArticleNumber = New System.Windows.Forms.Label
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblNataejAlBahss
        '
        Me.lblNataejAlBahss.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.lblNataejAlBahss.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.lblNataejAlBahss.Location = New System.Drawing.Point(12, 8)
        Me.lblNataejAlBahss.Name = "lblNataejAlBahss"
        Me.lblNataejAlBahss.Size = New System.Drawing.Size(1005, 40)
        Me.lblNataejAlBahss.TabIndex = 0
        Me.lblNataejAlBahss.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnResN
        '
        Me.btnResN.BackColor = System.Drawing.Color.Cornsilk
        Me.btnResN.Enabled = False
        Me.btnResN.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.btnResN.Location = New System.Drawing.Point(758, 56)
        Me.btnResN.Name = "btnResN"
        Me.btnResN.Size = New System.Drawing.Size(130, 32)
        Me.btnResN.TabIndex = 2
        Me.btnResN.Text = "النشرة القضائية"
        Me.btnResN.UseVisualStyleBackColor = False
        '
        'btnResA
        '
        Me.btnResA.BackColor = System.Drawing.Color.Cornsilk
        Me.btnResA.Enabled = False
        Me.btnResA.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.btnResA.Location = New System.Drawing.Point(628, 56)
        Me.btnResA.Name = "btnResA"
        Me.btnResA.Size = New System.Drawing.Size(130, 32)
        Me.btnResA.TabIndex = 3
        Me.btnResA.Text = "العدل"
        Me.btnResA.UseVisualStyleBackColor = False
        '
        'btnResB
        '
        Me.btnResB.BackColor = System.Drawing.Color.Cornsilk
        Me.btnResB.Enabled = False
        Me.btnResB.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.btnResB.Location = New System.Drawing.Point(368, 56)
        Me.btnResB.Name = "btnResB"
        Me.btnResB.Size = New System.Drawing.Size(130, 32)
        Me.btnResB.TabIndex = 5
        Me.btnResB.Text = "مجموعة باز"
        Me.btnResB.UseVisualStyleBackColor = False
        '
        'btnResH
        '
        Me.btnResH.BackColor = System.Drawing.Color.Cornsilk
        Me.btnResH.Enabled = False
        Me.btnResH.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.btnResH.Location = New System.Drawing.Point(498, 56)
        Me.btnResH.Name = "btnResH"
        Me.btnResH.Size = New System.Drawing.Size(130, 32)
        Me.btnResH.TabIndex = 4
        Me.btnResH.Text = "اجتهادات حاتم"
        Me.btnResH.UseVisualStyleBackColor = False
        '
        'btnResM
        '
        Me.btnResM.BackColor = System.Drawing.Color.Cornsilk
        Me.btnResM.Enabled = False
        Me.btnResM.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.btnResM.Location = New System.Drawing.Point(888, 56)
        Me.btnResM.Name = "btnResM"
        Me.btnResM.Size = New System.Drawing.Size(130, 32)
        Me.btnResM.TabIndex = 1
        Me.btnResM.Text = "المرجع كساندر"
        Me.btnResM.UseVisualStyleBackColor = False
        '
        'btnResQ
        '
        Me.btnResQ.BackColor = System.Drawing.Color.Cornsilk
        Me.btnResQ.Enabled = False
        Me.btnResQ.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.btnResQ.Location = New System.Drawing.Point(234, 56)
        Me.btnResQ.Name = "btnResQ"
        Me.btnResQ.Size = New System.Drawing.Size(134, 32)
        Me.btnResQ.TabIndex = 6
        Me.btnResQ.Text = "القرارات الكبرى"
        Me.btnResQ.UseVisualStyleBackColor = False
        '
        'btnAouda
        '
        Me.btnAouda.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnAouda.Enabled = False
        Me.btnAouda.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.btnAouda.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.btnAouda.Location = New System.Drawing.Point(65, 614)
        Me.btnAouda.Name = "btnAouda"
        Me.btnAouda.Size = New System.Drawing.Size(102, 33)
        Me.btnAouda.TabIndex = 7
        Me.btnAouda.TabStop = False
        Me.btnAouda.Text = "عودة"
        Me.btnAouda.UseVisualStyleBackColor = False
        '
        'rtbxResultats
        '
        Me.rtbxResultats.BackColor = System.Drawing.Color.White
        Me.rtbxResultats.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.rtbxResultats.Location = New System.Drawing.Point(233, 90)
        Me.rtbxResultats.Name = "rtbxResultats"
        Me.rtbxResultats.ReadOnly = True
        Me.rtbxResultats.Size = New System.Drawing.Size(783, 556)
        Me.rtbxResultats.TabIndex = 11
        Me.rtbxResultats.TabStop = False
        Me.rtbxResultats.Text = ""
        '
        'lbxResultatsM
        '
        Me.lbxResultatsM.BackColor = System.Drawing.Color.Ivory
        Me.lbxResultatsM.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.lbxResultatsM.HorizontalScrollbar = True
        Me.lbxResultatsM.ItemHeight = 20
        Me.lbxResultatsM.Location = New System.Drawing.Point(216, 626)
        Me.lbxResultatsM.Name = "lbxResultatsM"
        Me.lbxResultatsM.ScrollAlwaysVisible = True
        Me.lbxResultatsM.Size = New System.Drawing.Size(135, 44)
        Me.lbxResultatsM.TabIndex = 9
        Me.lbxResultatsM.TabStop = False
        Me.lbxResultatsM.Visible = False
        '
        'lbxWayn
        '
        Me.lbxWayn.Location = New System.Drawing.Point(1020, 107)
        Me.lbxWayn.Name = "lbxWayn"
        Me.lbxWayn.Size = New System.Drawing.Size(5, 30)
        Me.lbxWayn.TabIndex = 16
        Me.lbxWayn.Visible = False
        '
        'BackgroundWorker1
        '
        Me.BackgroundWorker1.WorkerSupportsCancellation = True
        '
        'lblAddadGlobal
        '
        Me.lblAddadGlobal.BackColor = System.Drawing.SystemColors.Window
        Me.lblAddadGlobal.Font = New System.Drawing.Font("Tahoma", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAddadGlobal.ForeColor = System.Drawing.Color.Maroon
        Me.lblAddadGlobal.Location = New System.Drawing.Point(449, 300)
        Me.lblAddadGlobal.Name = "lblAddadGlobal"
        Me.lblAddadGlobal.Size = New System.Drawing.Size(361, 39)
        Me.lblAddadGlobal.TabIndex = 17
        Me.lblAddadGlobal.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblDown)
        Me.GroupBox1.Controls.Add(Me.lblUp)
        Me.GroupBox1.Controls.Add(Me.tbxBahsDimn)
        Me.GroupBox1.Controls.Add(Me.btnBahsDimn)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.GroupBox1.Location = New System.Drawing.Point(12, 85)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(215, 167)
        Me.GroupBox1.TabIndex = 18
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "البحث ضمن هذا البحث عن:"
        '
        'lblDown
        '
        Me.lblDown.BackColor = System.Drawing.Color.Silver
        Me.lblDown.Image = CType(resources.GetObject("lblDown.Image"), System.Drawing.Image)
        Me.lblDown.Location = New System.Drawing.Point(90, 119)
        Me.lblDown.Name = "lblDown"
        Me.lblDown.Size = New System.Drawing.Size(33, 32)
        Me.lblDown.TabIndex = 19
        '
        'lblUp
        '
        Me.lblUp.BackColor = System.Drawing.Color.Silver
        Me.lblUp.Image = CType(resources.GetObject("lblUp.Image"), System.Drawing.Image)
        Me.lblUp.Location = New System.Drawing.Point(90, 76)
        Me.lblUp.Name = "lblUp"
        Me.lblUp.Size = New System.Drawing.Size(33, 32)
        Me.lblUp.TabIndex = 18
        '
        'tbxBahsDimn
        '
        Me.tbxBahsDimn.BackColor = System.Drawing.Color.White
        Me.tbxBahsDimn.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tbxBahsDimn.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.tbxBahsDimn.Location = New System.Drawing.Point(56, 35)
        Me.tbxBahsDimn.Name = "tbxBahsDimn"
        Me.tbxBahsDimn.Size = New System.Drawing.Size(147, 26)
        Me.tbxBahsDimn.TabIndex = 17
        Me.tbxBahsDimn.TabStop = False
        '
        'btnBahsDimn
        '
        Me.btnBahsDimn.BackColor = System.Drawing.Color.Silver
        Me.btnBahsDimn.FlatAppearance.BorderSize = 0
        Me.btnBahsDimn.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnBahsDimn.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.btnBahsDimn.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.btnBahsDimn.Image = CType(resources.GetObject("btnBahsDimn.Image"), System.Drawing.Image)
        Me.btnBahsDimn.Location = New System.Drawing.Point(19, 35)
        Me.btnBahsDimn.Name = "btnBahsDimn"
        Me.btnBahsDimn.Size = New System.Drawing.Size(29, 26)
        Me.btnBahsDimn.TabIndex = 16
        Me.btnBahsDimn.TabStop = False
        Me.btnBahsDimn.UseVisualStyleBackColor = False
        '
        'lblAlKabs
        '
        Me.lblAlKabs.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblAlKabs.Font = New System.Drawing.Font("Verdana", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAlKabs.ForeColor = System.Drawing.Color.Yellow
        Me.lblAlKabs.Location = New System.Drawing.Point(3, 355)
        Me.lblAlKabs.Name = "lblAlKabs"
        Me.lblAlKabs.Size = New System.Drawing.Size(231, 69)
        Me.lblAlKabs.TabIndex = 19
        Me.lblAlKabs.Text = "الكبس مرتين على ملخص الحكم لقراءة النص الكامل"
        Me.lblAlKabs.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblClickOnArticleNumber
        '
        Me.lblClickOnArticleNumber.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblClickOnArticleNumber.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblClickOnArticleNumber.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblClickOnArticleNumber.ForeColor = System.Drawing.Color.Cornsilk
        Me.lblClickOnArticleNumber.Location = New System.Drawing.Point(3, 433)
        Me.lblClickOnArticleNumber.Name = "lblClickOnArticleNumber"
        Me.lblClickOnArticleNumber.Size = New System.Drawing.Size(232, 67)
        Me.lblClickOnArticleNumber.TabIndex = 77
        Me.lblClickOnArticleNumber.Text = "لقراءة نص مادة معيّنة، الكبس مرّتين على رقم المادة"
        Me.lblClickOnArticleNumber.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblClickOnArticleNumber, "خاص بالمشتركين بآخر إصدار من فهرس التشريع")
        '
        'Form2
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.ForestGreen
        Me.ClientSize = New System.Drawing.Size(1024, 658)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblClickOnArticleNumber)
        Me.Controls.Add(Me.lblAlKabs)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.lblAddadGlobal)
        Me.Controls.Add(Me.lbxWayn)
        Me.Controls.Add(Me.lbxResultatsM)
        Me.Controls.Add(Me.rtbxResultats)
        Me.Controls.Add(Me.btnAouda)
        Me.Controls.Add(Me.btnResQ)
        Me.Controls.Add(Me.btnResM)
        Me.Controls.Add(Me.btnResH)
        Me.Controls.Add(Me.btnResB)
        Me.Controls.Add(Me.btnResA)
        Me.Controls.Add(Me.btnResN)
        Me.Controls.Add(Me.lblNataejAlBahss)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form2"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "فهرس إجتهادات المحاكم - عدد النتائج"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
