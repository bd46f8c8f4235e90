''' <summary>
''' Modal picker that lets the user choose one string from a category list and hands it back to the
''' caller. Radio buttons choose the category, and each radio button's CheckedChanged handler, as
''' well as Load and 返回类型名, calls 列表, which clears ListBox1 and refills it from Amain.MyQj.类型串集.Get串
''' using a fixed set of indices for the checked category. Qsn is the shared result: 返回类型名 clears
''' it, shows the form with ShowDialog and returns it after the form closes. Enter or a click on an
''' item copies that item's text into Qsn and closes the form, while Escape closes it with Qsn
''' empty.
''' </summary>
Public Class FormGet棋手名
    Dim IsTick As Boolean
    Private Sub FormGet棋手名_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
    End Sub
    ''' <summary>
    ''' Result handed back by 返回类型名. It holds the text of the chosen item, or the empty string when
    ''' the dialog closes without a choice.
    ''' </summary>
    Dim Qsn As String = ""
    Dim Is排序 As Integer = -1
    ''' <summary>
    ''' Enter and Escape both end the dialog, and Up and Down step the selection by one. Closing
    ''' returns control to the ShowDialog call in 返回类型名.
    ''' </summary>
    Private Sub FormGet棋手名_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' With nothing selected, Enter is ignored and the dialog stays open, so Enter never
            ' returns an empty choice.
            If ListBox1.SelectedIndex = -1 Then
                Exit Sub
            End If
            ' Stores the item's display text, not its index or its Get串 number, so the caller gets
            ' the string itself.
            Qsn = ListBox1.Items(ListBox1.SelectedIndex)
            Close()
        End If
        If e.KeyCode = Keys.Escape Then
            ' Cleared explicitly so Escape always yields the empty string, even if an earlier step
            ' had set Qsn.
            Qsn = ""
            Close()
        End If
        ' Keeps the index within 0..Count-1. Up at index 0 does nothing. Handled keeps a focused
        ' list box from moving the selection a second step.
        If e.KeyCode = Keys.Up Then
            If ListBox1.SelectedIndex > 0 Then
                ListBox1.SelectedIndex = ListBox1.SelectedIndex - 1
                e.Handled = True
                Exit Sub
            End If
        End If
        ' Starting from no selection (-1), Down moves to index 0. At the last index, for example
        ' 12 of the 13 吃子 items, nothing changes. With an empty list, Count-1 is -1 and -1 < -1 is
        ' false, so nothing happens.
        If e.KeyCode = Keys.Down Then
            If ListBox1.SelectedIndex < ListBox1.Items.Count - 1 Then
                ListBox1.SelectedIndex = ListBox1.SelectedIndex + 1
                e.Handled = True
            Else
            End If
        Else
        End If
    End Sub

    ''' <summary>
    ''' Fills the list for whichever radio button is checked when the form first loads. 返回类型名 also
    ''' refills it before showing, so repeated calls rebuild the same contents.
    ''' </summary>
    Private Sub FormGet棋手名_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        列表()
    End Sub
    ''' <summary>
    ''' Tests the radio buttons in a fixed order and fills from the first checked one, then exits.
    ''' If none is checked, the list stays empty. Items are added in the order written, not sorted
    ''' by index, and that order is the display order.
    ''' </summary>
    Private Sub 列表()
        ' Clearing also drops any selection, so SelectedIndex is -1 after each refill until the
        ' user picks again.
        ListBox1.Items.Clear()
        If RadioButton吃子.Checked Then
            ' The group sizes are 13 here, then 11, 20, 5, 17, 11, 8, 11, 5 and 2 for the
            ' following branches. Some indices appear in more than one group, such as 14, 27 and
            ' 28 in both 手筋 and 基础技巧, and 53 in both 手筋 and 打劫.
            ListBox1.Items.Add(Amain.MyQj.类型串集.Get串(1))
            ListBox1.Items.Add(Amain.MyQj.类型串集.Get串(2))
            ListBox1.Items.Add(Amain.MyQj.类型串集.Get串(3))
            ListBox1.Items.Add(Amain.MyQj.类型串集.Get串(7))
            ListBox1.Items.Add(Amain.MyQj.类型串集.Get串(8))
            ListBox1.Items.Add(Amain.MyQj.类型串集.Get串(9))
            ListBox1.Items.Add(Amain.MyQj.类型串集.Get串(10))
            ListBox1.Items.Add(Amain.MyQj.类型串集.Get串(11))
            ListBox1.Items.Add(Amain.MyQj.类型串集.Get串(12))
            ListBox1.Items.Add(Amain.MyQj.类型串集.Get串(13))
            ListBox1.Items.Add(Amain.MyQj.类型串集.Get串(15))
            ListBox1.Items.Add(Amain.MyQj.类型串集.Get串(17))
            ListBox1.Items.Add(Amain.MyQj.类型串集.Get串(42))
            Exit Sub
        End If
        If RadioButton收气.Checked Then
            ListBox1.Items.Add(Amain.MyQj.类型串集.Get串(18))
            ListBox1.Items.Add(Amain.MyQj.类型串集.Get串(19))
            ListBox1.Items.Add(Amain.MyQj.类型串集.Get串(20))
            ListBox1.Items.Add(Amain.MyQj.类型串集.Get串(21))
            ListBox1.Items.Add(Amain.MyQj.类型串集.Get串(16))
            ListBox1.Items.Add(Amain.MyQj.类型串集.Get串(26))
            ListBox1.Items.Add(Amain.MyQj.类型串集.Get串(39))
            ListBox1.Items.Add(Amain.MyQj.类型串集.Get串(54))
            ListBox1.Items.Add(Amain.MyQj.类型串集.Get串(59))
            ListBox1.Items.Add(Amain.MyQj.类型串集.Get串(77))
            ListBox1.Items.Add(Amain.MyQj.类型串集.Get串(78))
            Exit Sub
        End If
        If RadioButton手筋.Checked Then
            ListBox1.Items.Add(Amain.MyQj.类型串集.Get串(14))
            ListBox1.Items.Add(Amain.MyQj.类型串集.Get串(27))
            ListBox1.Items.Add(Amain.MyQj.类型串集.Get串(28))
            ListBox1.Items.Add(Amain.MyQj.类型串集.Get串(55))
            ListBox1.Items.Add(Amain.MyQj.类型串集.Get串(56))
            ListBox1.Items.Add(Amain.MyQj.类型串集.Get串(57))
            ListBox1.Items.Add(Amain.MyQj.类型串集.Get串(35))
            ListBox1.Items.Add(Amain.MyQj.类型串集.Get串(48))
            ListBox1.Items.Add(Amain.MyQj.类型串集.Get串(50))
            ListBox1.Items.Add(Amain.MyQj.类型串集.Get串(51))
            ListBox1.Items.Add(Amain.MyQj.类型串集.Get串(22))
            ListBox1.Items.Add(Amain.MyQj.类型串集.Get串(53))
            ListBox1.Items.Add(Amain.MyQj.类型串集.Get串(60))
            ListBox1.Items.Add(Amain.MyQj.类型串集.Get串(61))
            ListBox1.Items.Add(Amain.MyQj.类型串集.Get串(66))
            ListBox1.Items.Add(Amain.MyQj.类型串集.Get串(67))
            ListBox1.Items.Add(Amain.MyQj.类型串集.Get串(75))
            ListBox1.Items.Add(Amain.MyQj.类型串集.Get串(76))
            ListBox1.Items.Add(Amain.MyQj.类型串集.Get串(34))
            ListBox1.Items.Add(Amain.MyQj.类型串集.Get串(40))
            Exit Sub
        End If
        If RadioButton打劫.Checked Then
            ListBox1.Items.Add(Amain.MyQj.类型串集.Get串(5))
            ListBox1.Items.Add(Amain.MyQj.类型串集.Get串(52))
            ListBox1.Items.Add(Amain.MyQj.类型串集.Get串(58))
            ListBox1.Items.Add(Amain.MyQj.类型串集.Get串(63))
            ' Index 53 also appears in the 手筋 list, so the same string can be returned from either
            ' category.
            ListBox1.Items.Add(Amain.MyQj.类型串集.Get串(53))
            Exit Sub
        End If
        If RadioButton基础技巧.Checked Then 'RadioButton基础技巧
            ListBox1.Items.Add(Amain.MyQj.类型串集.Get串(34))
            ListBox1.Items.Add(Amain.MyQj.类型串集.Get串(40))
            ListBox1.Items.Add(Amain.MyQj.类型串集.Get串(36))
            ListBox1.Items.Add(Amain.MyQj.类型串集.Get串(38))
            ListBox1.Items.Add(Amain.MyQj.类型串集.Get串(14))
            ListBox1.Items.Add(Amain.MyQj.类型串集.Get串(27))
            ListBox1.Items.Add(Amain.MyQj.类型串集.Get串(28))
            ListBox1.Items.Add(Amain.MyQj.类型串集.Get串(57))
            ListBox1.Items.Add(Amain.MyQj.类型串集.Get串(35))
            ListBox1.Items.Add(Amain.MyQj.类型串集.Get串(48))
            ListBox1.Items.Add(Amain.MyQj.类型串集.Get串(50))
            ListBox1.Items.Add(Amain.MyQj.类型串集.Get串(51))
            ListBox1.Items.Add(Amain.MyQj.类型串集.Get串(22))
            ListBox1.Items.Add(Amain.MyQj.类型串集.Get串(60))
            ListBox1.Items.Add(Amain.MyQj.类型串集.Get串(75))
            ListBox1.Items.Add(Amain.MyQj.类型串集.Get串(76))
            ListBox1.Items.Add(Amain.MyQj.类型串集.Get串(4))
            Exit Sub
        End If
        If RadioButton中级.Checked Then '中级技巧
            ListBox1.Items.Add(Amain.MyQj.类型串集.Get串(61))
            ListBox1.Items.Add(Amain.MyQj.类型串集.Get串(55))
            ListBox1.Items.Add(Amain.MyQj.类型串集.Get串(56))
            ListBox1.Items.Add(Amain.MyQj.类型串集.Get串(6))
            ListBox1.Items.Add(Amain.MyQj.类型串集.Get串(37))
            ListBox1.Items.Add(Amain.MyQj.类型串集.Get串(81))
            ListBox1.Items.Add(Amain.MyQj.类型串集.Get串(82))
            ListBox1.Items.Add(Amain.MyQj.类型串集.Get串(43))
            ListBox1.Items.Add(Amain.MyQj.类型串集.Get串(46))
            ListBox1.Items.Add(Amain.MyQj.类型串集.Get串(45))
            ListBox1.Items.Add(Amain.MyQj.类型串集.Get串(49))
            Exit Sub
        End If
        If RadioButton初级死活.Checked Then 'RadioButton初级死活
            ListBox1.Items.Add(Amain.MyQj.类型串集.Get串(23))
            ListBox1.Items.Add(Amain.MyQj.类型串集.Get串(24))
            ListBox1.Items.Add(Amain.MyQj.类型串集.Get串(29))
            ListBox1.Items.Add(Amain.MyQj.类型串集.Get串(30))
            ListBox1.Items.Add(Amain.MyQj.类型串集.Get串(31))
            ListBox1.Items.Add(Amain.MyQj.类型串集.Get串(32))
            ListBox1.Items.Add(Amain.MyQj.类型串集.Get串(33))
            ListBox1.Items.Add(Amain.MyQj.类型串集.Get串(47))
            Exit Sub
        End If
        If RadioButton高级死活.Checked Then '高级死活
            ListBox1.Items.Add(Amain.MyQj.类型串集.Get串(25))
            ListBox1.Items.Add(Amain.MyQj.类型串集.Get串(44))
            ListBox1.Items.Add(Amain.MyQj.类型串集.Get串(64))
            ListBox1.Items.Add(Amain.MyQj.类型串集.Get串(65))
            ListBox1.Items.Add(Amain.MyQj.类型串集.Get串(70))
            ListBox1.Items.Add(Amain.MyQj.类型串集.Get串(73))
            ListBox1.Items.Add(Amain.MyQj.类型串集.Get串(74))
            ListBox1.Items.Add(Amain.MyQj.类型串集.Get串(71))
            ListBox1.Items.Add(Amain.MyQj.类型串集.Get串(72))
            ListBox1.Items.Add(Amain.MyQj.类型串集.Get串(84))
            ListBox1.Items.Add(Amain.MyQj.类型串集.Get串(62))
            Exit Sub
        End If
        If RadioButton实战.Checked Then '实战
            ListBox1.Items.Add(Amain.MyQj.类型串集.Get串(68))
            ListBox1.Items.Add(Amain.MyQj.类型串集.Get串(69))
            ListBox1.Items.Add(Amain.MyQj.类型串集.Get串(66))
            ListBox1.Items.Add(Amain.MyQj.类型串集.Get串(67))
            ListBox1.Items.Add(Amain.MyQj.类型串集.Get串(83))
            Exit Sub
        End If
        If RadioButton官子.Checked Then
            ' The smallest group: only indices 86 and 87 are listed.
            ListBox1.Items.Add(Amain.MyQj.类型串集.Get串(86))  '官子
            ListBox1.Items.Add(Amain.MyQj.类型串集.Get串(87))  '官子
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' Blocks in ShowDialog until a handler calls Close. Qsn is reset first, so closing any other
    ''' way, such as with the window's close button, returns the empty string.
    ''' </summary>
    Public Function 返回类型名() As String
        列表()
        Qsn = ""
        Me.ShowDialog()
        Return Qsn
    End Function


    ''' <summary>
    ''' If checking this button unchecks another one, that button's handler also runs 列表. Each run
    ''' clears the list first, so the final contents are the same.
    ''' </summary>
    Private Sub RadioButton收气_CheckedChanged(sender As Object, e As System.EventArgs) Handles RadioButton收气.CheckedChanged
        Call 列表()
    End Sub

    Private Sub RadioButton吃子_CheckedChanged(sender As Object, e As System.EventArgs) Handles RadioButton吃子.CheckedChanged
        Call 列表()
    End Sub

    Private Sub RadioButton基础技巧_CheckedChanged(sender As Object, e As System.EventArgs) Handles RadioButton基础技巧.CheckedChanged
        Call 列表()
    End Sub

    Private Sub RadioButton初级死活_CheckedChanged(sender As Object, e As System.EventArgs) Handles RadioButton初级死活.CheckedChanged
        Call 列表()
    End Sub

    Private Sub RadioButton手筋_CheckedChanged(sender As Object, e As System.EventArgs) Handles RadioButton手筋.CheckedChanged
        Call 列表()
    End Sub

    Private Sub RadioButton打劫_CheckedChanged(sender As Object, e As System.EventArgs) Handles RadioButton打劫.CheckedChanged
        Call 列表()
    End Sub

    Private Sub ListBox1_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ListBox1.SelectedIndexChanged
    End Sub


    ''' <summary>
    ''' A single click on an item counts as the choice and closes the dialog immediately. A click
    ''' that leaves nothing selected is ignored.
    ''' </summary>
    Private Sub ListBox1_Click(sender As Object, e As System.EventArgs) Handles ListBox1.Click
        If ListBox1.SelectedIndex = -1 Then Exit Sub
        ' Same capture as the Enter path, so a click and Enter return identical text for the same
        ' item.
        Qsn = ListBox1.Items(ListBox1.SelectedIndex)
        Close()
    End Sub

    Private Sub RadioButton官子_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles RadioButton官子.CheckedChanged
        Call 列表()
    End Sub


    Private Sub RadioButton实战_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles RadioButton实战.CheckedChanged
        Call 列表()
    End Sub

    Private Sub RadioButton高级死活_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles RadioButton高级死活.CheckedChanged
        Call 列表()
    End Sub

    ''' <summary>
    ''' Every category handler only rebuilds the list. The current selection is dropped, and Qsn is
    ''' left as it was.
    ''' </summary>
    Private Sub RadioButton中级_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles RadioButton中级.CheckedChanged
        Call 列表()
    End Sub
End Class
