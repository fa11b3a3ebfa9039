<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFullTextN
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

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents LblNext As System.Windows.Forms.Label
    Friend WithEvents lblPrevious As System.Windows.Forms.Label
    Friend WithEvents lblPrint As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFullTextN))
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.LblNext = New System.Windows.Forms.Label
        Me.lblPrevious = New System.Windows.Forms.Label
        Me.lblPrint = New System.Windows.Forms.Label
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.AutoScroll = True
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.PictureBox1)
        Me.Panel1.Location = New System.Drawing.Point(50, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Panel1.Size = New System.Drawing.Size(919, 626)
        Me.Panel1.TabIndex = 0
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.White
        Me.PictureBox1.Cursor = System.Windows.Forms.Cursors.SizeNESW
        Me.PictureBox1.Location = New System.Drawing.Point(-185, -50)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(1284, 878)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'LblNext
        '
        Me.LblNext.BackColor = System.Drawing.Color.Silver
        Me.LblNext.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblNext.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.LblNext.Image = CType(resources.GetObject("LblNext.Image"), System.Drawing.Image)
        Me.LblNext.Location = New System.Drawing.Point(6, 217)
        Me.LblNext.Name = "LblNext"
        Me.LblNext.Size = New System.Drawing.Size(38, 73)
        Me.LblNext.TabIndex = 1
        Me.LblNext.Text = "Next"
        Me.LblNext.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lblPrevious
        '
        Me.lblPrevious.BackColor = System.Drawing.Color.Silver
        Me.lblPrevious.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPrevious.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblPrevious.Image = CType(resources.GetObject("lblPrevious.Image"), System.Drawing.Image)
        Me.lblPrevious.Location = New System.Drawing.Point(6, 304)
        Me.lblPrevious.Name = "lblPrevious"
        Me.lblPrevious.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPrevious.Size = New System.Drawing.Size(38, 73)
        Me.lblPrevious.TabIndex = 2
        Me.lblPrevious.Text = "Prev."
        Me.lblPrevious.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.lblPrevious.Visible = False
        '
        'lblPrint
        '
        Me.lblPrint.BackColor = System.Drawing.Color.LightBlue
        Me.lblPrint.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPrint.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblPrint.Image = CType(resources.GetObject("lblPrint.Image"), System.Drawing.Image)
        Me.lblPrint.Location = New System.Drawing.Point(4, 560)
        Me.lblPrint.Name = "lblPrint"
        Me.lblPrint.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPrint.Size = New System.Drawing.Size(42, 62)
        Me.lblPrint.TabIndex = 3
        Me.lblPrint.Text = "Print"
        Me.lblPrint.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'frmFullTextN
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Gainsboro
        Me.ClientSize = New System.Drawing.Size(968, 625)
        Me.Controls.Add(Me.lblPrint)
        Me.Controls.Add(Me.lblPrevious)
        Me.Controls.Add(Me.LblNext)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFullTextN"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "نص الحكم"
        Me.Panel1.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
