' Sets up an MDI child window around DataGridView1: the form takes three quarters of mainform's
' size and is placed by dividing mainform's size by values from Module1.RandomNumber(10, 15). Rows
' cannot be added, deleted or resized, and columns cannot be sorted or reordered. SizeChanged
' keeps the grid's margins the same as in Load.
Option Explicit On
Public Class formtables

    Private Sub formtables_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.MdiParent = mainform
        Me.BackColor = Color.WhiteSmoke
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.MaximizeBox = True
        Me.MinimizeBox = True
        ' The Double products are converted to Integer when assigned, so a 1000 x 700 parent gives
        ' a 750 x 525 form.
        Me.Width = mainform.Width * 0.75
        Me.Height = mainform.Height * 0.75
        Me.Location = New Point((mainform.Width / Module1.RandomNumber(10, 15)), (mainform.Height / Module1.RandomNumber(10, 15)))

        With Me.DataGridView1
            .Width = Me.Width - 20
            .Height = Me.Height - 50
            .Location = New Point(10, 10)
            .Font = New Font("calibri", 9)

            .DefaultCellStyle.WrapMode = DataGridViewTriState.False
            .AllowUserToAddRows = False
            .AllowUserToDeleteRows = False
            .AllowUserToResizeRows = False
            .RowHeadersVisible = False
            .ColumnHeadersVisible = True
            .ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
            .ColumnHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.False
            .AllowUserToOrderColumns = False
            .AllowDrop = False
            ' Clears the default highlight on the first cell, so the grid must already hold a cell
            ' at (0, 0) when the form loads.
            .Item(0, 0).Selected = False
        End With

        For Each col In Me.DataGridView1.Columns
            col.SortMode = DataGridViewColumnSortMode.NotSortable
        Next

    End Sub

    Private Sub formtables_SizeChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        ' Keeps the same 10 px side margins and 50 px height allowance as Load, so the grid
        ' follows the form's size.
        Me.DataGridView1.Width = Me.Width - 20
        Me.DataGridView1.Height = Me.Height - 50
    End Sub
End Class
