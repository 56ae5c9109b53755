<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAbout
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label_titre = New System.Windows.Forms.Label()
        Me.Label_version = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Label_titre
        '
        Me.Label_titre.Font = New System.Drawing.Font("Arial Narrow", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_titre.Location = New System.Drawing.Point(12, 20)
        Me.Label_titre.Name = "Label_titre"
        Me.Label_titre.Size = New System.Drawing.Size(276, 30)
        Me.Label_titre.TabIndex = 0
        Me.Label_titre.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label_version
        '
        Me.Label_version.Location = New System.Drawing.Point(12, 60)
        Me.Label_version.Name = "Label_version"
        Me.Label_version.Size = New System.Drawing.Size(276, 20)
        Me.Label_version.TabIndex = 1
        Me.Label_version.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmAbout
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(300, 100)
        Me.Controls.Add(Me.Label_titre)
        Me.Controls.Add(Me.Label_version)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "frmAbout"
        Me.Text = "About"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label_titre As System.Windows.Forms.Label
    Friend WithEvents Label_version As System.Windows.Forms.Label
End Class
