''' <summary>
''' Lets the user choose which columns of frmKnjizenje.DataGridView2 are shown: on load a checkbox
''' is built for each column whose Predvidjeno entry is 1, and Button1 copies the checkbox states
''' back to the columns' Visible property before closing. A checkbox and a column are linked only by
''' their matching text and header text.
''' </summary>
Public Class frmKolone

    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load


        Dim n As Integer = 0
        For i As Integer = 0 To frmKnjizenje.DataGridView2.Columns.Count - 1


            ' Only flagged columns get a checkbox, and n counts just those, so unflagged columns
            ' leave no gap in the stack.
            If frmKnjizenje.Predvidjeno(i) = 1 Then


                Dim tmpCheckBox As New CheckBox
                ' Each box sits 22 pixels below the previous one, e.g. the third listed column (n
                ' = 2) gets Top 44.
                tmpCheckBox.Top = 22 * n
                tmpCheckBox.Left = 12
                tmpCheckBox.Width = Panel1.Width * 0.8
                tmpCheckBox.Text = frmKnjizenje.DataGridView2.Columns(i).HeaderText
                tmpCheckBox.Parent = Panel1

                If frmKnjizenje.DataGridView2.Columns(i).Visible Then
                    tmpCheckBox.Checked = True
                End If

                n = n + 1

            End If

        Next

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click


        For Each ctl As Control In Panel1.Controls
            If ctl.GetType() Is GetType(CheckBox) Then

                Dim chk = TryCast(ctl, CheckBox)

                For i As Integer = 0 To frmKnjizenje.DataGridView2.Columns.Count - 1

                    ' Every column with this header text is set, so columns that share a header
                    ' all follow one checkbox.
                    If frmKnjizenje.DataGridView2.Columns(i).HeaderText = chk.Text Then
                        If chk.Checked Then
                            frmKnjizenje.DataGridView2.Columns(i).Visible = True
                        Else
                            frmKnjizenje.DataGridView2.Columns(i).Visible = False
                        End If

                    End If

                Next

            End If
        Next

        Me.Close()


    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click

        For Each ctl As Control In Panel1.Controls
            If ctl.GetType() Is GetType(CheckBox) Then
                Dim chk = TryCast(ctl, CheckBox)
                ' This only ticks the boxes; the grid changes when Button1 is pressed.
                chk.Checked = True

            End If
        Next
    End Sub

End Class
