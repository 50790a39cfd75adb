''' <summary>
''' Lets the user pick a backlight colour from a 7x7 grid of swatches or with three red, green and
''' blue scroll bars, and keeps both views and the preview panel pnlColor in step. Every change goes
''' through RefreshColorResult. It stores the chosen BacklightColor in pnlColor.Tag, paints the
''' preview, moves the scroll bars and frames the matching grid cell, and GetColorResult reads that
''' tag back. A caller may set a colour with RefreshColorResult before showing the dialog, because
''' Load reads it back and applies it again once the grid exists. Colour components are indices into
''' BacklightColor.ValueSteps, not raw channel values.
''' </summary>
Public Class BacklightColorSelectionDialog
    ''' <summary>
    ''' Set while RefreshColorResult writes the scroll bars, so that sb_Scroll ignores those updates
    ''' instead of calling RefreshColorResult again.
    ''' </summary>
    Private _disableScrollEvent As Boolean = False
    ''' <summary>
    ''' A single frame control that is moved between grid cells to mark the current colour; it has
    ''' no parent when the colour has no cell.
    ''' </summary>
    Private _selectionControl As New TableLayoutPanel
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

    End Sub
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    ''' <summary>
    ''' Fills tbl with 49 cells of 30 pixels in three bands, each holding one index at 3. In rows
    ''' 0-3 and columns 0-3, red is 3, green is the row and blue is the column. In rows 4-6 and
    ''' columns 0-2, green is 3 and red is 6 minus the row. In rows 0-3 and columns 4-6, blue is 3
    ''' and red is 6 minus the column. For example, row 1, column 5 gives indices (1, 1, 3). The
    ''' other cells are grey, untagged and not clickable.
    ''' </summary>
    Private Sub LoadTableWithColors(ByVal tbl As TableLayoutPanel)
        Dim r, gr, b As Byte
        Dim r_Idx As Byte
        Dim gr_Idx As Byte
        Dim b_Idx As Byte

        ' Indices here run from 0 to 3, so ValueSteps needs at least four entries.
        Dim valueSteps() As Byte = BacklightColor.ValueSteps
        Dim p As Panel
        Dim showIt As Boolean

        tbl.Controls.Clear()
        tbl.ColumnCount = 7
        tbl.RowCount = 7

        tbl.ColumnStyles.Clear()
        For i As Integer = 0 To 6
            tbl.ColumnStyles.Add(New ColumnStyle(SizeType.AutoSize))
            tbl.RowStyles.Add(New RowStyle(SizeType.AutoSize))
        Next
        tbl.CellBorderStyle = TableLayoutPanelCellBorderStyle.Single

        For xRow As Integer = 0 To 6
            For column As Integer = 0 To 6
                p = New Panel
                showIt = True
                If (xRow <= 3) And (column <= 3) Then
                    '   Color here
                    r_Idx = 3
                    gr_Idx = xRow
                    b_Idx = column
                ElseIf (xRow > 3) And (column <= 2) Then
                    r_Idx = 6 - xRow
                    gr_Idx = 3
                    b_Idx = column
                ElseIf (xRow <= 3) And (column > 3) Then
                    r_Idx = 6 - column
                    gr_Idx = xRow
                    b_Idx = 3
                Else
                    showIt = False
                End If
                If showIt Then
                    r = valueSteps(r_Idx)
                    gr = valueSteps(gr_Idx)
                    b = valueSteps(b_Idx)
                    p.BackColor = Color.FromArgb(r, gr, b)
                    ' The tag keeps the indices rather than the channel values, so clicks and
                    ' RefreshColorResult compare cells by index.
                    p.Tag = New BacklightColor(r_Idx, gr_Idx, b_Idx, 5)
                    AddHandler p.MouseClick, AddressOf ColorPanelClicked
                Else
                    p.BackColor = Color.FromArgb(128, 128, 128)
                    p.Tag = Nothing
                End If
                p.BorderStyle = BorderStyle.None
                p.Width = 30
                p.Height = 30
                p.Margin = New Padding(0)
                '
                '       Add it
                '
                tbl.Controls.Add(p, column, xRow)
            Next
        Next
    End Sub

    Private Sub ColorPanelClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim rValue, gValue, bValue As Byte
        ' Only left clicks on tagged cells count; grey cells carry no tag.
        If e.Button <> MouseButtons.Left Then
            Exit Sub
        End If
        If sender.tag Is Nothing Then
            Exit Sub
        End If
        rValue = CType(sender.tag, BacklightColor).R
        gValue = CType(sender.tag, BacklightColor).G
        bValue = CType(sender.tag, BacklightColor).B
        ' The colour with all three indices at 1 is ignored.
        If rValue = 1 And gValue = 1 And bValue = 1 Then
            Exit Sub
        End If
        Me.RefreshColorResult(New BacklightColor(rValue, gValue, bValue, 1))
    End Sub

    Private Sub BacklightColorSelectionDialog_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim selectedColor As BacklightColor
        ' Read before the grid is built, because a colour the caller set earlier had no cells to
        ' frame, so it is applied again once they exist.
        selectedColor = Me.GetColorResult()
        LoadTableWithColors(Me.tblColorsHigh)
        If selectedColor IsNot Nothing Then
            RefreshColorResult(selectedColor)
        End If
        '
        '   The selection control/panel
        '
        _selectionControl.Dock = DockStyle.Fill
        ' Filling the parent cell, with a transparent body and a double outset border, lets the
        ' marker frame a swatch without covering it.
        _selectionControl.BackColor = Color.Transparent
        _selectionControl.CellBorderStyle = TableLayoutPanelCellBorderStyle.OutsetDouble
        _selectionControl.RowCount = 1
        _selectionControl.ColumnCount = 1

    End Sub

    Private Sub BacklightColorSelectionDialog_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        Me.OK_Button.Focus()
    End Sub

    Public Sub RefreshColorResult(ByVal blc As BacklightColor)
        Dim pColor As Panel
        Dim cellColor As BacklightColor
        If blc Is Nothing Then
            Exit Sub
        End If
        Dim valueSteps() As Byte = BacklightColor.ValueSteps
        pnlColor.Tag = blc
        ' R, G and B are indices into ValueSteps, so the preview shows the mapped channel values.
        pnlColor.BackColor = Color.FromArgb(valueSteps(blc.R), valueSteps(blc.G), valueSteps(blc.B))

        _disableScrollEvent = True
        ' The scroll bar values are the same indices; each must lie within the bar's range, or the
        ' assignment throws.
        sbRed.Value = blc.R
        sbGreen.Value = blc.G
        sbBlue.Value = blc.B
        _disableScrollEvent = False

        ' The marker is detached first, so a colour with no matching cell, such as one where no
        ' index is 3, leaves no stale frame. If several cells matched, the last one would win.
        _selectionControl.Parent = Nothing
        For Each ctl As Control In tblColorsHigh.Controls
            If TypeOf (ctl) Is Panel Then
                pColor = CType(ctl, Panel)
                If pColor.Tag IsNot Nothing AndAlso TypeOf (pColor.Tag) Is BacklightColor Then
                    cellColor = CType(pColor.Tag, BacklightColor)
                    If blc.R = cellColor.R AndAlso blc.G = cellColor.G AndAlso blc.B = cellColor.B Then
                        _selectionControl.Parent = pColor
                    End If
                End If
            End If
        Next


    End Sub
    Public Function GetColorResult() As BacklightColor
        If pnlColor.Tag IsNot Nothing AndAlso TypeOf (pnlColor.Tag) Is BacklightColor Then
            Return CType(pnlColor.Tag, BacklightColor)
        End If
        ' This is Nothing until a colour has been set.
        Return Nothing
    End Function

    Private Sub sb_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles sbRed.Scroll, sbBlue.Scroll, sbGreen.Scroll
        If Me._disableScrollEvent Then
            Exit Sub
        End If
        If Object.ReferenceEquals(sender, sbRed) Then
            ' During Scroll the moving bar's Value has not changed yet, so its new index is taken
            ' from e.NewValue and the other two are taken from their bars.
            RefreshColorResult(New BacklightColor(e.NewValue, sbGreen.Value, sbBlue.Value, 1))
        ElseIf Object.ReferenceEquals(sender, sbGreen) Then
            RefreshColorResult(New BacklightColor(sbRed.Value, e.NewValue, sbBlue.Value, 1))
        ElseIf Object.ReferenceEquals(sender, sbBlue) Then
            RefreshColorResult(New BacklightColor(sbRed.Value, sbGreen.Value, e.NewValue, 1))
        End If
    End Sub
End Class
