<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmHelp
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmHelp))
        Me.Picture5 = New System.Windows.Forms.PictureBox()
        CType(Me.Picture5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Picture5
        '
        Me.Picture5.BackColor = System.Drawing.Color.White
        Me.Picture5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Picture5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Picture5.Image = CType(resources.GetObject("Picture5.Image"), System.Drawing.Image)
        Me.Picture5.Location = New System.Drawing.Point(89, 31)
        Me.Picture5.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.Picture5.Name = "Picture5"
        Me.Picture5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Picture5.Size = New System.Drawing.Size(640, 563)
        Me.Picture5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.Picture5.TabIndex = 13
        Me.Picture5.TabStop = False
        '
        'FrmHelp
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(771, 625)
        Me.Controls.Add(Me.Picture5)
        Me.Name = "FrmHelp"
        Me.Text = "Help"
        CType(Me.Picture5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents Picture5 As System.Windows.Forms.PictureBox
End Class
