Imports System.Drawing
Imports System.Reflection
Imports MiveMex

''' <summary>The drag-and-drop questions of the sample exam: DT2 (QId 4), DT3 (QId 10) and DT1 (QId 6).</summary>
Public Class DragDropTests
    Implements IDisposable

    Public Sub New()
        ' A reader the program left open on its connection (e.g. fetch_custquest's) locks the file for
        ' TestDb's writes until it is finalized.
        GC.Collect() : GC.WaitForPendingFinalizers()
        OpenProgramDb()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Exec("update DragNDrop set AnsSel=0, AnsRand=0 where Qid=4")
        Exec("update DragNDrop1 set AnsSel=NULL where Qid=10")
        Exec("update DragDropType1 set AnsSel=0, AnsRnd=0 where Qid=6")
    End Sub

    Private Shared Function Run(ByVal target As Object, ByVal name As String, ParamArray args() As Object) As Object
        Return target.GetType().GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).Invoke(target, args)
    End Function

    ''' <summary>Drops the label on the slot the way a mouse drop does: through the slot's own DragEnter and DragDrop.</summary>
    Private Shared Sub Drop(ByVal dragged As Label, ByVal slot As Label)
        Dim e As New DragEventArgs(New DataObject(dragged), 0, 0, 0, DragDropEffects.Copy, DragDropEffects.None)
        Run(slot, "OnDragEnter", e)
        Run(slot, "OnDragDrop", e)
    End Sub

    ''' <summary>Shows the form without its Load handler, which the caller runs: an error there then fails
    ''' the test instead of opening the program's crash box.</summary>
    Private Shared Function Shown(Of T As Form)(ByVal f As T, ByVal load As String) As T
        GetType(Form).GetEvent("Load").RemoveEventHandler(f, [Delegate].CreateDelegate(GetType(EventHandler), f, load))
        f.Show()
        Return f
    End Function

    ''' <summary>The exam window shows the question as frmexam_Load does (the rest of the load is left out).</summary>
    Private Shared Function Sitting(ByVal qid As Short) As frmexam
        Dim f = Shown(New frmexam, "frmexam_Load")
        Run(f, "fetch_font_size")
        Run(f, "procto_dispquesandansoption", qid)
        Return f
    End Function

    Private Shared Function Labels(ByVal f As frmDragandDropImage, ByVal field As String) As Label()
        Return DirectCast(GetType(frmDragandDropImage).GetField(field, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(f), Label())
    End Function

    Private Shared Function Question(ByVal text As String) As Label
        Return modcon.lbldragtype2qus.First(Function(l) l IsNot Nothing AndAlso l.Text = text)
    End Function

    <Fact>
    Public Sub DT2_DropSaveShowAgainAndReset()
        Using f = Sitting(4)
            Drop(Question("DHCP"), modcon.lbldragtype2ans(0))
            Drop(Question("DNS"), modcon.lbldragtype2ans(3))
            Run(f, "save_dragtype2ans")
        End Using
        Assert.Equal(New List(Of Long) From {1, 0, 0, 2}, Column("select AnsSel from DragNDrop where Qid=4 order by AnsSrno"))
        Using f = Sitting(4)
            Assert.Equal("DHCP", modcon.lbldragtype2ans(0).Text)
            Assert.Equal("DNS", modcon.lbldragtype2ans(3).Text)
            Run(f, "dispdefaultansfor_dragtype2ques")
            Assert.Equal("Monitors and manages network devices", modcon.lbldragtype2ans(3).Text)
        End Using
        Assert.Equal(New List(Of Long) From {0, 0, 0, 0}, Column("select AnsSel from DragNDrop where Qid=4 order by AnsSrno"))
        ' In a window small enough to scroll, a drag held low on the screen scrolls down to the bottom.
        Using f = Sitting(4)
            f.WindowState = FormWindowState.Normal : f.Size = New Size(800, 420) : Application.DoEvents()
            Cursor.Position = New Point(10, 1000)
            Dim e As New DragEventArgs(New DataObject(Question("DNS")), 0, 10, 1000, DragDropEffects.Copy, DragDropEffects.None)
            Assert.True(f.panelques.VerticalScroll.Visible)
            For i = 0 To f.panelques.VerticalScroll.Maximum \ 2
                Run(modcon.lbldragtype2ans(0), "OnDragOver", e)
            Next
            Assert.Equal(f.panelques.VerticalScroll.Maximum, f.panelques.VerticalScroll.Value)
        End Using
    End Sub

    <Fact>
    Public Sub DT3_DropSaveShowAgainAndReset()
        Using f = Sitting(10)
            Drop(Question("Physical"), modcon.lbldragtype2ans(0))
            Drop(Question("Transport"), modcon.lbldragtype2ans(2))
            Run(f, "save_dragtype3ans")
        End Using
        Assert.Equal("Physical", Scalar("select AnsSel from DragNDrop1 where Qid=10 and AnsInd=1"))
        Assert.Equal("Transport", Scalar("select AnsSel from DragNDrop1 where Qid=10 and AnsInd=3"))
        Using f = Sitting(10)
            Assert.Equal("Transport", modcon.lbldragtype2ans(2).Text)
            ' A Reset answer is saved empty and does not come back on the next visit.
            Run(f, "dispdefaultansfor_dragtype3ques")
            Run(f, "save_dragtype3ans")
        End Using
        Assert.Equal(0L, CLng(Scalar("select count(*) from DragNDrop1 where Qid=10 and AnsSel<>''")))
    End Sub

    ''' <summary>DragLeave passes plain EventArgs; it greys a slot only while the slot is empty.</summary>
    <Theory>
    <InlineData(4S, "DNS")>
    <InlineData(10S, "Network")>
    Public Sub DragLeave_GreysOnlyAnEmptySlot(ByVal qid As Short, ByVal text As String)
        Using f = Sitting(qid)
            Dim empty As Label = modcon.lbldragtype2ans(1), filled As Label = modcon.lbldragtype2ans(0)
            Drop(Question(text), filled)
            For Each slot In {empty, filled}
                Run(slot, "OnDragEnter", New DragEventArgs(New DataObject(Question(text)), 0, 0, 0, DragDropEffects.Copy, DragDropEffects.None))
                Run(slot, "OnDragLeave", EventArgs.Empty)
            Next
            Assert.Equal(Color.LightGray, empty.BackColor)
            Assert.Equal(Color.AliceBlue, filled.BackColor)
        End Using
    End Sub

    <Fact>
    Public Sub DT1_DropSaveShowAgainAndReset()
        modcon.gintqid = 6
        modcon.gintfontsize = 10
        Using f = Shown(New frmDragandDropImage, "frmDragandDropImage_Load")
            Run(f, "frmDragandDropImage_Load", f, EventArgs.Empty)
            Assert.NotNull(f.PicboxQuestion.Image)
            Dim options = Labels(f, "lbldragtype1ansoption")
            Drop(options.First(Function(l) l.Text = "Router"), Labels(f, "lbldragans")(0))
            Drop(options.First(Function(l) l.Text = "Hub"), Labels(f, "lbldragans")(2))
            f.cmdSave.PerformClick()
        End Using
        Assert.Equal(New List(Of Long) From {1, 0, 4, 0}, Column("select AnsSel from DragDropType1 where Qid=6 order by AnsSrNo"))
        Using f = Shown(New frmDragandDropImage, "frmDragandDropImage_Load")
            Run(f, "frmDragandDropImage_Load", f, EventArgs.Empty)
            Assert.Equal("Hub", Labels(f, "lbldragans")(2).Text)
            ' Reset asks first: answer Yes in the box, then Save & Close.
            Answering(AddressOf f.cmdReset.PerformClick, "Yes")
            f.cmdSave.PerformClick()
        End Using
        Assert.Equal(New List(Of Long) From {0, 0, 0, 0}, Column("select AnsSel from DragDropType1 where Qid=6 order by AnsSrNo"))
    End Sub
End Class
