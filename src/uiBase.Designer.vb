<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class uiBase
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.tbtnLoad = New System.Windows.Forms.ToolStripButton
        Me.tbtnFirst = New System.Windows.Forms.ToolStripButton
        Me.tbtnPrev = New System.Windows.Forms.ToolStripButton
        Me.tbtnNext = New System.Windows.Forms.ToolStripButton
        Me.tbtnLast = New System.Windows.Forms.ToolStripButton
        Me.tbl_MstSetting = New System.Data.DataTable
        Me.tbl_MstSettingProgram = New System.Data.DataTable
        Me.ToolStrip1.SuspendLayout()
        CType(Me.tbl_MstSetting, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tbl_MstSettingProgram, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tbtnLoad, Me.tbtnFirst, Me.tbtnPrev, Me.tbtnNext, Me.tbtnLast})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(753, 25)
        Me.ToolStrip1.TabIndex = 0
        '
        'tbtnLoad
        '
        Me.tbtnLoad.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tbtnLoad.Name = "tbtnLoad"
        Me.tbtnLoad.Text = "Load"
        '
        'tbtnFirst
        '
        Me.tbtnFirst.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tbtnFirst.Name = "tbtnFirst"
        Me.tbtnFirst.Text = "First"
        '
        'tbtnPrev
        '
        Me.tbtnPrev.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tbtnPrev.Name = "tbtnPrev"
        Me.tbtnPrev.Text = "Prev"
        '
        'tbtnNext
        '
        Me.tbtnNext.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tbtnNext.Name = "tbtnNext"
        Me.tbtnNext.Text = "Next"
        '
        'tbtnLast
        '
        Me.tbtnLast.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tbtnLast.Name = "tbtnLast"
        Me.tbtnLast.Text = "Last"
        '
        'uiBase
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.ToolStrip1)
        Me.Name = "uiBase"
        Me.Size = New System.Drawing.Size(753, 564)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.tbl_MstSetting, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tbl_MstSettingProgram, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents tbtnLoad As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbtnFirst As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbtnPrev As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbtnNext As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbtnLast As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbl_MstSetting As System.Data.DataTable
    Friend WithEvents tbl_MstSettingProgram As System.Data.DataTable

End Class
