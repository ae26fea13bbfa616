'ufrmMatbuy 的各项作业: 通过窗体的事件和真实的数据库 (src/schema.sql)
Public Class ufrmMatbuyTests
    Implements IDisposable
    Private frm As ufrmMatbuy
    Private msgs As New List(Of String)
    ''' <summary>
    ''' A WinForms timer keeps ticking inside the message loop of a modal dialog, so it can answer
    ''' dialogs that block the code under test.
    ''' </summary>
    Private WithEvents tmr As New Timer With {.Interval = 100}
    Private pending As Action(Of Form)

    Sub New()
        ' Seed data: classes 1→2→3 and a root 4, an employee in the away department, a name with a
        ' quote, and names with 张 in different positions. Class 4 keeps a plan row so tests can
        ' show that only class 2 changes. blnShowErr is False, so a failed seed throws.
        ExecSQL("delete from vclasses; delete from employees; delete from tbsysplanyh;" +
                "insert into vclasses values (1,0,'原料'),(2,1,'钢材'),(3,2,'板材'),(4,0,'包装');" +
                "insert into employees (工號,員工姓名,部門) values ('A001','张三','采购'),('A002','李四','采购'),('A003','张五','away'),('A004','王张','仓库'),('A005','O''Brien','采购'),('A006','赵六','采购');" +
                "insert into tbsysplanyh values (2,'A002','李四',''),(2,'A006','赵六',''),(4,'A001','张三','')", False, Nothing, False, Nothing)
        frm = New ufrmMatbuy
        frm.Show()
        ' Lets the form's load handling run so the tree is filled before any test reads it.
        Application.DoEvents()
        tmr.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        tmr.Stop()
        frm.Close()
    End Sub

    '下一个模态窗口(MsgBox 或 ufrmShowtip)出现时交给 handler 回答; 未预料的窗口直接关闭
    Private Sub Answer(ByVal handler As Action(Of Form))
        ' Covers only the next window; tmr_Tick clears it once used.
        pending = handler
    End Sub

    Private Sub AnswerMsg(ByVal result As DialogResult)
        Answer(Sub(f)
                   ' Records the dialog's text from its non-public msgbox_text field. Setting
                   ' DialogResult then closes the modal dialog with that answer.
                   msgs.Add(f.GetType.GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f))
                   f.DialogResult = result
               End Sub)
    End Sub

    Private Sub tmr_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmr.Tick
        For Each f As Form In Application.OpenForms
            ' Any visible form other than frm counts as the dialog, and only one is handled per
            ' tick.
            If f IsNot frm AndAlso f.Visible Then
                Dim handler = pending
                pending = Nothing
                ' Stray windows are closed so they cannot block a test.
                If handler Is Nothing Then f.Close() Else handler(f)
                Exit Sub
            End If
        Next
    End Sub

    Private Function Ctl(Of T As Control)(ByVal name As String) As T
        ' Searches only frm's direct child controls by name.
        Return frm.Controls(name)
    End Function

    Private Sub Raise(ByVal c As Control, ByVal method As String, ByVal e As EventArgs)
        ' Calls Control's protected On… method by reflection, so the event fires as if the user
        ' had acted.
        GetType(Control).GetMethod(method, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(c, {e})
    End Sub

    Private Sub SelectSteel()
        Dim tv = Ctl(Of TreeView)("tvData")
        ' The first child of 原料 is 钢材, so the tests work on class 2.
        tv.SelectedNode = tv.Nodes(0).Nodes(0)
    End Sub

    Private Sub Enter(ByVal text As String)
        Ctl(Of TextBox)("txtGH").Text = text
        Raise(Ctl(Of TextBox)("txtGH"), "OnKeyPress", New KeyPressEventArgs(ChrW(Keys.Enter)))
    End Sub

    Private Function Listed() As String
        ' Each item becomes index:gh:name, for example 1:A002:李四.
        Return String.Join(",", Ctl(Of ListView)("ListView1").Items.Cast(Of ListViewItem).Select(Function(i) i.Text + ":" + i.SubItems(1).Text + ":" + i.SubItems(2).Text))
    End Function

    Private Function Saved() As String
        Dim gh As New List(Of String)
        ' Ordering by bh and then gh makes the text independent of insertion order.
        ExecSQL("select bh,gh,xm from tbsysplanyh order by bh,gh", True, pubRead1, False, Nothing)
        While pubRead1.Read
            gh.Add(pubRead1.GetValue(0).ToString + ":" + pubRead1.GetString(1) + ":" + pubRead1.GetString(2))
        End While
        Return String.Join(",", gh)
    End Function

    <Fact> Sub StartShowsClassTree()
        Dim tv = Ctl(Of TreeView)("tvData")
        Assert.Equal(2, tv.Nodes.Count)
        Assert.Equal("原料", tv.Nodes(0).Text)
        Assert.Equal("包装", tv.Nodes(1).Text)
        Assert.Equal("钢材", tv.Nodes(0).Nodes(0).Text)
        Assert.Equal("板材", tv.Nodes(0).Nodes(0).Nodes(0).Text)
        ' The first root starts expanded.
        Assert.True(tv.Nodes(0).IsExpanded)
    End Sub

    <Fact> Sub SelectListsPlanMakers()
        SelectSteel()
        Assert.Equal("1:A002:李四,2:A006:赵六", Listed())
    End Sub

    <Fact> Sub EnterAddsEmployeeByNumberOrName()
        SelectSteel()
        Enter("A001")
        Enter("王张")
        ' Both a number and a name are accepted, numbering continues at 3 and 4, and class 4 is
        ' untouched.
        Assert.Equal("1:A002:李四,2:A006:赵六,3:A001:张三,4:A004:王张", Listed())
        Assert.Equal("2:A001:张三,2:A002:李四,2:A004:王张,2:A006:赵六,4:A001:张三", Saved())
    End Sub

    <Fact> Sub EnterSkipsListedAwayAndUnknownAndQuotesNames()
        SelectSteel()
        Enter("A002")
        Enter("A003")
        Enter("X999")
        Enter("O'Brien")
        ' A002 is already listed, A003 is in the away department and X999 does not exist, so only
        ' O'Brien is added, with its quote stored intact.
        Assert.Equal("1:A002:李四,2:A006:赵六,3:A005:O'Brien", Listed())
        Assert.Equal("2:A002:李四,2:A005:O'Brien,2:A006:赵六,4:A001:张三", Saved())
    End Sub

    <Fact> Sub NoClassSelectedAsksForOneAndSavesNothing()
        ' Each answer is queued before the action, because the prompt blocks until the timer
        ' answers it.
        AnswerMsg(DialogResult.OK)
        Enter("A001")
        AnswerMsg(DialogResult.OK)
        Raise(Ctl(Of TextBox)("txtGH"), "OnDoubleClick", EventArgs.Empty)
        Assert.Equal({"请先选择物品分类", "请先选择物品分类"}, msgs)
        Assert.Equal("2:A002:李四,2:A006:赵六,4:A001:张三", Saved())
    End Sub

    <Fact> Sub ClearListAsksThenEmptiesTheClass()
        SelectSteel()
        ' No keeps the list. Yes then removes class 2's rows only.
        AnswerMsg(DialogResult.No)
        Ctl(Of Button)("Button2").PerformClick()
        Assert.Equal("1:A002:李四,2:A006:赵六", Listed())
        AnswerMsg(DialogResult.Yes)
        Ctl(Of Button)("Button2").PerformClick()
        Assert.Equal("", Listed())
        Assert.Equal("4:A001:张三", Saved())
    End Sub

    <Fact> Sub DeleteCheckedRemovesOnlyThose()
        SelectSteel()
        Ctl(Of ListView)("ListView1").Items(0).Checked = True
        AnswerMsg(DialogResult.Yes)
        Ctl(Of Button)("Button3").PerformClick()
        ' A006 keeps index 2; the remaining items are not renumbered.
        Assert.Equal("2:A006:赵六", Listed())
        Assert.Equal("2:A006:赵六,4:A001:张三", Saved())
    End Sub

    <Fact> Sub DoubleClickPicksEmployeesFromList()
        Dim shown As New List(Of String)
        SelectSteel()
        Ctl(Of TextBox)("txtGH").Text = "张"
        ' Cancel returns nothing, so the list stays the same.
        Answer(Sub(f) CType(f.Controls("btnCancel"), Button).PerformClick())
        Raise(Ctl(Of TextBox)("txtGH"), "OnDoubleClick", EventArgs.Empty)
        Assert.Equal("1:A002:李四,2:A006:赵六", Listed())
        Ctl(Of TextBox)("txtGH").Text = "张"
        Answer(Sub(f)
                   For Each dr As DataGridViewRow In CType(f.Controls("dgvData"), DataGridView).Rows
                       shown.Add(dr.Cells("員工姓名").Value)
                       ' Only 张三 and 王张 are offered for "张". 张五, from the away department, is not,
                       ' and every offered row is ticked before OK.
                       dr.Cells("选").Value = True
                   Next
                   CType(f.Controls("btnOK"), Button).PerformClick()
               End Sub)
        Raise(Ctl(Of TextBox)("txtGH"), "OnDoubleClick", EventArgs.Empty)
        Assert.Equal({"张三", "王张"}, shown)
        Assert.Equal("1:A002:李四,2:A006:赵六,3:A001:张三,4:A004:王张", Listed())
        Assert.Equal("2:A001:张三,2:A002:李四,2:A004:王张,2:A006:赵六,4:A001:张三", Saved())
    End Sub
End Class
