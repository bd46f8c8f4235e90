''' <summary>
''' Lets the user pick one entry from Amain.MyQj.类型串集 by first choosing a group with a radio button
''' and then choosing a row in ListBox1. 返回类型名 is the entry point: it fills the list, clears the
''' stored result, shows the form modally and returns whatever the key and click handlers stored in
''' Qsn before they closed the form. Every radio button's CheckedChanged handler and the Load
''' handler call 列表, which rebuilds the list for the group that is checked. The caller gets "" when
''' the user leaves without choosing a row.
''' </summary>
Public Class FormGet棋手名
    Dim IsTick As Boolean
    ''' <summary>
    ''' Holds the picked entry text. 返回类型名 resets it to "" before showing, so it stays "" unless
    ''' Enter or a click on a row sets it; Escape or the window's close box therefore return "".
    ''' </summary>
    Dim Qsn As String = ""
    Private Sub FormGet棋手名_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing

    End Sub

    Private Sub FormGet棋手名_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' Enter accepts the highlighted row only when one exists. With SelectedIndex at -1 the key
        ' is ignored and the dialog stays open.
        If e.KeyCode = Keys.Enter Then
            If ListBox1.SelectedIndex = -1 Then Exit Sub
            Qsn = ListBox1.Items(ListBox1.SelectedIndex)
            Me.Close()
        End If
        ' Escape closes with the empty result, which callers of 返回类型名 receive as the cancel value.
        If e.KeyCode = Keys.Escape Then
            Qsn = ""
            Me.Close()
        End If
        ' Up moves the highlight one row toward the top and stops at row 0. With no selection (-1)
        ' and a non-empty list, adding 1 gives index 0, so with 5 items and nothing selected the
        ' first Up selects the first row.
        If e.KeyCode = Keys.Up Then
            If ListBox1.SelectedIndex > 0 Then
                ListBox1.SelectedIndex = ListBox1.SelectedIndex - 1
            ElseIf ListBox1.SelectedIndex < 0 And ListBox1.Items.Count > 0 Then
                ListBox1.SelectedIndex = ListBox1.SelectedIndex + 1
            End If
            ' Handled keeps a focused list box from moving the selection a second step.
            e.Handled = True

        End If
    End Sub

    ''' <summary>
    ''' On first display this fills the list. 返回类型名 also calls 列表 before ShowDialog, so the first
    ''' opening builds it twice, which the Clear in 列表 makes harmless.
    ''' </summary>
    Private Sub FormGet棋手名_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        列表()
    End Sub

    ''' <summary>
    ''' Rebuilds the list from scratch for the checked radio button, adding entries of 类型串集 by fixed
    ''' index in the written order rather than numeric order (for 收气: 18, 19, 20, 21, 16, ...). In
    ''' the ElseIf chain the first checked button wins, and if none is checked the list stays empty.
    ''' One index can appear under several groups, e.g. 14, 27 and 28 under both 手筋 and 基础技巧, so one
    ''' string is reachable from more than one group.
    ''' </summary>
    Private Sub 列表()

        ' Clearing first makes repeated calls give the same list and returns SelectedIndex to -1,
        ' so a highlight from the previous group never carries over.
        ListBox1.Items.Clear()
        If RadioButton吃子.Checked Then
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
        ElseIf RadioButton收气.Checked Then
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
        ElseIf RadioButton手筋.Checked Then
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


        ElseIf RadioButton打劫.Checked Then
            ListBox1.Items.Add(Amain.MyQj.类型串集.Get串(5))
            ListBox1.Items.Add(Amain.MyQj.类型串集.Get串(52))
            ListBox1.Items.Add(Amain.MyQj.类型串集.Get串(58))
            ListBox1.Items.Add(Amain.MyQj.类型串集.Get串(63))
            ListBox1.Items.Add(Amain.MyQj.类型串集.Get串(53))

        ElseIf RadioButton基础技巧.Checked Then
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


        ElseIf RadioButton中级.Checked Then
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
        ElseIf RadioButton手筋.Checked Then
            ListBox1.Items.Add(Amain.MyQj.类型串集.Get串(41))
            ListBox1.Items.Add(Amain.MyQj.类型串集.Get串(79))
            ListBox1.Items.Add(Amain.MyQj.类型串集.Get串(80))
            ListBox1.Items.Add(Amain.MyQj.类型串集.Get串(85))

        ElseIf RadioButton初级死活.Checked Then
            ListBox1.Items.Add(Amain.MyQj.类型串集.Get串(23))
            ListBox1.Items.Add(Amain.MyQj.类型串集.Get串(24))
            ListBox1.Items.Add(Amain.MyQj.类型串集.Get串(29))
            ListBox1.Items.Add(Amain.MyQj.类型串集.Get串(30))
            ListBox1.Items.Add(Amain.MyQj.类型串集.Get串(31))
            ListBox1.Items.Add(Amain.MyQj.类型串集.Get串(32))
            ListBox1.Items.Add(Amain.MyQj.类型串集.Get串(33))
            ListBox1.Items.Add(Amain.MyQj.类型串集.Get串(47))

        ElseIf RadioButton高级死活.Checked Then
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
        ElseIf RadioButton实战.Checked Then
            ListBox1.Items.Add(Amain.MyQj.类型串集.Get串(68))
            ListBox1.Items.Add(Amain.MyQj.类型串集.Get串(69))
            ListBox1.Items.Add(Amain.MyQj.类型串集.Get串(66))
            ListBox1.Items.Add(Amain.MyQj.类型串集.Get串(67))
            ListBox1.Items.Add(Amain.MyQj.类型串集.Get串(83))
        ElseIf RadioButton官子.Checked Then
            ListBox1.Items.Add(Amain.MyQj.类型串集.Get串(90))
            ListBox1.Items.Add(Amain.MyQj.类型串集.Get串(91))


        End If
    End Sub

    ''' <summary>
    ''' The order matters: the list is refreshed to match the checked group, Qsn is reset, then
    ''' ShowDialog blocks until a handler calls Close. A form shown with ShowDialog is hidden rather
    ''' than disposed on Close, so the same instance can be asked again, and its radio button choice
    ''' persists between calls.
    ''' </summary>
    Public Function 返回类型名() As String
        列表()
        Qsn = ""
        ShowDialog()
        Return Qsn
    End Function

    Private Is排序 As Integer = -1
    ''' <summary>
    ''' Switching groups raises CheckedChanged on both the button being cleared and the one being
    ''' set. So 列表 can run twice per switch, each time reading whichever button is checked at that
    ''' moment, and the Clear at its top keeps the final list correct.
    ''' </summary>
    Private Sub RadioButton收气_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton收气.CheckedChanged

        列表()
    End Sub

    Private Sub RadioButton吃子_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton吃子.CheckedChanged
        列表()
    End Sub

    Private Sub RadioButton基础技巧_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton基础技巧.CheckedChanged
        列表()
    End Sub

    Private Sub RadioButton初级死活_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton初级死活.CheckedChanged
        列表()
    End Sub

    Private Sub RadioButton手筋_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton手筋.CheckedChanged
        列表()
    End Sub

    Private Sub RadioButton打劫_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton打劫.CheckedChanged
        列表()
    End Sub

    Private Sub ListBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListBox1.SelectedIndexChanged
    End Sub

    ''' <summary>
    ''' A mouse click on a row picks it and closes at once. With nothing selected the click is
    ''' ignored and the dialog stays open, so this path only closes with an actual list entry in
    ''' Qsn.
    ''' </summary>
    Private Sub ListBox1_Click(sender As Object, e As EventArgs) Handles ListBox1.Click
        If ListBox1.SelectedIndex = -1 Then Exit Sub
        Qsn = ListBox1.Items(ListBox1.SelectedIndex)
        Me.Close()

    End Sub

    ''' <summary>
    ''' This and the handlers below follow the same pattern for the remaining groups. Every radio
    ''' button referenced in 列表 has its own handler, so any group change refreshes the list.
    ''' </summary>
    Private Sub RadioButton官子_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton官子.CheckedChanged
        列表()
    End Sub

    Private Sub RadioButton实战_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton实战.CheckedChanged
        列表()
    End Sub

    Private Sub RadioButton高级死活_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton高级死活.CheckedChanged
        列表()
    End Sub

    ''' <summary>
    ''' Last group handler. Like the others, it only rebuilds the list and leaves Qsn and the
    ''' selection to the key and click handlers.
    ''' </summary>
    Private Sub RadioButton中级_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton中级.CheckedChanged
        列表()
    End Sub
End Class
