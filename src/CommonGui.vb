''' <summary>
''' Window and grid helpers shared by every form.
''' </summary>
Public Module CommonGui

    ''' <summary>
    ''' Places the window in the middle of the working area of the screen it opens on.
    ''' </summary>
    Public Sub SetWindowLocation(ByVal form As Form)
        Dim area As Rectangle = Screen.FromPoint(Cursor.Position).WorkingArea
        form.StartPosition = FormStartPosition.Manual
        form.Location = New Point(area.Left + Math.Max(0, (area.Width - form.Width) \ 2),
                                  area.Top + Math.Max(0, (area.Height - form.Height) \ 2))
    End Sub

    ''' <summary>
    ''' Empties the controls the user types into, in nested containers too. Labels, buttons and
    ''' the captions of check boxes stay as they are.
    ''' </summary>
    Public Sub ClearControlsContents(ByVal controls As Control.ControlCollection)
        For Each ctrl As Control In controls
            If TypeOf ctrl Is TextBoxBase Then
                CType(ctrl, TextBoxBase).Clear()
            ElseIf TypeOf ctrl Is ComboBox Then
                CType(ctrl, ComboBox).Text = String.Empty
            End If
            ClearControlsContents(ctrl.Controls)
        Next
    End Sub

    ''' <summary>
    ''' The common grid set-up: columns share the width by their FillWeight, rows keep the
    ''' template height and no column sorts.
    ''' </summary>
    Public Sub InitGridView(ByVal dgv As DataGridView)
        dgv.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
        dgv.AllowUserToResizeRows = False
        dgv.RowHeadersVisible = False
        For Each column As DataGridViewColumn In dgv.Columns
            column.SortMode = DataGridViewColumnSortMode.NotSortable
        Next
    End Sub

    ''' <summary>
    ''' Sizes the grid to show the given number of rows, and its panel to hold the grid.
    ''' </summary>
    Public Sub JustGridView(ByVal dgv As DataGridView, ByVal rows As Integer)
        Dim height As Integer = rows * dgv.RowTemplate.Height + (dgv.Height - dgv.ClientSize.Height)
        If dgv.ColumnHeadersVisible Then
            height += dgv.ColumnHeadersHeight
        End If
        dgv.Height = height
        If TypeOf dgv.Parent Is Panel Then
            Dim panel As Control = dgv.Parent
            panel.Height = dgv.Top * 2 + height + (panel.Height - panel.ClientSize.Height)
        End If
    End Sub

End Module
