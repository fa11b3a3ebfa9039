<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmLawArticle
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmLawArticle))
        Me.lblLoiEtNumero = New System.Windows.Forms.Label
        Me.lblRien = New System.Windows.Forms.Label
        Me.rtbxTexteArticle = New System.Windows.Forms.RichTextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.btnSearchLaw = New System.Windows.Forms.Button
        Me.tbxMada = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'lblLoiEtNumero
        '
        Me.lblLoiEtNumero.AutoEllipsis = True
        Me.lblLoiEtNumero.Font = New System.Drawing.Font("Arial Narrow", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLoiEtNumero.ForeColor = System.Drawing.Color.Maroon
        Me.lblLoiEtNumero.Location = New System.Drawing.Point(12, 14)
        Me.lblLoiEtNumero.Name = "lblLoiEtNumero"
        Me.lblLoiEtNumero.Size = New System.Drawing.Size(356, 31)
        Me.lblLoiEtNumero.TabIndex = 4
        Me.lblLoiEtNumero.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblRien
        '
        Me.lblRien.AutoSize = True
        Me.lblRien.Location = New System.Drawing.Point(1, 390)
        Me.lblRien.Name = "lblRien"
        Me.lblRien.Size = New System.Drawing.Size(25, 13)
        Me.lblRien.TabIndex = 0
        Me.lblRien.Text = "rien"
        Me.lblRien.Visible = False
        '
        'rtbxTexteArticle
        '
        Me.rtbxTexteArticle.BackColor = System.Drawing.Color.WhiteSmoke
        Me.rtbxTexteArticle.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rtbxTexteArticle.ForeColor = System.Drawing.Color.Maroon
        Me.rtbxTexteArticle.Location = New System.Drawing.Point(12, 51)
        Me.rtbxTexteArticle.Name = "rtbxTexteArticle"
        Me.rtbxTexteArticle.ReadOnly = True
        Me.rtbxTexteArticle.ShowSelectionMargin = True
        Me.rtbxTexteArticle.Size = New System.Drawing.Size(346, 310)
        Me.rtbxTexteArticle.TabIndex = 6
        Me.rtbxTexteArticle.Text = ""
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(301, 1)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(70, 13)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "ESC to close"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(120, 372)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(208, 13)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "البحث عن مادة اخرى في هذا القانون:"
        '
        'btnSearchLaw
        '
        Me.btnSearchLaw.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btnSearchLaw.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSearchLaw.Image = CType(resources.GetObject("btnSearchLaw.Image"), System.Drawing.Image)
        Me.btnSearchLaw.Location = New System.Drawing.Point(43, 367)
        Me.btnSearchLaw.Name = "btnSearchLaw"
        Me.btnSearchLaw.Size = New System.Drawing.Size(28, 23)
        Me.btnSearchLaw.TabIndex = 9
        Me.btnSearchLaw.UseVisualStyleBackColor = False
        '
        'tbxMada
        '
        Me.tbxMada.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tbxMada.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbxMada.Location = New System.Drawing.Point(74, 367)
        Me.tbxMada.Name = "tbxMada"
        Me.tbxMada.Size = New System.Drawing.Size(48, 23)
        Me.tbxMada.TabIndex = 10
        Me.tbxMada.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'FrmLawArticle
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LemonChiffon
        Me.ClientSize = New System.Drawing.Size(370, 395)
        Me.Controls.Add(Me.tbxMada)
        Me.Controls.Add(Me.btnSearchLaw)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.rtbxTexteArticle)
        Me.Controls.Add(Me.lblRien)
        Me.Controls.Add(Me.lblLoiEtNumero)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmLawArticle"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "نص المادة"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblLoiEtNumero As System.Windows.Forms.Label
    Friend WithEvents lblRien As System.Windows.Forms.Label
    Friend WithEvents rtbxTexteArticle As System.Windows.Forms.RichTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnSearchLaw As System.Windows.Forms.Button
    Friend WithEvents tbxMada As System.Windows.Forms.TextBox
End Class
