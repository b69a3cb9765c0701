' Lists each category that has questions in a grid with its question count, adds a checked
' checkbox beside each row, and rebuilds the Cust_Ques table from the user's choice. On load,
' fetch_categorydet fills the grid, then procto_createcheckbox builds one box per grid row, so box
' i always belongs to row i. Save & close writes the questions of the checked rows' categories to
' Cust_Ques. Cancel writes every question of every category.
Imports System.Data.OleDb
Imports System.Object
Public Class frmcustomizeques
    ''' <summary>
    ''' Grows in step with the grid rows. The save code relies on the two sharing the same index.
    ''' </summary>
    Dim chkcust() As CheckBox

    Private Sub getconn()
    End Sub
    Private Sub frmcustomizeques_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call fetch_categorydet()
        Call procto_createcheckbox()
    End Sub
    Private Sub fetch_categorydet()
        Dim cmdcat As OleDbCommand
        Dim readcat, readnumques As OleDbDataReader
        Dim i As Integer = 0
        Dim index As Integer
        Dim numques As Integer = 0
        index = 0
        ' Rows are added from index 0, so the grid has to start empty.
        datagrdcustomize.Rows.Clear()
        cmdcat = New OleDbCommand("select Index,CatName from Categories order by [Index]", con)
        readcat = cmdcat.ExecuteReader()
        Do While (readcat.Read)
            index = readcat(0)
            cmdcat = New OleDbCommand("select count(Qid) from Questions where CatInd=?", con)
            cmdcat.Parameters.AddWithValue("@CatInd", index)
            readnumques = cmdcat.ExecuteReader
            readnumques.Read()
            numques = readnumques(0)
            ' Categories with no questions get no row, so the numbering in column 0 stays gapless.
            ' For example, counts of 3, 0 and 5 produce two rows, numbered 1 and 2.
            If numques <> 0 Then
                datagrdcustomize.Rows.Add()
                datagrdcustomize.Rows(i).Cells(0).Value = (i + 1)
                datagrdcustomize.Rows(i).Cells(1).Value = readcat(1)
                datagrdcustomize.Rows(i).Cells(2).Value = readnumques(0)
                i = i + 1
            End If
            readnumques.Close()

        Loop
        readcat.Close()

    End Sub
    ''' <summary>
    ''' Must run after fetch_categorydet, because the box count comes from the grid's row count.
    ''' </summary>
    Private Sub procto_createcheckbox()
        Dim i As Integer = 0
        For i = 0 To datagrdcustomize.Rows.Count - 1
            ReDim Preserve chkcust(i)
            chkcust(i) = New CheckBox
            chkcust(i).AutoSize = True
            chkcust(i).Size = New System.Drawing.Size(81, 17)
            chkcust(i).Name = "chkcust" + CStr(i + 1)
            ' Every category starts selected, so saving without changes keeps all listed
            ' categories.
            chkcust(i).CheckState = CheckState.Checked
            chkcust(i).Font = New Font("Microsoft Sans Serif", 10, FontStyle.Regular)

            If i = 0 Then
                chkcust(i).Location = New System.Drawing.Point(607, 94)
            Else
                ' Each box stacks 8 pixels below the previous one. If the first box is 17 pixels
                ' high at Top 94, the second sits at Top 119.
                chkcust(i).Top = chkcust(i - 1).Top + chkcust(i - 1).Height + 8
                chkcust(i).Left = chkcust(i - 1).Left
            End If
            Me.Controls.Add(chkcust(i))
        Next
    End Sub
    ''' <summary>
    ''' Recounts questions per row, using the value in column 0 as the CatInd filter, then renumbers
    ''' column 0 from 1.
    ''' </summary>
    Private Sub disp_numques()
        Dim cmdque As OleDbCommand
        Dim readque As OleDbDataReader
        Dim i As Integer = 0
        For i = 0 To datagrdcustomize.Rows.Count - 1
            cmdque = New OleDbCommand("select count(Qid) from Questions where CatInd=?", con)
            cmdque.Parameters.AddWithValue("@CatInd", datagrdcustomize.Rows(i).Cells(0).Value)
            readque = cmdque.ExecuteReader
            readque.Read()
            datagrdcustomize.Rows(i).Cells(2).Value = readque(0)
            readque.Close()
        Next
        For i = 0 To datagrdcustomize.Rows.Count - 1
            datagrdcustomize.Rows(i).Cells(0).Value = (i + 1)
        Next

    End Sub
    Private Sub butsaveclose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butsaveclose.Click
        Call proctosave_custques()
        Me.Close()
        Me.Dispose(False)
    End Sub
    Private Sub proctosave_custques()
        Dim cmdcust As OleDbCommand
        Dim readcust As OleDbDataReader
        Dim i As Integer = 0
        ' Clearing first makes Cust_Ques hold only the current selection rather than adding to
        ' earlier saves.
        cmdcust = New OleDbCommand("delete * from Cust_Ques", con)
        cmdcust.ExecuteNonQuery()
        For i = 0 To UBound(chkcust)
            If chkcust(i).CheckState = CheckState.Checked Then
                cmdcust = New OleDbCommand("select QId,categories.Index from Questions inner join Categories on Categories.Index = Questions.CatInd where Categories.CatName=?", con)
                ' Categories are matched by name from column 1. Two categories with the same name
                ' would both have their questions inserted.
                cmdcust.Parameters.AddWithValue("@CatName", datagrdcustomize.Rows(i).Cells(1).Value)
                readcust = cmdcust.ExecuteReader
                Do While (readcust.Read)
                    cmdcust = New OleDbCommand("insert into Cust_Ques(Qid,catind)values(?,?)", con)
                    cmdcust.Parameters.AddWithValue("@Qid", readcust(0))
                    cmdcust.Parameters.AddWithValue("@catind", readcust(1))
                    cmdcust.ExecuteNonQuery()
                Loop
                readcust.Close()
            End If
        Next
    End Sub

    Private Sub butcancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butcancel.Click
        Dim cmdcust As OleDbCommand
        Dim readcust As OleDbDataReader
        ' Cancel ignores the checkboxes and refills Cust_Ques with every question, the same as
        ' selecting every category.
        cmdcust = New OleDbCommand("delete * from Cust_Ques", con)
        cmdcust.ExecuteNonQuery()
        cmdcust = New OleDbCommand("select QId,categories.Index from Questions inner join Categories on Categories.Index = Questions.CatInd", con)
        readcust = cmdcust.ExecuteReader
        Do While (readcust.Read)
            cmdcust = New OleDbCommand("insert into Cust_Ques(Qid,catind)values(?,?)", con)
            cmdcust.Parameters.AddWithValue("@Qid", readcust(0))
            cmdcust.Parameters.AddWithValue("@catind", readcust(1))
            cmdcust.ExecuteNonQuery()
        Loop
        readcust.Close()
        Me.Close()
    End Sub
End Class
