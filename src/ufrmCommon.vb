'所有窗体的基类: 统一字体(宋体 10.5pt), 设计器中的尺寸按此字体布局
Public Class ufrmCommon
    Inherits System.Windows.Forms.Form
    Sub New()
        ' Scaling by font lets the designed layout follow the font set next.
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Font = New System.Drawing.Font("宋体", 10.5!)
    End Sub
End Class
