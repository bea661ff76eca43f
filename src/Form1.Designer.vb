<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.PB_Output = New System.Windows.Forms.PictureBox
        Me.FBD1 = New System.Windows.Forms.FolderBrowserDialog
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.B_Clear = New System.Windows.Forms.Button
        Me.B_Delete = New System.Windows.Forms.Button
        Me.B_Insert = New System.Windows.Forms.Button
        Me.C_ReadType = New System.Windows.Forms.ComboBox
        Me.LB_FilePath = New System.Windows.Forms.ListBox
        Me.B_Browse = New System.Windows.Forms.Button
        Me.T_FilePath = New System.Windows.Forms.TextBox
        Me.PB_Input = New System.Windows.Forms.PictureBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.T_Zoom = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.T_Space = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.B_Word_Color = New System.Windows.Forms.Button
        Me.B_Word_Font = New System.Windows.Forms.Button
        Me.T_Word = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.C_SaveType = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.T_Ver = New System.Windows.Forms.TextBox
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.B_About = New System.Windows.Forms.Button
        Me.B_Clean = New System.Windows.Forms.Button
        Me.B_Exit = New System.Windows.Forms.Button
        Me.B_Make = New System.Windows.Forms.Button
        Me.FD1 = New System.Windows.Forms.FontDialog
        Me.CD1 = New System.Windows.Forms.ColorDialog
        Me.PB1 = New System.Windows.Forms.ProgressBar
        Me.PB2 = New System.Windows.Forms.ProgressBar
        Me.OFD1 = New System.Windows.Forms.OpenFileDialog
        CType(Me.PB_Output, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.PB_Input, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.SuspendLayout()
        '
        'PB_Output
        '
        Me.PB_Output.Location = New System.Drawing.Point(273, 423)
        Me.PB_Output.Name = "PB_Output"
        Me.PB_Output.Size = New System.Drawing.Size(100, 50)
        Me.PB_Output.TabIndex = 1
        Me.PB_Output.TabStop = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.B_Clear)
        Me.GroupBox1.Controls.Add(Me.B_Delete)
        Me.GroupBox1.Controls.Add(Me.B_Insert)
        Me.GroupBox1.Controls.Add(Me.C_ReadType)
        Me.GroupBox1.Controls.Add(Me.LB_FilePath)
        Me.GroupBox1.Controls.Add(Me.B_Browse)
        Me.GroupBox1.Controls.Add(Me.T_FilePath)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(481, 187)
        Me.GroupBox1.TabIndex = 9
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "文件源设置"
        '
        'B_Clear
        '
        Me.B_Clear.Location = New System.Drawing.Point(409, 140)
        Me.B_Clear.Name = "B_Clear"
        Me.B_Clear.Size = New System.Drawing.Size(60, 23)
        Me.B_Clear.TabIndex = 15
        Me.B_Clear.TabStop = False
        Me.B_Clear.Text = "清空"
        Me.B_Clear.UseVisualStyleBackColor = True
        '
        'B_Delete
        '
        Me.B_Delete.Location = New System.Drawing.Point(409, 100)
        Me.B_Delete.Name = "B_Delete"
        Me.B_Delete.Size = New System.Drawing.Size(60, 23)
        Me.B_Delete.TabIndex = 14
        Me.B_Delete.TabStop = False
        Me.B_Delete.Text = "删除"
        Me.B_Delete.UseVisualStyleBackColor = True
        '
        'B_Insert
        '
        Me.B_Insert.Location = New System.Drawing.Point(409, 59)
        Me.B_Insert.Name = "B_Insert"
        Me.B_Insert.Size = New System.Drawing.Size(60, 23)
        Me.B_Insert.TabIndex = 13
        Me.B_Insert.TabStop = False
        Me.B_Insert.Text = "插入"
        Me.B_Insert.UseVisualStyleBackColor = True
        '
        'C_ReadType
        '
        Me.C_ReadType.FormattingEnabled = True
        Me.C_ReadType.Location = New System.Drawing.Point(406, 20)
        Me.C_ReadType.Name = "C_ReadType"
        Me.C_ReadType.Size = New System.Drawing.Size(60, 20)
        Me.C_ReadType.TabIndex = 12
        '
        'LB_FilePath
        '
        Me.LB_FilePath.FormattingEnabled = True
        Me.LB_FilePath.HorizontalScrollbar = True
        Me.LB_FilePath.ItemHeight = 12
        Me.LB_FilePath.Location = New System.Drawing.Point(13, 49)
        Me.LB_FilePath.Name = "LB_FilePath"
        Me.LB_FilePath.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.LB_FilePath.Size = New System.Drawing.Size(387, 124)
        Me.LB_FilePath.Sorted = True
        Me.LB_FilePath.TabIndex = 9
        Me.LB_FilePath.TabStop = False
        '
        'B_Browse
        '
        Me.B_Browse.Location = New System.Drawing.Point(345, 18)
        Me.B_Browse.Name = "B_Browse"
        Me.B_Browse.Size = New System.Drawing.Size(55, 23)
        Me.B_Browse.TabIndex = 8
        Me.B_Browse.TabStop = False
        Me.B_Browse.Text = "浏览"
        Me.B_Browse.UseVisualStyleBackColor = True
        '
        'T_FilePath
        '
        Me.T_FilePath.BackColor = System.Drawing.Color.White
        Me.T_FilePath.ForeColor = System.Drawing.SystemColors.WindowText
        Me.T_FilePath.Location = New System.Drawing.Point(13, 20)
        Me.T_FilePath.Name = "T_FilePath"
        Me.T_FilePath.ReadOnly = True
        Me.T_FilePath.Size = New System.Drawing.Size(326, 21)
        Me.T_FilePath.TabIndex = 7
        Me.T_FilePath.TabStop = False
        '
        'PB_Input
        '
        Me.PB_Input.Location = New System.Drawing.Point(119, 423)
        Me.PB_Input.Name = "PB_Input"
        Me.PB_Input.Size = New System.Drawing.Size(100, 50)
        Me.PB_Input.TabIndex = 11
        Me.PB_Input.TabStop = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.T_Zoom)
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Controls.Add(Me.T_Space)
        Me.GroupBox3.Controls.Add(Me.Label6)
        Me.GroupBox3.Controls.Add(Me.B_Word_Color)
        Me.GroupBox3.Controls.Add(Me.B_Word_Font)
        Me.GroupBox3.Controls.Add(Me.T_Word)
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.Controls.Add(Me.C_SaveType)
        Me.GroupBox3.Controls.Add(Me.Label4)
        Me.GroupBox3.Controls.Add(Me.Label2)
        Me.GroupBox3.Controls.Add(Me.T_Ver)
        Me.GroupBox3.Location = New System.Drawing.Point(12, 205)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(481, 91)
        Me.GroupBox3.TabIndex = 12
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "合并设置"
        '
        'T_Zoom
        '
        Me.T_Zoom.Location = New System.Drawing.Point(298, 18)
        Me.T_Zoom.Name = "T_Zoom"
        Me.T_Zoom.Size = New System.Drawing.Size(49, 21)
        Me.T_Zoom.TabIndex = 23
        Me.T_Zoom.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(239, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 12)
        Me.Label1.TabIndex = 22
        Me.Label1.Text = "缩放比例"
        '
        'T_Space
        '
        Me.T_Space.Location = New System.Drawing.Point(184, 19)
        Me.T_Space.Name = "T_Space"
        Me.T_Space.Size = New System.Drawing.Size(49, 21)
        Me.T_Space.TabIndex = 21
        Me.T_Space.TabStop = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(125, 22)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(53, 12)
        Me.Label6.TabIndex = 20
        Me.Label6.Text = "图片间隔"
        '
        'B_Word_Color
        '
        Me.B_Word_Color.Location = New System.Drawing.Point(408, 53)
        Me.B_Word_Color.Name = "B_Word_Color"
        Me.B_Word_Color.Size = New System.Drawing.Size(67, 23)
        Me.B_Word_Color.TabIndex = 19
        Me.B_Word_Color.TabStop = False
        Me.B_Word_Color.Text = "水印颜色"
        Me.B_Word_Color.UseVisualStyleBackColor = True
        '
        'B_Word_Font
        '
        Me.B_Word_Font.Location = New System.Drawing.Point(335, 53)
        Me.B_Word_Font.Name = "B_Word_Font"
        Me.B_Word_Font.Size = New System.Drawing.Size(67, 23)
        Me.B_Word_Font.TabIndex = 18
        Me.B_Word_Font.TabStop = False
        Me.B_Word_Font.Text = "水印字体"
        Me.B_Word_Font.UseVisualStyleBackColor = True
        '
        'T_Word
        '
        Me.T_Word.Location = New System.Drawing.Point(70, 55)
        Me.T_Word.Name = "T_Word"
        Me.T_Word.Size = New System.Drawing.Size(259, 21)
        Me.T_Word.TabIndex = 17
        Me.T_Word.TabStop = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(11, 58)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(53, 12)
        Me.Label5.TabIndex = 16
        Me.Label5.Text = "图片水印"
        '
        'C_SaveType
        '
        Me.C_SaveType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.C_SaveType.FormattingEnabled = True
        Me.C_SaveType.Location = New System.Drawing.Point(412, 19)
        Me.C_SaveType.Name = "C_SaveType"
        Me.C_SaveType.Size = New System.Drawing.Size(60, 20)
        Me.C_SaveType.TabIndex = 15
        Me.C_SaveType.TabStop = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(353, 22)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(53, 12)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "保存类型"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(11, 22)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(53, 12)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "图片列数"
        '
        'T_Ver
        '
        Me.T_Ver.Location = New System.Drawing.Point(70, 18)
        Me.T_Ver.Name = "T_Ver"
        Me.T_Ver.Size = New System.Drawing.Size(49, 21)
        Me.T_Ver.TabIndex = 0
        Me.T_Ver.TabStop = False
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.B_About)
        Me.GroupBox4.Controls.Add(Me.B_Clean)
        Me.GroupBox4.Controls.Add(Me.B_Exit)
        Me.GroupBox4.Controls.Add(Me.B_Make)
        Me.GroupBox4.Location = New System.Drawing.Point(12, 302)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(481, 56)
        Me.GroupBox4.TabIndex = 13
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "软件控制"
        '
        'B_About
        '
        Me.B_About.Location = New System.Drawing.Point(256, 20)
        Me.B_About.Name = "B_About"
        Me.B_About.Size = New System.Drawing.Size(75, 23)
        Me.B_About.TabIndex = 11
        Me.B_About.TabStop = False
        Me.B_About.Text = "关于"
        Me.B_About.UseVisualStyleBackColor = True
        '
        'B_Clean
        '
        Me.B_Clean.Location = New System.Drawing.Point(150, 20)
        Me.B_Clean.Name = "B_Clean"
        Me.B_Clean.Size = New System.Drawing.Size(75, 23)
        Me.B_Clean.TabIndex = 11
        Me.B_Clean.TabStop = False
        Me.B_Clean.Text = "清空"
        Me.B_Clean.UseVisualStyleBackColor = True
        '
        'B_Exit
        '
        Me.B_Exit.Location = New System.Drawing.Point(362, 20)
        Me.B_Exit.Name = "B_Exit"
        Me.B_Exit.Size = New System.Drawing.Size(75, 23)
        Me.B_Exit.TabIndex = 10
        Me.B_Exit.TabStop = False
        Me.B_Exit.Text = "退出"
        Me.B_Exit.UseVisualStyleBackColor = True
        '
        'B_Make
        '
        Me.B_Make.Location = New System.Drawing.Point(44, 20)
        Me.B_Make.Name = "B_Make"
        Me.B_Make.Size = New System.Drawing.Size(75, 23)
        Me.B_Make.TabIndex = 9
        Me.B_Make.TabStop = False
        Me.B_Make.Text = "开始"
        Me.B_Make.UseVisualStyleBackColor = True
        '
        'PB1
        '
        Me.PB1.ForeColor = System.Drawing.Color.Blue
        Me.PB1.Location = New System.Drawing.Point(12, 366)
        Me.PB1.Name = "PB1"
        Me.PB1.Size = New System.Drawing.Size(481, 10)
        Me.PB1.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.PB1.TabIndex = 15
        '
        'PB2
        '
        Me.PB2.ForeColor = System.Drawing.Color.Green
        Me.PB2.Location = New System.Drawing.Point(12, 383)
        Me.PB2.Name = "PB2"
        Me.PB2.Size = New System.Drawing.Size(481, 10)
        Me.PB2.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.PB2.TabIndex = 16
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(504, 403)
        Me.Controls.Add(Me.PB2)
        Me.Controls.Add(Me.PB1)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.PB_Input)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.PB_Output)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "批量图片合并器 完美版 v0.1.2 By QQ:100000000"
        CType(Me.PB_Output, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.PB_Input, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PB_Output As System.Windows.Forms.PictureBox
    Friend WithEvents FBD1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents LB_FilePath As System.Windows.Forms.ListBox
    Friend WithEvents B_Browse As System.Windows.Forms.Button
    Friend WithEvents T_FilePath As System.Windows.Forms.TextBox
    Friend WithEvents PB_Input As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents T_Ver As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents B_Exit As System.Windows.Forms.Button
    Friend WithEvents B_Make As System.Windows.Forms.Button
    Friend WithEvents B_Clean As System.Windows.Forms.Button
    Friend WithEvents C_SaveType As System.Windows.Forms.ComboBox
    Friend WithEvents C_ReadType As System.Windows.Forms.ComboBox
    Friend WithEvents T_Word As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents B_Word_Font As System.Windows.Forms.Button
    Friend WithEvents FD1 As System.Windows.Forms.FontDialog
    Friend WithEvents B_Word_Color As System.Windows.Forms.Button
    Friend WithEvents CD1 As System.Windows.Forms.ColorDialog
    Friend WithEvents B_About As System.Windows.Forms.Button
    Friend WithEvents PB1 As System.Windows.Forms.ProgressBar
    Friend WithEvents T_Space As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents PB2 As System.Windows.Forms.ProgressBar
    Friend WithEvents T_Zoom As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents B_Clear As System.Windows.Forms.Button
    Friend WithEvents B_Delete As System.Windows.Forms.Button
    Friend WithEvents B_Insert As System.Windows.Forms.Button
    Friend WithEvents OFD1 As System.Windows.Forms.OpenFileDialog

End Class
