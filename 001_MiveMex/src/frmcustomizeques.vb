' Lets the user pick which question categories go into a custom question set, and stores the
' picked question ids in the Cust_Ques table through the shared connection con. On load, the grid
' gets one row per category that has questions. Save rebuilds Cust_Ques from the rows whose check
' cell is set. Cancel refills Cust_Ques with every question of every category, so the table is
' never left empty by this form.
Imports System.Data.OleDb
Public Class frmcustomizeques
    ''' <summary>
    ''' Grows by one slot per grid row in procto_createcheckbox, which uses ReDim Preserve so
    ''' earlier checkboxes are kept.
    ''' </summary>
    Dim chkcust() As CheckBox
    Private Sub getconn()


    End Sub

    Private Sub frmcustomizeques_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        fetch_categorydet()


    End Sub
    ''' <summary>
    ''' ipos counts only the rows actually added, so S.No stays consecutive when empty categories
    ''' are skipped: categories 1, 2 and 3 with category 2 empty give S.No 1 and 2, tagged 1 and 3.
    ''' </summary>
    Private Sub fetch_categorydet()
        Dim ipos As Integer = 0
        Dim icatindex As Integer = 0
        Dim inumrows As Integer = 0
        Dim cmd As OleDbCommand
        Dim dr As OleDbDataReader
        Dim drques As OleDbDataReader

        datagrdcustomize.Rows.Clear()

        cmd = New OleDbCommand("select Index,CatName from Categories order by [Index]", con)
        dr = cmd.ExecuteReader
        While dr.Read
            icatindex = dr.Item(0)
            ' A second reader is opened while dr is still open; it is closed at the end of each
            ' pass before the next category is read.
            cmd = New OleDbCommand("select count(Qid) from Questions where CatInd=" & icatindex, con)
            drques = cmd.ExecuteReader()
            drques.Read()
            inumrows = drques.Item(0)
            If inumrows <> 0 Then
                datagrdcustomize.Rows.Add()
                datagrdcustomize.Rows(ipos).Cells(0).Value = ipos + 1
                ' The Tag keeps the real category index, because the S.No value is only a display
                ' position.
                datagrdcustomize.Rows(ipos).Cells(0).Tag = icatindex
                datagrdcustomize.Rows(ipos).Cells(1).Value = dr.Item(1)
                datagrdcustomize.Rows(ipos).Cells(2).Value = drques.Item(0)
                ipos += 1
            End If
            drques.Close()
        End While
        dr.Close()
    End Sub
    Private Sub procto_createcheckbox()
        Dim j As Integer
        Dim imax As Integer
        Dim imin As Integer

        imin = 0
        imax = datagrdcustomize.Rows.Count - 1
        For j = imin To imax
            ReDim Preserve chkcust(j)

            chkcust(j) = New CheckBox
            chkcust(j).AutoSize = True
            chkcust(j).Size = New Size(81, 17)
            chkcust(j).Name = "chkcust" & j + 1
            chkcust(j).CheckState = CheckState.Checked
            chkcust(j).Font = New Font("Microsoft Sans Serif", 10.0!, FontStyle.Regular)
            ' Checkboxes are stacked in one column, the first at 607,94 and each later one 8
            ' pixels below the previous one's bottom edge.
            If j = 0 Then
                chkcust(j).Location = New Point(607, 94)
            Else
                chkcust(j).Top = chkcust(j - 1).Top + chkcust(j - 1).Height + 8
                chkcust(j).Left = chkcust(j - 1).Left
            End If
            Me.Controls.Add(chkcust(j))
        Next
    End Sub
    Private Sub disp_numques()
        Dim cmd As OleDbCommand
        Dim dr As OleDbDataReader
        Dim Inumrows As Integer = 0
        Dim i As Integer
        Dim m As Integer

        m = 0
        For i = m To datagrdcustomize.Rows.Count - 1
            cmd = New OleDbCommand("select count(Qid) from Questions where CatInd=" & datagrdcustomize.Rows(i).Cells(0).Value, con)
            dr = cmd.ExecuteReader
            dr.Read()
            Inumrows = dr.Item(0)
            datagrdcustomize.Rows(i).Cells(2).Value = dr.Item(0)
            dr.Close()
        Next

        ' Renumbers S.No as 1..n in the current row order.
        m = 0
        For i = m To datagrdcustomize.Rows.Count - 1
            datagrdcustomize.Rows(i).Cells(0).Value = i + 1
        Next
    End Sub

    ''' <summary>
    ''' The save runs before Close, since it reads the grid's cells.
    ''' </summary>
    Private Sub butsaveclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butsaveclose.Click
        proctosave_custques()
        Me.Close()
        Me.Dispose(False)
    End Sub
    ''' <summary>
    ''' Reads each row's check cell and its category Tag, inserting one Cust_Ques row per question
    ''' of every checked category.
    ''' </summary>
    Private Sub proctosave_custques()
        Dim cmd As OleDbCommand
        Dim dr As OleDbDataReader
        Dim ichecked As Boolean
        Dim i As Integer
        Dim m As Integer

        ' The table is emptied first, so it ends up holding only the categories checked now and
        ' never duplicates an earlier save.
        cmd = New OleDbCommand("delete * from Cust_Ques", con)
        cmd.ExecuteNonQuery()

        m = 0
        For i = m To datagrdcustomize.Rows.Count - 1
            ' An empty check cell converts to False, so an untouched row counts as unchecked.
            ichecked = Convert.ToBoolean(datagrdcustomize.Rows(i).Cells(3).Value)
            If ichecked = True Then
                ' Questions are matched by the category index kept in the S.No cell's Tag, so
                ' categories that share a name stay apart.
                cmd = New OleDbCommand("select QId,categories.Index from Questions inner join Categories on Categories.Index = Questions.CatInd where Categories.Index=?", con)
                cmd.Parameters.AddWithValue("?", Convert.ToInt32(datagrdcustomize.Rows(i).Cells(0).Tag))
                dr = cmd.ExecuteReader()
                While dr.Read
                    cmd = New OleDbCommand("insert into Cust_Ques(Qid,catind)values(" & dr.Item(0) & "," & dr.Item(1) & ")", con)
                    cmd.ExecuteNonQuery()
                End While
                dr.Close()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Discards the grid selection and makes every question in Questions part of the set.
    ''' </summary>
    Private Sub butcancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butcancel.Click
        Dim cmd As OleDbCommand
        Dim dr As OleDbDataReader


        cmd = New OleDbCommand("delete * from Cust_Ques", con)
        cmd.ExecuteNonQuery()
        cmd = New OleDbCommand("select QId,categories.Index from Questions inner join Categories on Categories.Index = Questions.CatInd", con)
        dr = cmd.ExecuteReader()
        While dr.Read
            cmd = New OleDbCommand("insert into Cust_Ques(Qid,catind)values(" & dr.Item(0) & "," & dr.Item(1) & ")", con)
            cmd.ExecuteNonQuery()
        End While
        dr.Close()
        Me.Close()

    End Sub
End Class
