<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FindItems
    Inherits MIVAVEX.FindWind

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.finditemcode = New System.Windows.Forms.TextBox()
        Me.brancode = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'findtext
        '
        Me.findtext.Visible = False
        '
        'finditemcode
        '
        Me.finditemcode.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.finditemcode.Location = New System.Drawing.Point(12, 12)
        Me.finditemcode.Name = "finditemcode"
        Me.finditemcode.Size = New System.Drawing.Size(494, 20)
        Me.finditemcode.TabIndex = 0
        '
        'brancode
        '
        Me.brancode.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.brancode.Location = New System.Drawing.Point(512, 12)
        Me.brancode.Name = "brancode"
        Me.brancode.Size = New System.Drawing.Size(60, 20)
        Me.brancode.TabIndex = 4
        '
        'FindItems
        '
        Me.Controls.Add(Me.finditemcode)
        Me.Controls.Add(Me.brancode)
        Me.Name = "FindItems"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents finditemcode As System.Windows.Forms.TextBox
    Friend WithEvents brancode As System.Windows.Forms.TextBox
End Class
