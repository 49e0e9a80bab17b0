<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FindWind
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
        Me.findtext = New System.Windows.Forms.TextBox()
        Me.helpgrid = New System.Windows.Forms.DataGridView()
        Me.okbutton = New System.Windows.Forms.Button()
        Me.cancbutton = New System.Windows.Forms.Button()
        CType(Me.helpgrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'findtext
        '
        Me.findtext.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.findtext.Location = New System.Drawing.Point(12, 12)
        Me.findtext.Name = "findtext"
        Me.findtext.Size = New System.Drawing.Size(560, 20)
        Me.findtext.TabIndex = 0
        '
        'helpgrid
        '
        Me.helpgrid.AllowUserToAddRows = False
        Me.helpgrid.AllowUserToDeleteRows = False
        Me.helpgrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.helpgrid.Location = New System.Drawing.Point(12, 38)
        Me.helpgrid.MultiSelect = False
        Me.helpgrid.Name = "helpgrid"
        Me.helpgrid.ReadOnly = True
        Me.helpgrid.RowHeadersVisible = False
        Me.helpgrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.helpgrid.Size = New System.Drawing.Size(560, 282)
        Me.helpgrid.TabIndex = 1
        '
        'okbutton
        '
        Me.okbutton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.okbutton.Location = New System.Drawing.Point(416, 328)
        Me.okbutton.Name = "okbutton"
        Me.okbutton.Size = New System.Drawing.Size(75, 23)
        Me.okbutton.TabIndex = 2
        Me.okbutton.Text = "OK"
        '
        'cancbutton
        '
        Me.cancbutton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cancbutton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cancbutton.Location = New System.Drawing.Point(497, 328)
        Me.cancbutton.Name = "cancbutton"
        Me.cancbutton.Size = New System.Drawing.Size(75, 23)
        Me.cancbutton.TabIndex = 3
        Me.cancbutton.Text = "Cancel"
        '
        'FindWind
        '
        Me.AcceptButton = Me.okbutton
        Me.CancelButton = Me.cancbutton
        Me.ClientSize = New System.Drawing.Size(584, 361)
        Me.Controls.Add(Me.findtext)
        Me.Controls.Add(Me.helpgrid)
        Me.Controls.Add(Me.okbutton)
        Me.Controls.Add(Me.cancbutton)
        Me.Name = "FindWind"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        CType(Me.helpgrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents findtext As System.Windows.Forms.TextBox
    Friend WithEvents helpgrid As System.Windows.Forms.DataGridView
    Friend WithEvents okbutton As System.Windows.Forms.Button
    Friend WithEvents cancbutton As System.Windows.Forms.Button
End Class
