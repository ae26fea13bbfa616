'公用模块: 数据库连接与各窗体共用的过程
Public Module modPublic
    ''' <summary>
    ''' The single connection shared by every query. ExecSQL opens it on first use and leaves it
    ''' open, so each reader must be closed before the next command runs on it.
    ''' </summary>
    Public pubConn As New MySqlConnection(ConfigurationManager.ConnectionStrings("JalsaVio").ConnectionString)
    Public pubRead1 As MySqlDataReader
    ''' <summary>
    ''' ufrmShowtip only appends DataGridViewRow objects here and never clears it, so rows from an
    ''' earlier selection remain unless the caller removes them.
    ''' </summary>
    Public pubTempHash2 As New Collection '选择窗体(ufrmShowtip)选中的行, 从1开始
    Public ShowTyp As String = "" '显示信息时的缺省文字

    Public Sub Main()
        Application.Run(New ufrmMatbuy)
    End Sub

    '执行SQL; blnQuery为True时在myRead中返回打开的读取器. blnShowErr为True时出错只提示不抛出, pars为参数(可为Nothing)
    Public Function ExecSQL(ByVal strSql As String, ByVal blnQuery As Boolean, ByRef myRead As MySqlDataReader, ByVal blnShowErr As Boolean, ByVal pars() As MySqlParameter) As Boolean
        Try
            ' Callers pass pubRead1 itself as myRead, so the reader left open by the previous
            ' query is closed before it is replaced.
            If pubRead1 IsNot Nothing Then pubRead1.Close() '同一连接只能有一个打开的读取器
            If pubConn.State <> ConnectionState.Open Then pubConn.Open()
            Dim cmd As New MySqlCommand(strSql, pubConn)
            If pars IsNot Nothing Then cmd.Parameters.AddRange(pars)
            If blnQuery Then
                ' The reader stays open after return and is closed by the next ExecSQL call.
                myRead = cmd.ExecuteReader
            Else
                cmd.ExecuteNonQuery()
            End If
            Return True
        Catch ex As MySqlException When blnShowErr
            MsgBox(ex.Message, MsgBoxStyle.Critical)
            Return False
        End Try
    End Function

    '数据库值转为文字, 为空(NULL)时返回strDefault
    Public Function readValue(ByVal objValue As Object, ByVal strDefault As String) As String
        ' A NULL column arrives as DBNull, so readValue(dr("name"), "") turns a NULL name into "".
        If objValue Is Nothing OrElse IsDBNull(objValue) Then Return strDefault
        Return objValue.ToString
    End Function

    '加引号成为SQL字符串常量 (intTyp: 3 = SQL字符串)
    Public Function AddYh(ByVal strText As String, ByVal intTyp As Integer) As String
        ' Backslashes are doubled and single quotes become two quotes, so O'Brien becomes
        ' 'O''Brien'.
        Return "'" + strText.Replace("\", "\\").Replace("'", "''") + "'"
    End Function

    '任意位置包含strText的LIKE条件
    Public Function FormatLike(ByVal strText As String, ByVal intTyp As Integer) As String
        ' FormatLike("张") gives '%张%'. Any % or _ in strText is not escaped, so it still acts as a
        ' wildcard.
        Return AddYh("%" + strText + "%", intTyp)
    End Function

    Public Sub showCursor(ByVal frm As Form)
        frm.Cursor = Cursors.WaitCursor
    End Sub

    Public Sub closeAll(ByVal frm As Form)
        ' Restores the normal cursor that showCursor replaced.
        frm.Cursor = Cursors.Default
    End Sub

    '节点的Tag存放分类编号bh; blnNum为True时返回数值
    Public Function ParseBH(ByVal objTag As Object, ByVal blnNum As Boolean) As Object
        ' Val reads the leading number of the Tag text, so "12abc" gives 12 and non-numeric text
        ' gives 0.
        If blnNum Then Return Val(objTag)
        Return objTag
    End Function

    '把strTable中上级为intParent的分类加到nodes; strFilter为附加的条件(如 " and (...)")
    Public Sub ReadNode(ByVal nodes As TreeNodeCollection, ByVal intParent As Integer, ByVal strTable As String, ByVal strFilter As String)
        Dim dt As New DataTable
        ' Only parent is a parameter; strTable and strFilter are spliced into the SQL as given.
        ' The rows go into dt so the reader is fully read before ReadChild queries again.
        ExecSQL("select bh,name from " + strTable + " where (parent=@parent)" + strFilter + " order by bh", True, pubRead1, True, {New MySqlParameter("@parent", intParent)})
        dt.Load(pubRead1)
        For Each dr As DataRow In dt.Rows
            ' The node shows the name and keeps the raw bh in Tag, which ParseBH later turns back
            ' into the parent number.
            nodes.Add(readValue(dr("name"), "")).Tag = dr("bh")
        Next
    End Sub

    '从第intStart个节点起, 逐层读入nodes各节点的下级分类
    Public Sub ReadChild(ByVal nodes As TreeNodeCollection, ByVal intStart As Integer, ByVal strTable As String)
        ' Depth first: with classes 原料(1) and 包装(4) at the top, 原料 gets 钢材(2), which then gets
        ' 板材(3), before 包装 is read. intStart skips nodes whose children are already loaded.
        For i As Integer = intStart To nodes.Count - 1
            ReadNode(nodes(i).Nodes, ParseBH(nodes(i).Tag, True), strTable, "")
            ReadChild(nodes(i).Nodes, 0, strTable)
        Next
    End Sub
End Module
