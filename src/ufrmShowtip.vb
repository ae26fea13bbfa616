'选择窗体: 列出查询结果, 确定后把选中的行放入pubTempHash2
Public Class ufrmShowtip
    Inherits ufrmCommon
    ''' <summary>
    ''' The Item setter and btnOK read these flags and thisFilter, so set them before assigning
    ''' Item.
    ''' </summary>
    Public thisCheck As Boolean '以勾选栏选行
    Public thisImport As Boolean '确定时交回选中的行
    Public thisCondition As Boolean '使用传入的条件
    Public thisFilter As String = "" '不为空时进一步筛选
    Sub New()
        Me.InitializeComponent()
    End Sub

    '用法: frm(字段, 条件, 排序) = 表名
    Default Public WriteOnly Property Item(ByVal strFields As String, ByVal strCondition As String, ByVal strOrder As String) As String
        Set(ByVal strTable As String)
            ' (1=1) lets each optional clause be appended with " and ". strCondition and
            ' thisFilter are raw SQL text.
            Dim strWhere As String = "(1=1)"
            If thisCondition Then strWhere += " and " + strCondition
            If thisFilter <> "" Then strWhere += " and (" + thisFilter + ")"
            Dim dt As New DataTable
            ' Added before Load, so the check column comes first. Loaded rows get False because
            ' the reader has no such column.
            If thisCheck Then dt.Columns.Add("选", GetType(Boolean)).DefaultValue = False
            ' strOrder is appended as it is, so it must include "order by" itself.
            ExecSQL("select " + strFields + " from " + strTable + " where " + strWhere + " " + strOrder, True, pubRead1, True, Nothing)
            dt.Load(pubRead1)
            dgvData.DataSource = dt
        End Set
    End Property

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If thisImport Then
            For Each dr As DataGridViewRow In dgvData.Rows
                ' In check mode, ticked rows are returned; otherwise highlighted rows are. Either
                ' way they are added in grid order.
                If If(thisCheck, CBool(dr.Cells("选").Value), dr.Selected) Then pubTempHash2.Add(dr)
            Next
        End If
        ' OK and Cancel both just close the form, so the selection reaches the caller only through
        ' pubTempHash2.
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
End Class
