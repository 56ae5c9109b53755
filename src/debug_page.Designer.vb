<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class debug_page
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
        Me.spy = New System.Windows.Forms.Label()
        Me.chrono_0 = New System.Windows.Forms.Label()
        Me.Text_Detection_KEY = New System.Windows.Forms.TextBox()
        Me.Text_DEC = New System.Windows.Forms.TextBox()
        Me.Text_HEX = New System.Windows.Forms.TextBox()
        Me.Text1 = New System.Windows.Forms.TextBox()
        Me.Text2 = New System.Windows.Forms.TextBox()
        Me.Text3 = New System.Windows.Forms.TextBox()
        Me.Text4 = New System.Windows.Forms.TextBox()
        Me.emission = New System.Windows.Forms.TextBox()
        Me.reception = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'spy
        '
        Me.spy.Location = New System.Drawing.Point(10, 10)
        Me.spy.Name = "spy"
        Me.spy.Size = New System.Drawing.Size(130, 20)
        Me.spy.TabIndex = 0
        '
        'chrono_0
        '
        Me.chrono_0.Location = New System.Drawing.Point(150, 10)
        Me.chrono_0.Name = "chrono_0"
        Me.chrono_0.Size = New System.Drawing.Size(130, 20)
        Me.chrono_0.TabIndex = 1
        '
        'Text_Detection_KEY
        '
        Me.Text_Detection_KEY.Location = New System.Drawing.Point(10, 35)
        Me.Text_Detection_KEY.Name = "Text_Detection_KEY"
        Me.Text_Detection_KEY.Size = New System.Drawing.Size(270, 20)
        Me.Text_Detection_KEY.TabIndex = 2
        '
        'Text_DEC
        '
        Me.Text_DEC.Location = New System.Drawing.Point(10, 60)
        Me.Text_DEC.Name = "Text_DEC"
        Me.Text_DEC.Size = New System.Drawing.Size(130, 20)
        Me.Text_DEC.TabIndex = 3
        '
        'Text_HEX
        '
        Me.Text_HEX.Location = New System.Drawing.Point(150, 60)
        Me.Text_HEX.Name = "Text_HEX"
        Me.Text_HEX.Size = New System.Drawing.Size(130, 20)
        Me.Text_HEX.TabIndex = 4
        '
        'Text1
        '
        Me.Text1.Location = New System.Drawing.Point(10, 85)
        Me.Text1.Multiline = True
        Me.Text1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.Text1.Name = "Text1"
        Me.Text1.Size = New System.Drawing.Size(60, 80)
        Me.Text1.TabIndex = 5
        '
        'Text2
        '
        Me.Text2.Location = New System.Drawing.Point(80, 85)
        Me.Text2.Multiline = True
        Me.Text2.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.Text2.Name = "Text2"
        Me.Text2.Size = New System.Drawing.Size(60, 80)
        Me.Text2.TabIndex = 6
        '
        'Text3
        '
        Me.Text3.Location = New System.Drawing.Point(150, 85)
        Me.Text3.Multiline = True
        Me.Text3.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.Text3.Name = "Text3"
        Me.Text3.Size = New System.Drawing.Size(60, 80)
        Me.Text3.TabIndex = 7
        '
        'Text4
        '
        Me.Text4.Location = New System.Drawing.Point(220, 85)
        Me.Text4.Multiline = True
        Me.Text4.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.Text4.Name = "Text4"
        Me.Text4.Size = New System.Drawing.Size(60, 80)
        Me.Text4.TabIndex = 8
        '
        'emission
        '
        Me.emission.Location = New System.Drawing.Point(10, 175)
        Me.emission.Multiline = True
        Me.emission.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.emission.Name = "emission"
        Me.emission.Size = New System.Drawing.Size(130, 600)
        Me.emission.TabIndex = 9
        '
        'reception
        '
        Me.reception.Location = New System.Drawing.Point(150, 175)
        Me.reception.Multiline = True
        Me.reception.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.reception.Name = "reception"
        Me.reception.Size = New System.Drawing.Size(130, 600)
        Me.reception.TabIndex = 10
        '
        'debug_page
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(290, 785)
        Me.Controls.Add(Me.spy)
        Me.Controls.Add(Me.chrono_0)
        Me.Controls.Add(Me.Text_Detection_KEY)
        Me.Controls.Add(Me.Text_DEC)
        Me.Controls.Add(Me.Text_HEX)
        Me.Controls.Add(Me.Text1)
        Me.Controls.Add(Me.Text2)
        Me.Controls.Add(Me.Text3)
        Me.Controls.Add(Me.Text4)
        Me.Controls.Add(Me.emission)
        Me.Controls.Add(Me.reception)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Name = "debug_page"
        Me.Text = "Debug"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents spy As System.Windows.Forms.Label
    Friend WithEvents chrono_0 As System.Windows.Forms.Label
    Friend WithEvents Text_Detection_KEY As System.Windows.Forms.TextBox
    Friend WithEvents Text_DEC As System.Windows.Forms.TextBox
    Friend WithEvents Text_HEX As System.Windows.Forms.TextBox
    Friend WithEvents Text1 As System.Windows.Forms.TextBox
    Friend WithEvents Text2 As System.Windows.Forms.TextBox
    Friend WithEvents Text3 As System.Windows.Forms.TextBox
    Friend WithEvents Text4 As System.Windows.Forms.TextBox
    Friend WithEvents emission As System.Windows.Forms.TextBox
    Friend WithEvents reception As System.Windows.Forms.TextBox
End Class
