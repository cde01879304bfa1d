<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.Button1 = New System.Windows.Forms.Button()
        Me.SyntaxRtb1 = New infoparser.SyntaxRtb()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Button1
        '
        Me.Button1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button1.Location = New System.Drawing.Point(13, 12)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(341, 23)
        Me.Button1.TabIndex = 1
        Me.Button1.Text = "parse"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'SyntaxRtb1
        '
        Me.SyntaxRtb1.AcceptsTab = True
        Me.SyntaxRtb1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SyntaxRtb1.AutoCloseClips = True
        Me.SyntaxRtb1.AutoTaging = False
        Me.SyntaxRtb1.BackColor = System.Drawing.Color.White
        Me.SyntaxRtb1.DetectUrls = True
        Me.SyntaxRtb1.EnableAutoDragDrop = True
        Me.SyntaxRtb1.Font = New System.Drawing.Font("Consolas", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SyntaxRtb1.ForeColor = System.Drawing.Color.Black
        Me.SyntaxRtb1.LineNumbers = False
        Me.SyntaxRtb1.Location = New System.Drawing.Point(13, 41)
        Me.SyntaxRtb1.Name = "SyntaxRtb1"
        Me.SyntaxRtb1.Size = New System.Drawing.Size(561, 519)
        Me.SyntaxRtb1.SyntaxColoring = True
        Me.SyntaxRtb1.TabIndex = 2
        Me.SyntaxRtb1.Text = resources.GetString("SyntaxRtb1.Text")
        Me.SyntaxRtb1.ToolTips = False
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(361, 12)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(213, 23)
        Me.Button2.TabIndex = 3
        Me.Button2.Text = "vb-version"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(586, 572)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.SyntaxRtb1)
        Me.Controls.Add(Me.Button1)
        Me.Name = "Form1"
        Me.Text = "Form1"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents SyntaxRtb1 As infoparser.SyntaxRtb
    Friend WithEvents Button2 As System.Windows.Forms.Button

End Class
