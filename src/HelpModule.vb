''' <summary>
''' The lookup window of the screen's F2 keys and lookup buttons.
''' </summary>
Public Module HelpModule
    ''' <summary>
    ''' Shows the session branch's active accounts for "bankcode" and "acctcode", and returns the
    ''' returnfield column of the row picked by a double-click or Enter; closing the window
    ''' without a pick returns value. Other help names have no list here and return value.
    ''' </summary>
    Public Function HelpShow(ByVal helpname As String, ByVal formname As String, ByVal value As String, ByVal returnfield As String, ByVal extra As String) As String
        If helpname <> "bankcode" And helpname <> "acctcode" Then Return value
        Dim picked As String = value
        Dim grid As New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False,
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect, .MultiSelect = False}
        Dim f As New Form With {.Text = "Accounts", .Name = "HelpShow", .Size = New Size(600, 400),
            .StartPosition = FormStartPosition.CenterParent, .KeyPreview = True}
        f.Controls.Add(grid)
        grid.DataSource = getdata(dsnCompType, dsnCompStr, "select acctcode,acctdesc from glaccts " &
            "where brancode=@p0 and (iscancel is null or iscancel<=0) and (inactive is null or inactive<=0) " &
            "order by acctcode", Val(sBranCode))
        Dim pick = Sub()
                       If grid.CurrentRow Is Nothing Then Exit Sub
                       picked = grid.CurrentRow.Cells(returnfield).Value.ToString
                       f.DialogResult = DialogResult.OK
                   End Sub
        AddHandler grid.CellDoubleClick, Sub(s, e) If e.RowIndex >= 0 Then pick()
        AddHandler f.KeyDown, Sub(s, e)
                                  If e.KeyCode = Keys.Enter Then e.Handled = True : pick()
                              End Sub
        f.ShowDialog()
        f.Dispose()
        Return picked
    End Function
End Module
