''' <summary>
''' Checks the Models tab's table of models and the media grid's row buttons on a form opened over a
''' laid-out folder. Cell reads TableLayoutPanel4 by position: model rows start at row 1, with the
''' name in column 0, the path in column 1, the source in column 2 and a remove button in column 4.
''' Browsing goes through FilesToPick; an empty queue makes the Helpers timer cancel the file
''' dialog. Any refusal appears as a message box that the timer records in Messages.
''' </summary>
Public Class ModelsTests
    ''' <summary>
    ''' GetControlFromPosition returns Nothing for an empty cell, so reading a row past the last
    ''' model throws.
    ''' </summary>
    Private Shared Function Cell(form As Form1, column As Integer, row As Integer) As String
        Return form.TableLayoutPanel4.GetControlFromPosition(column, row).Text
    End Function

    <Fact>
    Public Sub ModelsFoundAtStartAndAddedWithBrowseAreListedAndOffered()
        Dim folder = LaidOutFolder()
        Dim manual = Path.Combine(folder, "ggml-small.bin")
        File.WriteAllText(manual, "stand-in model")
        Dim form = OpenForm()
        form.TabControl1.SelectedTab = form.TabPage2
        ' The model found by the start-up scan fills row 1 and is marked "AutoScan".
        Assert.Equal({"ggml-test.bin", "AutoScan"}, {Cell(form, 0, 1), Cell(form, 2, 1)})
        FilesToPick.Enqueue(manual)
        form.Browse_Model_BTN.PerformClick()
        Assert.Equal({manual, "Manual load"}, {Cell(form, 1, 2), Cell(form, 2, 2)})
        ' A scanned model is offered by its relative path, a browsed one by the full path picked,
        ' and the preferred choice stays on the first.
        Assert.Equal({"Models/ggml-test.bin", manual}, form.Preferred_model_Combo.Items.Cast(Of String)().ToArray())
        Assert.Equal({"Models/ggml-test.bin", manual}, form.Model.Items.Cast(Of String)().ToArray())
        Assert.Equal("Models/ggml-test.bin", form.Preferred_model_Combo.Text)
        form.Close()
    End Sub

    <Fact>
    Public Sub RepeatedModelAndMissingPathAreRefused()
        Dim folder = LaidOutFolder()
        Dim form = OpenForm()
        form.TabControl1.SelectedTab = form.TabPage2
        FilesToPick.Enqueue(Path.Combine(folder, "Models", "ggml-test.bin"))
        form.Browse_Model_BTN.PerformClick()
        FilesToPick.Enqueue(Path.Combine(folder, "Models", "ggml-test.bin"))
        form.Browse_Model_BTN.PerformClick()
        ' The first pick of the full path is accepted, because the scan listed the model by its
        ' relative path; the second identical pick is refused.
        Assert.Contains("This model is already loaded: <" & Path.Combine(folder, "Models", "ggml-test.bin") & ">.", Messages)
        ' The dialog cancelled gives no path.
        form.Browse_Model_BTN.PerformClick()
        ' With the queue empty, the timer leaves the name blank and presses Cancel, so the form
        ' receives no path.
        Assert.Contains("Path does not exist: ", Messages)
        ' Three rows means row 0 plus the scanned and the first browsed model; neither refusal
        ' added a row.
        Assert.Equal(3, form.TableLayoutPanel4.RowCount)
        form.Close()
    End Sub

    <Fact>
    Public Sub RemovingAMiddleModelShiftsTheRestUp()
        LaidOutFolder()
        File.WriteAllText(Path.Combine("Models", "ggml-x.bin"), "stand-in model")
        File.WriteAllText(Path.Combine("Models", "ggml-y.bin"), "stand-in model")
        Dim form = OpenForm()
        form.TabControl1.SelectedTab = form.TabPage2
        ' The names are read back in table order, because the order the scan lists them in is not
        ' assumed.
        Dim names = Enumerable.Range(1, 3).Select(Function(r) Cell(form, 0, r)).ToList()
        ' Column 4 of row 2 holds the remove button of the middle model.
        CType(form.TableLayoutPanel4.GetControlFromPosition(4, 2), Button).PerformClick()
        Assert.Equal(3, form.TableLayoutPanel4.RowCount)
        Assert.Equal({names(0), names(2)}, {Cell(form, 0, 1), Cell(form, 0, 2)})
        Assert.Equal(2, form.Preferred_model_Combo.Items.Count)
        form.Close()
    End Sub

    <Fact>
    Public Sub GridButtonsBrowseCloneAndRemoveARow()
        LaidOutFolder()
        Dim form = OpenForm()
        FilesToPick.Enqueue(MakeMedia("one.wav", 1))
        form.Browse_Input_BTN.PerformClick()
        Dim grid = form.DataGridView1
        FilesToPick.Enqueue(MakeMedia("two.wav", 2))
        ' Raise calls OnCellContentClick directly, as a click on row 0's browse cell would. The
        ' row's file is replaced by the next queued pick, and its timing comes from the media
        ' length: 2 s gives "00:00:02".
        Raise(grid, "OnCellContentClick", New DataGridViewCellEventArgs(grid.Columns("BrowseBTN").Index, 0))
        Assert.Equal({"two.wav", "00:00:02"}, {grid.Rows(0).Cells("FileName").Value, grid.Rows(0).Cells("Timing").Value})
        Raise(grid, "OnCellContentClick", New DataGridViewCellEventArgs(grid.Columns("CloneBTN").Index, 0))
        Assert.Equal(2, grid.Rows.Count)
        Assert.Equal(grid.Rows(0).Cells("FilePath").Value, grid.Rows(1).Cells("FilePath").Value)
        Raise(grid, "OnCellContentClick", New DataGridViewCellEventArgs(grid.Columns("RemoveBTN").Index, 0))
        Assert.Equal(1, grid.Rows.Count)
        form.Close()
    End Sub
End Class
