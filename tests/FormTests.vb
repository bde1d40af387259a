Imports System.Drawing
Imports System.Reflection

''' <summary>
''' The jobs of the Registra window, driven through its own handlers on the form the program makes.
''' </summary>
Public Class FormTests
    Implements IDisposable

    ''' <summary>
    ''' Each test instance gets its own uniquely named temp folder, so one test's files and
    ''' registered list never meet another's; Dispose deletes the folder recursively.
    ''' </summary>
    Private ReadOnly dir As String = Path.Combine(Path.GetTempPath(), "registra-" & Guid.NewGuid().ToString("N"))
    ''' <summary>
    ''' The form is built fresh for each test instance and shown in the constructor, so every test
    ''' starts with an empty grid.
    ''' </summary>
    Private ReadOnly frm As New RegistraCOM.Registra

    Public Sub New()
        Directory.CreateDirectory(dir)
        ' The variable points at a file inside the test folder, and Registered reads the same
        ' variable back; the tests treat the lines of that file as the paths that are currently
        ' registered.
        Environment.SetEnvironmentVariable("REGSVR32_LIST", Path.Combine(dir, "registered.txt"))
        frm.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        frm.Dispose()
        Directory.Delete(dir, True)
    End Sub

    ''' <summary>
    ''' Content defaults to "MZ"; RegistraRunsEachTickedRow writes "text" for the row it expects to
    ''' fail, so the file's content is what separates success from failure there.
    ''' </summary>
    Private Function NewFile(name As String, Optional content As String = "MZ") As String
        Dim p As String = Path.Combine(dir, name)
        File.WriteAllText(p, content)
        Return p
    End Function

    ' Calls a control's protected On... method, as Windows Forms does when the event comes.
    Private Shared Sub Raise(target As Control, method As String, e As EventArgs)
        ' GetMethod with Instance and NonPublic finds the protected handler by name; a misspelled
        ' name returns Nothing, so the Invoke throws and the test fails.
        target.GetType().GetMethod(method, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(target, New Object() {e})
    End Sub

    Private Function Drag(method As String, ParamArray files As String()) As DragEventArgs
        ' The paths are wrapped as FileDrop data, with All allowed and Effect starting at None, so
        ' a test that reads Effect afterwards sees only what the form's handler set.
        Dim e As New DragEventArgs(New DataObject(DataFormats.FileDrop, files), 0, 0, 0, DragDropEffects.All, DragDropEffects.None)
        Raise(frm, method, e)
        Return e
    End Function

    Private Function Registered() As String()
        Dim list As String = Environment.GetEnvironmentVariable("REGSVR32_LIST")
        ' A missing list file counts as nothing registered, so a check made before any
        ' registration gets an empty array instead of an exception.
        Return If(File.Exists(list), File.ReadAllLines(list), New String() {})
    End Function

    Private Sub AddRows(ParamArray files As String())
        For Each f As String In files
            ' Each path goes in the way a user adds it, typed into the box and then added with the
            ' button, so only files that exist become rows.
            frm.txtFiles.Text = f
            frm.cmdAggiungi.PerformClick()
        Next
    End Sub

    Private Function Color(row As Integer) As Color
        ' Samples pixel (8, 8) of the bitmap in the Esito column; the tests read alpha 0 as no
        ' result yet, green without red as success, and red without green as failure.
        Return CType(frm.grdFiles(2, row).Value, Bitmap).GetPixel(8, 8)
    End Function

    <Fact>
    Public Sub WindowOpensWithItsControls()
        Assert.Equal("Registra oggetti COM", frm.Text)
        Assert.Equal("Apri", frm.cmdSfoglia.Text)
        Assert.NotNull(frm.cmdSfoglia.Image)
        ' Column order matters, because the other tests use index 0 for the tick box, 1 for the
        ' path and 2 for the result.
        Assert.Equal({"Registra", "File", "Esito"}, frm.grdFiles.Columns.Cast(Of DataGridViewColumn).Select(Function(c) c.HeaderText))
        Assert.Equal({"Aggiungi", "Elimina", "Registra"}, {frm.cmdAggiungi.Text, frm.cmdElimina.Text, frm.cmdRegistra.Text})
        Assert.True(frm.AllowDrop)
    End Sub

    <Fact>
    Public Sub AggiungiAddsAnExistingFileOnly()
        Dim dll As String = NewFile("a.dll")
        ' An existing path, a missing path and an empty string each clear the box, but only the
        ' existing path becomes a row.
        For Each typed As String In {dll, Path.Combine(dir, "missing.dll"), ""}
            frm.txtFiles.Text = typed
            frm.cmdAggiungi.PerformClick()
            Assert.Equal("", frm.txtFiles.Text)
        Next
        Assert.Equal(1, frm.grdFiles.Rows.Count)
        Assert.Equal(True, frm.grdFiles(0, 0).Value)
        Assert.Equal(dll, frm.grdFiles(1, 0).Value)
        ' A newly added row's result image is fully transparent at the sampled pixel.
        Assert.Equal(0, Color(0).A)
    End Sub

    <Fact>
    Public Sub EnterAddsAnExistingLibraryOnly()
        ' An existing .txt file and a missing .ocx both leave the text untouched, so Enter needs
        ' the file to exist and also to have a library extension.
        For Each typed As String In {NewFile("a.txt"), Path.Combine(dir, "missing.ocx")}
            frm.txtFiles.Text = typed
            Raise(frm.txtFiles, "OnKeyDown", New KeyEventArgs(Keys.Enter))
            Assert.Equal(typed, frm.txtFiles.Text)
        Next
        ' The upper-case "OCX" is accepted, which shows that the extension check ignores case.
        Dim ocx As String = NewFile("b.OCX")
        frm.txtFiles.Text = ocx
        Raise(frm.txtFiles, "OnKeyDown", New KeyEventArgs(Keys.Enter))
        Assert.Equal("", frm.txtFiles.Text)
        Assert.Equal(ocx, frm.grdFiles(1, 0).Value)
        Assert.Equal(1, frm.grdFiles.Rows.Count)
    End Sub

    <Fact>
    Public Sub DropTakesOnlyLibraries()
        ' A lone .txt file gives None, while one .Dll among the dragged files is enough for Copy.
        Assert.Equal(DragDropEffects.None, Drag("OnDragEnter", "/x/a.txt").Effect)
        Assert.Equal(DragDropEffects.Copy, Drag("OnDragEnter", "/x/a.txt", "/x/b.Dll").Effect)
        ' Dropped paths under /x need not exist; only the .dll and .ocx become rows, and they keep
        ' the order in which they were dropped.
        Drag("OnDragDrop", "/x/a.dll", "/x/b.txt", "/x/c.ocx")
        Assert.Equal({"/x/a.dll", "/x/c.ocx"}, frm.grdFiles.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(1).Value)))
    End Sub

    <Fact>
    Public Sub RegistraRunsEachTickedRow()
        Dim good As String = NewFile("good.dll"), bad As String = NewFile("bad.dll", "text"), skipped As String = NewFile("skip.ocx")
        AddRows(good, bad, skipped)
        ' Unticking the third row keeps it out of the run.
        frm.grdFiles(0, 2).Value = False
        frm.cmdRegistra.PerformClick()
        ' The result cell's Tag is True for success, False for failure and Nothing for a row that
        ' was skipped.
        Assert.Equal({True, False, Nothing}, frm.grdFiles.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(2).Tag))
        Assert.True(Color(0).G > 0 AndAlso Color(0).R = 0)
        Assert.True(Color(1).R > 0 AndAlso Color(1).G = 0)
        Assert.Equal(0, Color(2).A)
        ' Only the good file is listed, because the bad one failed and the skipped one was never
        ' run.
        Assert.Equal({good}, Registered())
    End Sub

    <Fact>
    Public Sub EliminaUnregisters()
        Dim good As String = NewFile("good.dll")
        AddRows(good)
        frm.cmdRegistra.PerformClick()
        Assert.Equal({good}, Registered())
        frm.cmdElimina.PerformClick()
        Assert.Empty(Registered())
        ' After Elimina the list is empty again, yet the row's result Tag still reads True.
        Assert.Equal(True, frm.grdFiles(2, 0).Tag)
    End Sub

    <Fact>
    Public Sub DoubleClickOnARowRunsRegsvr32()
        Dim good As String = NewFile("good.dll")
        AddRows(good)
        ' Mono's grid never raises the event for the header, so its RowIndex -1 goes to the handler itself.
        frm.GetType().GetMethod("grdFiles_CellDoubleClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(frm, New Object() {frm.grdFiles, New DataGridViewCellEventArgs(1, -1)})
        Raise(frm.grdFiles, "OnCellDoubleClick", New DataGridViewCellEventArgs(1, 0))
        ' The registration finishes after OnCellDoubleClick returns, so the list is polled every
        ' 50 ms, up to 100 times (about 5 seconds), before the assertion.
        Dim waited As Integer = 0
        While Registered().Length = 0 AndAlso waited < 100
            Threading.Thread.Sleep(50)
            waited += 1
        End While
        Assert.Equal({good}, Registered())
        ' Unlike the Registra button, the double click leaves the row's result Tag at Nothing.
        Assert.Null(frm.grdFiles(2, 0).Tag)
    End Sub
End Class
