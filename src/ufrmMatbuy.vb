Imports System.Data.OleDb

''' <summary>
''' Form for keeping, for each node chosen in the tvData tree, a list of employees. The list is
''' stored as tbsysplanyh rows keyed by bh (the node's id) and gh (the employee number). It is shown
''' in ListView1 with the number in column 1 and the name in column 2.
''' </summary>
Public Class ufrmMatbuy
   Inherits ufrmCommon
    Sub New()
        Me.InitializeComponent() '调用设计器生成的Public sub New()
    End Sub
    ''' <summary>
    ''' Deletes the one tbsysplanyh row that pairs category strBH with employee strEmpno; a blank
    ''' employee number shows a message and deletes nothing.
    ''' </summary>
    Private Sub delRepInfo(ByVal strBH As String, ByVal strEmpno As String)
        If strEmpno.Trim <> "" Then
            Dim strSql As String = "delete from tbsysplanyh where (gh=" + AddYh(strEmpno, 3) + ") and (bh=" + strBH.Trim + ")"
            ExecSQL(strSql, False, Nothing, True, Nothing)
        Else
            MsgBox(readValue("不可知错误", ShowTyp))
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' Treats strGH as either an employee number or an exact name and searches employees outside
    ''' the 'away' department; if several rows match, the loop keeps the last one read. The employee
    ''' is stored and listed only when one was found and the number is not already in lvYH, so
    ''' pressing Enter twice on the same entry adds nothing.
    ''' </summary>
    Private Sub addEmp(ByVal strGH As String, ByVal lvYH As ListView, ByVal strID As String)
        Dim flag As Boolean = False
        Dim i As Integer
        Dim item As ListViewItem
        Dim empno As String = ""
        Dim empnam As String = ""
        ExecSQL("select 工號,員工姓名 from employees where (部門<>N'away') and ((工號=N" + AddYh(strGH, 3) + ") or (員工姓名=N" + AddYh(strGH, 3) + "))", True, pubRead1, True, Nothing)
        While pubRead1.Read
            empno = readValue(pubRead1.GetValue(0), "")
            empnam = readValue(pubRead1.GetValue(1), "")
        End While
        ' Compares against column 1 because both this method and getEmp put the employee number
        ' there.
        For i = 0 To lvYH.Items.Count - 1
            If (lvYH.Items(i).SubItems(1).Text.Trim = empno) Then flag = True
        Next
        If (Not flag) And (empno <> "") Then
            ' The leading "0" keeps the bh value a valid number even when strID is empty; an id of
            ' 12 becomes 012, which is still 12.
            ExecSQL("insert into tbsysplanyh (bh,gh,xm,findnam) values(0" + strID.Trim + ",N" + AddYh(empno, 3) + ",N" + AddYh(empnam, 3) + ",N'')", False, Nothing, True, Nothing)
            ' The label is the count before adding plus one, so rows read 1, 2, 3…; labels are not
            ' renumbered after deletions.
            item = lvYH.Items.Add((lvYH.Items.Count + 1).ToString)
            item.SubItems.Add(empno)
            item.SubItems.Add(empnam)
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds lvYH from nothing for category strID, sorted by employee number and numbered from
    ''' 1.
    ''' </summary>
    Private Sub getEmp(ByVal strID As String, ByVal lvYH As ListView)
        lvYH.Items.Clear()
        ExecSQL("select gh,xm from tbsysplanyh where (bh=0" + strID + ") order by gh", True, pubRead1, True, Nothing)
        Dim item As ListViewItem
        While pubRead1.Read
            item = lvYH.Items.Add((lvYH.Items.Count + 1).ToString.Trim)
            item.SubItems.Add(readValue(pubRead1.GetValue(0), ""))
            item.SubItems.Add(readValue(pubRead1.GetValue(1), ""))
        End While
    End Sub

    ''' <summary>
    ''' Loads the tree from vclasses when the form first appears and expands the top node only if
    ''' any nodes were read.
    ''' </summary>
    Private Sub ufrmMatbuy_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        showCursor(Me)
        tvData.Nodes.Clear()
        ReadNode(tvData.Nodes, 0, "vclasses", "")
        If tvData.GetNodeCount(True) > 0 Then
            ReadChild(tvData.Nodes, 0, "vclasses")
            tvData.TopNode.Expand()
        End If
        closeAll(Me)
    End Sub

    Private Sub TextBox16_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Dim strID As String
        If tvData.SelectedNode IsNot Nothing Then
            strID = readValue(ParseBH(tvData.SelectedNode.Tag, True), "")
        Else
            strID = "0"
            MsgBox(readValue("请先选择物品分类", ShowTyp))
            Exit Sub
        End If
        If e.KeyChar = ChrW(Keys.Enter) Then
            addEmp(txtGH.Text, ListView1, strID)
            txtGH.SelectAll()
            txtGH.Focus()
        End If
    End Sub

    ''' <summary>
    ''' After confirmation, deletes the stored row of every listed employee for the selected
    ''' category, then empties the view; the view is cleared after the loop because the loop reads
    ''' its items.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim strID As String
        If tvData.SelectedNode IsNot Nothing Then
            strID = readValue(ParseBH(tvData.SelectedNode.Tag, True), "")
        Else
            strID = "0"
            MsgBox(readValue("请先选择物品分类", ShowTyp))
            Exit Sub
        End If
        If MsgBox(readValue("此操作将不可恢复的清空用户列表，确定清空吗？", ShowTyp), MsgBoxStyle.YesNo, readValue("提醒", ShowTyp)) = MsgBoxResult.No Then
            Exit Sub
        End If
        Dim i As Short
        For i = 0 To ListView1.Items.Count - 1
            delRepInfo(strID, ListView1.Items.Item(i).SubItems(1).Text.Trim)
        Next
        ListView1.Items.Clear()
    End Sub

    ''' <summary>
    ''' Removes checked employees from the database first, then from the view.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim strID As String
        If tvData.SelectedNode IsNot Nothing Then
            strID = readValue(ParseBH(tvData.SelectedNode.Tag, True), "")
        Else
            strID = "0"
            MsgBox(readValue("请先选择物品分类", ShowTyp))
            Exit Sub
        End If
        If MsgBox(readValue("此操作将不可恢复的删除所有已选中的用户，确定删除吗？", ShowTyp), MsgBoxStyle.YesNo, readValue("提醒", ShowTyp)) = MsgBoxResult.No Then
            Exit Sub
        End If

        Dim i As Short
        For i = 0 To ListView1.Items.Count - 1
            If ListView1.Items.Item(i).Checked Then
                delRepInfo(strID, ListView1.Items.Item(i).SubItems(1).Text.Trim)
            End If
        Next
' Removing an item shifts later indexes and shrinks Count, so the scan restarts from index 0 after
' each removal. Example: with items 1 and 2 checked, the first pass removes item 1, the old item 2
' becomes item 1 and is removed on the next pass, and a final pass finds none checked.
A:
        For i = 0 To ListView1.Items.Count - 1
            If ListView1.Items.Item(i).Checked Then
                ListView1.Items.Item(i).Remove()
                GoTo A
            End If
        Next
    End Sub

    ''' <summary>
    ''' Opens a lookup of employees whose names match the text box. The chosen rows come back in
    ''' pubTempHash2, which is cleared first so earlier picks are not added again. Each pick's
    ''' number is written into the box and passed to addEmp, so the box ends up showing the last
    ''' one.
    ''' </summary>
    Private Sub txtGH_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGH.DoubleClick
        Dim strID As String
        If tvData.SelectedNode IsNot Nothing Then
            strID = readValue(ParseBH(tvData.SelectedNode.Tag, True), "")
        Else
            strID = "0"
            MsgBox(readValue("请先选择物品分类", ShowTyp))
            Exit Sub
        End If
        Dim frm As New ufrmShowtip
        Dim i As Integer
        Dim dr As DataGridViewRow
        frm.thisCheck = True
        frm.thisImport = True
        frm.thisCondition = True
        frm.thisFilter = ""

        frm("員工編號,部門,員工姓名,籍貫,職務", "(部門<>'away') and (員工姓名 like N" + FormatLike(CType(sender, TextBox).Text.Trim, 3) + ")", "order by 員工姓名") = "employees"

        frm.Tag = Tag
        pubTempHash2.Clear()
        frm.ShowDialog()
        For i = 1 To pubTempHash2.Count
            dr = pubTempHash2.Item(i)
            CType(sender, TextBox).Text = dr.Cells("員工編號").Value.ToString
            addEmp(CType(sender, TextBox).Text, ListView1, strID)
        Next
        CType(sender, TextBox).SelectAll()
        CType(sender, TextBox).Focus()
    End Sub

    ''' <summary>
    ''' The node check runs before the Enter test, so with no node selected every key pressed in
    ''' txtGH shows the prompt.
    ''' </summary>
    Private Sub txtGH_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtGH.KeyPress
        Dim strID As String
        If tvData.SelectedNode IsNot Nothing Then
            strID = readValue(ParseBH(tvData.SelectedNode.Tag, True), "")
        Else
            strID = "0"
            MsgBox(readValue("请先选择物品分类", ShowTyp))
            Exit Sub
        End If
        If e.KeyChar = ChrW(Keys.Enter) Then
            addEmp(CType(sender, TextBox).Text, ListView1, strID)
            txtGH.SelectAll()
            txtGH.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Reloads the list whenever the selection changes; with no node selected, id "0" is used.
    ''' </summary>
    Private Sub tvData_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvData.AfterSelect
        Dim strID As String
        If tvData.SelectedNode IsNot Nothing Then
            strID = readValue(ParseBH(tvData.SelectedNode.Tag, True), "")
        Else
            strID = "0"
        End If
        getEmp(strID, ListView1)
    End Sub
End Class
