<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class uiRptPasalEmp
    Inherits uiRptBase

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
        Me.obj_jns_warning = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Button1 = New System.Windows.Forms.Button
        Me.obj_date_from = New System.Windows.Forms.DateTimePicker
        Me.obj_date_to = New System.Windows.Forms.DateTimePicker
        Me.Label3 = New System.Windows.Forms.Label
        CType(Me.tbl_MstSetting, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tbl_MstSettingProgram, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'obj_jns_warning
        '
        Me.obj_jns_warning.FormattingEnabled = True
        Me.obj_jns_warning.Items.AddRange(New Object() {"Pertama", "Kedua", "Ketiga"})
        Me.obj_jns_warning.Location = New System.Drawing.Point(407, 63)
        Me.obj_jns_warning.Name = "obj_jns_warning"
        Me.obj_jns_warning.Size = New System.Drawing.Size(147, 21)
        Me.obj_jns_warning.TabIndex = 27
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(290, 71)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(85, 13)
        Me.Label1.TabIndex = 28
        Me.Label1.Text = "Jenis Peringatan"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(15, 71)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(56, 13)
        Me.Label2.TabIndex = 30
        Me.Label2.Text = "Date From"
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button1.Location = New System.Drawing.Point(653, 28)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(97, 43)
        Me.Button1.TabIndex = 38
        Me.Button1.Text = "Export to *.CSV"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'obj_date_from
        '
        Me.obj_date_from.CustomFormat = "dd/MM/yyyy"
        Me.obj_date_from.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.obj_date_from.Location = New System.Drawing.Point(96, 67)
        Me.obj_date_from.Name = "obj_date_from"
        Me.obj_date_from.Size = New System.Drawing.Size(121, 20)
        Me.obj_date_from.TabIndex = 39
        '
        'obj_date_to
        '
        Me.obj_date_to.CustomFormat = "dd/MM/yyyy"
        Me.obj_date_to.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.obj_date_to.Location = New System.Drawing.Point(96, 93)
        Me.obj_date_to.Name = "obj_date_to"
        Me.obj_date_to.Size = New System.Drawing.Size(121, 20)
        Me.obj_date_to.TabIndex = 30
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(21, 97)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(46, 13)
        Me.Label3.TabIndex = 29
        Me.Label3.Text = "Date To"
        '
        'uiRptPasalEmp
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.obj_date_to)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.obj_date_from)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.obj_jns_warning)
        Me.Controls.Add(Me.Label1)
        Me.Name = "uiRptPasalEmp"
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.obj_jns_warning, 0)
        Me.Controls.SetChildIndex(Me.Label2, 0)
        Me.Controls.SetChildIndex(Me.Button1, 0)
        Me.Controls.SetChildIndex(Me.obj_date_from, 0)
        Me.Controls.SetChildIndex(Me.Label3, 0)
        Me.Controls.SetChildIndex(Me.obj_date_to, 0)
        CType(Me.tbl_MstSetting, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tbl_MstSettingProgram, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents obj_jns_warning As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents obj_date_from As System.Windows.Forms.DateTimePicker
    Friend WithEvents obj_date_to As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label3 As System.Windows.Forms.Label
End Class
