<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDownload
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.rtbxAnnonceCurrent = New System.Windows.Forms.RichTextBox
        Me.SuspendLayout()
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(29, 460)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(360, 30)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "...................الرجاء الإنتظار....................."
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(12, 408)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(402, 42)
        Me.Label1.TabIndex = 2
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'rtbxAnnonceCurrent
        '
        Me.rtbxAnnonceCurrent.BackColor = System.Drawing.Color.Bisque
        Me.rtbxAnnonceCurrent.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.rtbxAnnonceCurrent.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.rtbxAnnonceCurrent.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rtbxAnnonceCurrent.ForeColor = System.Drawing.Color.Black
        Me.rtbxAnnonceCurrent.Location = New System.Drawing.Point(19, 49)
        Me.rtbxAnnonceCurrent.Name = "rtbxAnnonceCurrent"
        Me.rtbxAnnonceCurrent.ReadOnly = True
        Me.rtbxAnnonceCurrent.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.rtbxAnnonceCurrent.ShowSelectionMargin = True
        Me.rtbxAnnonceCurrent.Size = New System.Drawing.Size(388, 322)
        Me.rtbxAnnonceCurrent.TabIndex = 38
        Me.rtbxAnnonceCurrent.TabStop = False
        Me.rtbxAnnonceCurrent.Text = ""
        '
        'frmDownload
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Green
        Me.ClientSize = New System.Drawing.Size(426, 499)
        Me.ControlBox = False
        Me.Controls.Add(Me.rtbxAnnonceCurrent)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "frmDownload"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "فهرس اجتهادات المحاكم"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents rtbxAnnonceCurrent As System.Windows.Forms.RichTextBox
End Class
