<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ufrmMatbuy
    Inherits JalsaVio.ufrmCommon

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ufrmMatbuy))
        Me.ListView6 = New System.Windows.Forms.ListView()
        Me.lvLimit = New System.Windows.Forms.ListView()
        Me.ListView8 = New System.Windows.Forms.ListView()
        Me.Label100 = New System.Windows.Forms.Label()
        Me.txtGH = New System.Windows.Forms.TextBox()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.col1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.col2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.col3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.tvData = New System.Windows.Forms.TreeView()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'ListView6
        '
        Me.ListView6.CheckBoxes = True
        Me.ListView6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListView6.Font = New System.Drawing.Font("宋体", 10.5!)
        Me.ListView6.ForeColor = System.Drawing.Color.Blue
        Me.ListView6.GridLines = True
        Me.ListView6.Location = New System.Drawing.Point(0, 0)
        Me.ListView6.Name = "ListView6"
        Me.ListView6.Size = New System.Drawing.Size(622, 204)
        Me.ListView6.TabIndex = 25
        Me.ListView6.UseCompatibleStateImageBehavior = False
        Me.ListView6.View = System.Windows.Forms.View.Details
        '
        'lvLimit
        '
        Me.lvLimit.CheckBoxes = True
        Me.lvLimit.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvLimit.Font = New System.Drawing.Font("宋体", 10.5!)
        Me.lvLimit.ForeColor = System.Drawing.Color.Blue
        Me.lvLimit.GridLines = True
        Me.lvLimit.Location = New System.Drawing.Point(0, 0)
        Me.lvLimit.Name = "lvLimit"
        Me.lvLimit.Size = New System.Drawing.Size(622, 204)
        Me.lvLimit.TabIndex = 25
        Me.lvLimit.UseCompatibleStateImageBehavior = False
        Me.lvLimit.View = System.Windows.Forms.View.Details
        '
        'ListView8
        '
        Me.ListView8.CheckBoxes = True
        Me.ListView8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListView8.Font = New System.Drawing.Font("宋体", 10.5!)
        Me.ListView8.ForeColor = System.Drawing.Color.Blue
        Me.ListView8.GridLines = True
        Me.ListView8.Location = New System.Drawing.Point(0, 0)
        Me.ListView8.Name = "ListView8"
        Me.ListView8.Size = New System.Drawing.Size(622, 204)
        Me.ListView8.TabIndex = 25
        Me.ListView8.UseCompatibleStateImageBehavior = False
        Me.ListView8.View = System.Windows.Forms.View.Details
        '
        'Label100
        '
        Me.Label100.AutoSize = True
        Me.Label100.Font = New System.Drawing.Font("宋体", 9.5!)
        Me.Label100.ForeColor = System.Drawing.Color.MediumVioletRed
        Me.Label100.Location = New System.Drawing.Point(216, 422)
        Me.Label100.Name = "Label100"
        Me.Label100.Size = New System.Drawing.Size(274, 13)
        Me.Label100.TabIndex = 176
        Me.Label100.Text = "计划制定者:即每一类物料的采购计划由谁制定"
        '
        'txtGH
        '
        Me.txtGH.Location = New System.Drawing.Point(491, 75)
        Me.txtGH.Name = "txtGH"
        Me.txtGH.Size = New System.Drawing.Size(111, 23)
        Me.txtGH.TabIndex = 166
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(492, 152)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(110, 25)
        Me.Button3.TabIndex = 164
        Me.Button3.Text = "删除选中"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(492, 124)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(110, 25)
        Me.Button2.TabIndex = 163
        Me.Button2.Text = "清空列表"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'ListView1
        '
        Me.ListView1.CheckBoxes = True
        Me.ListView1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.col1, Me.col2, Me.col3})
        Me.ListView1.FullRowSelect = True
        Me.ListView1.GridLines = True
        Me.ListView1.Location = New System.Drawing.Point(220, 31)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(265, 386)
        Me.ListView1.TabIndex = 162
        Me.ListView1.UseCompatibleStateImageBehavior = False
        Me.ListView1.View = System.Windows.Forms.View.Details
        '
        'col1
        '
        Me.col1.Text = "选"
        Me.col1.Width = 40
        '
        'col2
        '
        Me.col2.Text = "工号"
        Me.col2.Width = 80
        '
        'col3
        '
        Me.col3.Text = "姓名"
        Me.col3.Width = 120
        '
        'tvData
        '
        Me.tvData.HideSelection = False
        Me.tvData.Location = New System.Drawing.Point(12, 31)
        Me.tvData.Name = "tvData"
        Me.tvData.Size = New System.Drawing.Size(202, 386)
        Me.tvData.TabIndex = 177
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.Blue
        Me.Label1.Location = New System.Drawing.Point(15, 14)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(70, 14)
        Me.Label1.TabIndex = 178
        Me.Label1.Text = "物料类别:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.Blue
        Me.Label2.Location = New System.Drawing.Point(223, 14)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(84, 14)
        Me.Label2.TabIndex = 179
        Me.Label2.Text = "计划制定者:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.Blue
        Me.Label3.Location = New System.Drawing.Point(494, 57)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(70, 14)
        Me.Label3.TabIndex = 180
        Me.Label3.Text = "双击栏位:"
        '
        'ufrmMatbuy
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.ClientSize = New System.Drawing.Size(611, 443)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.tvData)
        Me.Controls.Add(Me.Label100)
        Me.Controls.Add(Me.txtGH)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.ListView1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ufrmMatbuy"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "[采购计划的制定者]"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ListView6 As System.Windows.Forms.ListView
    Friend WithEvents lvLimit As System.Windows.Forms.ListView
    Friend WithEvents ListView8 As System.Windows.Forms.ListView
    Friend WithEvents Label100 As System.Windows.Forms.Label
    Friend WithEvents txtGH As System.Windows.Forms.TextBox
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents col1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents col2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents col3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents tvData As System.Windows.Forms.TreeView
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
End Class
