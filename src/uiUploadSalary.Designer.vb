<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class uiUploadSalary
    Inherits uiBase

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
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.ftab_Upload = New System.Windows.Forms.TabPage
        Me.Label4 = New System.Windows.Forms.Label
        Me.Dgvupload = New System.Windows.Forms.DataGridView
        Me.Label3 = New System.Windows.Forms.Label
        Me.DgvSalary = New System.Windows.Forms.DataGridView
        Me.txt_component_id = New System.Windows.Forms.TextBox
        Me.lbl_record = New System.Windows.Forms.Label
        Me.btn_Upload = New System.Windows.Forms.Button
        Me.btn_browse = New System.Windows.Forms.Button
        Me.txt_file = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.btn_Select = New System.Windows.Forms.Button
        Me.txt_Component = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.BukaFile = New System.Windows.Forms.OpenFileDialog
        CType(Me.tbl_MstSetting, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tbl_MstSettingProgram, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.ftab_Upload.SuspendLayout()
        CType(Me.Dgvupload, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DgvSalary, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.ftab_Upload)
        Me.TabControl1.Location = New System.Drawing.Point(3, 28)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(751, 521)
        Me.TabControl1.TabIndex = 1
        '
        'ftab_Upload
        '
        Me.ftab_Upload.Controls.Add(Me.Label4)
        Me.ftab_Upload.Controls.Add(Me.Dgvupload)
        Me.ftab_Upload.Controls.Add(Me.Label3)
        Me.ftab_Upload.Controls.Add(Me.DgvSalary)
        Me.ftab_Upload.Controls.Add(Me.txt_component_id)
        Me.ftab_Upload.Controls.Add(Me.lbl_record)
        Me.ftab_Upload.Controls.Add(Me.btn_Upload)
        Me.ftab_Upload.Controls.Add(Me.btn_browse)
        Me.ftab_Upload.Controls.Add(Me.txt_file)
        Me.ftab_Upload.Controls.Add(Me.Label2)
        Me.ftab_Upload.Controls.Add(Me.btn_Select)
        Me.ftab_Upload.Controls.Add(Me.txt_Component)
        Me.ftab_Upload.Controls.Add(Me.Label1)
        Me.ftab_Upload.Location = New System.Drawing.Point(4, 22)
        Me.ftab_Upload.Name = "ftab_Upload"
        Me.ftab_Upload.Padding = New System.Windows.Forms.Padding(3)
        Me.ftab_Upload.Size = New System.Drawing.Size(743, 495)
        Me.ftab_Upload.TabIndex = 1
        Me.ftab_Upload.Text = "Upload"
        Me.ftab_Upload.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(349, 157)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(108, 13)
        Me.Label4.TabIndex = 12
        Me.Label4.Text = "Data tidak ditemukan"
        '
        'Dgvupload
        '
        Me.Dgvupload.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Dgvupload.Location = New System.Drawing.Point(346, 180)
        Me.Dgvupload.Name = "Dgvupload"
        Me.Dgvupload.Size = New System.Drawing.Size(269, 288)
        Me.Dgvupload.TabIndex = 11
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(83, 157)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(82, 13)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "Data ditemukan"
        '
        'DgvSalary
        '
        Me.DgvSalary.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DgvSalary.Location = New System.Drawing.Point(45, 180)
        Me.DgvSalary.Name = "DgvSalary"
        Me.DgvSalary.Size = New System.Drawing.Size(269, 288)
        Me.DgvSalary.TabIndex = 9
        '
        'txt_component_id
        '
        Me.txt_component_id.Location = New System.Drawing.Point(337, 39)
        Me.txt_component_id.Name = "txt_component_id"
        Me.txt_component_id.Size = New System.Drawing.Size(100, 20)
        Me.txt_component_id.TabIndex = 8
        '
        'lbl_record
        '
        Me.lbl_record.AutoSize = True
        Me.lbl_record.Location = New System.Drawing.Point(42, 141)
        Me.lbl_record.Name = "lbl_record"
        Me.lbl_record.Size = New System.Drawing.Size(0, 13)
        Me.lbl_record.TabIndex = 7
        '
        'btn_Upload
        '
        Me.btn_Upload.Location = New System.Drawing.Point(511, 78)
        Me.btn_Upload.Name = "btn_Upload"
        Me.btn_Upload.Size = New System.Drawing.Size(75, 76)
        Me.btn_Upload.TabIndex = 6
        Me.btn_Upload.Text = "Upload"
        Me.btn_Upload.UseVisualStyleBackColor = True
        '
        'btn_browse
        '
        Me.btn_browse.Location = New System.Drawing.Point(415, 105)
        Me.btn_browse.Name = "btn_browse"
        Me.btn_browse.Size = New System.Drawing.Size(75, 23)
        Me.btn_browse.TabIndex = 5
        Me.btn_browse.Text = "Browse"
        Me.btn_browse.UseVisualStyleBackColor = True
        '
        'txt_file
        '
        Me.txt_file.Location = New System.Drawing.Point(100, 105)
        Me.txt_file.Name = "txt_file"
        Me.txt_file.Size = New System.Drawing.Size(309, 20)
        Me.txt_file.TabIndex = 4
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(63, 80)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(281, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Pilih File yang akan di-upload (Format File *.csv)"
        '
        'btn_Select
        '
        Me.btn_Select.Location = New System.Drawing.Point(247, 36)
        Me.btn_Select.Name = "btn_Select"
        Me.btn_Select.Size = New System.Drawing.Size(75, 23)
        Me.btn_Select.TabIndex = 2
        Me.btn_Select.Text = "Select"
        Me.btn_Select.UseVisualStyleBackColor = True
        '
        'txt_Component
        '
        Me.txt_Component.BackColor = System.Drawing.Color.Gainsboro
        Me.txt_Component.Location = New System.Drawing.Point(100, 38)
        Me.txt_Component.Name = "txt_Component"
        Me.txt_Component.Size = New System.Drawing.Size(141, 20)
        Me.txt_Component.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(63, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(131, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Pilih Jenis Component"
        '
        'uiUploadSalary
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TabControl1)
        Me.Name = "uiUploadSalary"
        Me.Controls.SetChildIndex(Me.TabControl1, 0)
        CType(Me.tbl_MstSetting, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tbl_MstSettingProgram, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.ftab_Upload.ResumeLayout(False)
        Me.ftab_Upload.PerformLayout()
        CType(Me.Dgvupload, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DgvSalary, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents ftab_Upload As System.Windows.Forms.TabPage
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btn_Select As System.Windows.Forms.Button
    Friend WithEvents txt_Component As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lbl_record As System.Windows.Forms.Label
    Friend WithEvents btn_Upload As System.Windows.Forms.Button
    Friend WithEvents btn_browse As System.Windows.Forms.Button
    Friend WithEvents txt_file As System.Windows.Forms.TextBox
    Friend WithEvents txt_component_id As System.Windows.Forms.TextBox
    Friend WithEvents BukaFile As System.Windows.Forms.OpenFileDialog
    Friend WithEvents DgvSalary As System.Windows.Forms.DataGridView
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Dgvupload As System.Windows.Forms.DataGridView
    Friend WithEvents Label3 As System.Windows.Forms.Label
End Class
