Imports System.Drawing.Printing
Imports System.IO
Imports System.Reflection
Imports System.Text
Imports MicrostationDGN_Info

''' <summary>
''' Each job through the menus and controls of the program's own window. The steps share the
''' window and its state, as a user does, so they run in the order written here.
''' </summary>
<TestCaseOrderer("Tests.DeclarationOrder", "Tests")>
Public Class FormTests
    ''' <summary>
    ''' Steps that call Analyse read this design file from the test output folder, and SampleRows
    ''' holds the rows it must produce.
    ''' </summary>
    Private Shared ReadOnly Sample As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "sample.dgn")
    ''' <summary>
    ''' Grid column headers in display order, joined by "|" so the same string can be split for the
    ''' header check and turned by TabText into the first line of saved and copied text.
    ''' </summary>
    Private Const Header As String = "Lfd. Nr.|DGN ID|ID64|Test|Typ|Ebene|Farbe|Linienart|Linienstärke"
    ''' <summary>
    ''' Expected visible rows for Sample in grid order, with cells in Header's order; tests pick
    ''' rows by 0-based index, so SampleRows(1) is the row whose Lfd. Nr. is 2.
    ''' </summary>
    Private Shared ReadOnly SampleRows() As String = {
        "1|9130|13|False|LineString (4)|3|4|1|2",
        "2|9200|14|False|LineString (4)|5|7|0|0",
        "3|9278|15|False|Polygonfläche (6)|5|1|2|3",
        "4|9364|16|False|Text (17)|8|2|0|1",
        "5|9446|17|True|Zelle (2) (Zell-Name: BAUM)|NotFound|0|0|0",
        "6|9694|21|False|Linie (3)|12|9|3|5"}
    ''' <summary>
    ''' 0-based position of the Ebene column in Header, used both as the grid column and as the
    ''' index of its filter box in My_ComboBoxArray.
    ''' </summary>
    Private Const Ebene As Integer = 5

    Private Shared Function VisibleRows(ByVal F As Form1) As String()
        ' CStr turns a cell whose value is Nothing into an empty string, which is why edited rows
        ' later compare with "||" in place of the removed number.
        Return (From Row As DataGridViewRow In F.DataView.Rows Where Row.Visible
                Select String.Join("|", From Cell As DataGridViewCell In Row.Cells Select CStr(Cell.Value))).ToArray()
    End Function

    ''' <summary>
    ''' The lines as Speichern and Kopieren write them: tab-separated, a tab after each value.
    ''' </summary>
    Private Shared Function TabText(ByVal Lines As IEnumerable(Of String), ByVal NewLine As String) As String
        ' Example: "a|b" with vbNewLine becomes "a", tab, "b", tab, CR LF, so each line, the
        ' header included, ends with a tab before the line break.
        Return String.Concat(From Line In Lines Select Line.Replace("|", vbTab) & vbTab & NewLine)
    End Function

    Private Shared Sub Analyse(ByVal F As Form1, ByVal FileName As String)
        ' The name is set first because Start is enabled only for an existing file, and
        ' PerformClick does nothing on a disabled button.
        F.TextFileName.Text = FileName
        F.ButtonStart.PerformClick()
    End Sub

    ''' <summary>
    ''' Chooses a value in a filter box; the program reacts when the box's list closes.
    ''' </summary>
    Private Shared Sub Choose(ByVal Column As Integer, ByVal Value As String)
        ' Filter boxes live in the shared array on Form1 and are indexed like the grid columns.
        Dim Box As ComboBox = Form1.My_ComboBoxArray(Column)
        Box.SelectedItem = Value
        ' Setting SelectedItem alone does not filter; OnDropDownClosed is protected, so reflection
        ' raises DropDownClosed as a closing list would.
        GetType(ComboBox).GetMethod("OnDropDownClosed", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Box, {EventArgs.Empty})
    End Sub

    <Fact>
    Public Sub WindowOpensWithColumnsAndStartDisabled()
        Run(Sub()
                Dim F = Window()
                Assert.Equal("DGN Fileinfo", F.Text)
                ' Header.Split gives the expected header texts in column order.
                Assert.Equal(Header.Split("|"c), From Column As DataGridViewColumn In F.DataView.Columns Select Column.HeaderText)
                ' No file name has been entered yet, so Start must still be disabled.
                Assert.False(F.ButtonStart.Enabled)
                Assert.Equal("Bereit", F.ToolStripStatusLabel.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub FileNameBoxEnablesStartOnlyForAnExistingFile()
        Run(Sub()
                Dim F = Window()
                ' Appending ".fehlt" gives a path with no file, which must turn the box yellow and
                ' keep Start disabled.
                F.TextFileName.Text = Sample & ".fehlt"
                Assert.Equal(Color.Yellow, F.TextFileName.BackColor)
                Assert.Equal("Datei nicht gefunden!", F.ToolStripStatusLabel.Text)
                Assert.False(F.ButtonStart.Enabled)
                ' Switching back to the existing sample enables Start again and resets the status
                ' text.
                F.TextFileName.Text = Sample
                Assert.True(F.ButtonStart.Enabled)
                Assert.Equal("Bereit", F.ToolStripStatusLabel.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub OptionenStoreTheErrorLogFolder()
        ' A fresh temporary folder, so the accepted path exists while the "fehlt" path beneath it
        ' does not.
        Dim Folder As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
        Run(Sub()
                Window().OptionenToolStripMenuItem.PerformClick()
                ' Lets the window process the messages that showing the options dialog queued
                ' before its default instance is read.
                Application.DoEvents()
                Dim Dialog As Optionen = MicrostationDGN_Info.My.MyProject.Forms.Optionen
                Dialog.CheckBoxNoErrorStop.Checked = False
                ' The log folder box is enabled only while the no-error-stop box is checked.
                Assert.False(Dialog.TextBoxErrorLog.Enabled)
                Dialog.CheckBoxNoErrorStop.Checked = True
                ' A folder that doesn't exist is refused with a message and nothing is stored.
                Dialog.TextBoxErrorLog.Text = Path.Combine(Folder, "fehlt")
                ' The refusal is a modal message box titled "Fehler"; after CloseDialogOf closes
                ' it, the dialog must stay open with logging still off.
                Assert.Equal("Fehler", CloseDialogOf(Sub() Dialog.OK_Button.PerformClick()))
                Assert.False(Form1.My_ErrorLog)
                Assert.True(Dialog.Visible)
                Dialog.TextBoxErrorLog.Text = Folder
                Dialog.OK_Button.PerformClick()
                Assert.Equal(Folder, Form1.My_ErrorLogFolder)
                Assert.True(Form1.My_ErrorLog)
                Assert.True(Dialog.IsDisposed)
                ' My_ErrorLog is shared state that later steps read, so logging is switched off
                ' again here.
                Form1.My_ErrorLog = False
            End Sub)
    End Sub

    <Fact>
    Public Sub InfoOpensTheAboutBox()
        Run(Sub()
                Window().InfoToolStripMenuItem.PerformClick()
                Application.DoEvents()
                Dim About As AboutBox = MicrostationDGN_Info.My.MyProject.Forms.AboutBox
                Assert.True(About.Visible)
                ' The label must match the program assembly's version, built the same way as in
                ' AboutBox_Load.
                Assert.Equal("Version " & GetType(Form1).Assembly.GetName().Version.ToString(), About.LabelVersion.Text)
                About.OK_Button.PerformClick()
                ' A form shown without ShowDialog is disposed when it closes.
                Assert.True(About.IsDisposed)
            End Sub)
    End Sub

    <Fact>
    Public Sub StartListsTheGraphicElements()
        Run(Sub()
                Dim F = Window()
                Analyse(F, Sample)
                ' The whole list of visible rows must match, in order.
                Assert.Equal(SampleRows, VisibleRows(F))
                Assert.Equal("Bereit", F.ToolStripStatusLabel.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub StartLogsErrorsWhenLoggingIsOn()
        Dim Folder As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
        Dim NoDesignFile As String = Path.Combine(Folder, "leer.dgn")
        ' The empty file exists, so Start is enabled, but reading it as a design file fails.
        File.WriteAllText(NoDesignFile, "")
        Run(Sub()
                Dim F = Window()
                Analyse(F, Sample)
                Form1.My_ErrorLog = True
                ' Logging is turned on through the shared fields directly rather than through the
                ' options dialog.
                Form1.My_ErrorLogFolder = Folder
                Try
                    ' With logging on, the error goes to the log instead of a message box, so no
                    ' modal dialog may come up and CloseDialogOf returns Nothing.
                    Assert.Null(CloseDialogOf(Sub() Analyse(F, NoDesignFile)))
                Finally
                    ' Reset in Finally so that a failed assertion cannot leave logging on for the
                    ' later steps.
                    Form1.My_ErrorLog = False
                End Try
                Assert.StartsWith("Bei der Verarbeitung sind ", F.ToolStripStatusLabel.Text)
                Assert.Contains(" Fehler aufgetreten", F.ToolStripStatusLabel.Text)
            End Sub)
        ' Checked after the UI work is done; the log is read as UTF-16 and must name the handler
        ' in which the error arose.
        Assert.Contains("Modul: ButtonStart_Click", File.ReadAllText(Path.Combine(Folder, "Error.log"), Encoding.Unicode))
    End Sub

    <Fact>
    Public Sub FilterShowsOnlyTheChosenValues()
        Run(Sub()
                Dim F = Window()
                Analyse(F, Sample)
                ' The Filter item toggles the filter boxes: this click shows them, and a second
                ' click shows all rows again.
                F.FilterToolStripMenuItem.PerformClick()
                Assert.All(Form1.My_ComboBoxArray, Sub(Box) Assert.True(Box.Visible))
                ' Each box lists "(Alle)" first, then its column's distinct values sorted as text:
                ' the Ebene cells 3, 5, 5, 8, NotFound and 12 give 12, 3, 5, 8 and NotFound.
                Assert.Equal({"(Alle)", "12", "3", "5", "8", "NotFound"}, From Item In Form1.My_ComboBoxArray(Ebene).Items Select CStr(Item))
                Choose(Ebene, "5")
                ' Rows 2 and 3 are the two with Ebene 5, and the status counts visible rows
                ' against all rows, 2 of 6.
                Assert.Equal({SampleRows(1), SampleRows(2)}, VisibleRows(F))
                Assert.Equal("2 von 6 Elementen werden angezeigt", F.ToolStripStatusLabel.Text)
                ' A second box narrows the rows the first one left.
                Choose(7, "2")
                Assert.Equal({SampleRows(2)}, VisibleRows(F))
                F.FilterToolStripMenuItem.PerformClick()
                ' A second click on Filter hides the boxes and shows every row again.
                Assert.Equal(SampleRows, VisibleRows(F))
                Assert.Equal("Bereit", F.ToolStripStatusLabel.Text)
                ' A property read that was skipped leaves a cell without a value: its box offers
                ' it as an empty text.
                F.DataView.Rows(0).Cells(2).Value = Nothing
                F.FilterToolStripMenuItem.PerformClick()
                ' Choosing the empty text keeps only that row, shown with "||" in place of "|13|".
                Choose(2, "")
                Assert.Equal({SampleRows(0).Replace("|13|", "||")}, VisibleRows(F))
                ' Closes the filter so that the next step starts with all rows visible.
                F.FilterToolStripMenuItem.PerformClick()
            End Sub)
    End Sub

    <Fact>
    Public Sub SpeichernWritesTheVisibleRows()
        ' Speichern writes DgnInfo.log next to the program's assembly; deleting it first ensures
        ' that the file read afterwards comes from this step.
        Dim LogFile As String = Path.Combine(Path.GetDirectoryName(GetType(Form1).Assembly.Location), "DgnInfo.log")
        File.Delete(LogFile)
        Run(Sub()
                Dim F = Window()
                Analyse(F, Sample)
                F.FilterToolStripMenuItem.PerformClick()
                ' Only rows 2 and 3 remain visible, so only they follow the header in the file.
                Choose(Ebene, "5")
                ' A cell without a value, as a skipped property read leaves it, is written empty.
                F.DataView.Rows(1).Cells(2).Value = Nothing
                F.SpeichernToolStripMenuItem.PerformClick()
                F.FilterToolStripMenuItem.PerformClick()
            End Sub)
        ' Expected content: the header and the two visible rows, with lines ended by
        ' Environment.NewLine, read back as UTF-16.
        Assert.Equal(TabText({Header, SampleRows(1).Replace("|14|", "||"), SampleRows(2)}, Environment.NewLine), File.ReadAllText(LogFile, Encoding.Unicode))
    End Sub

    <Fact>
    Public Sub KopierenPutsTheVisibleRowsOnTheClipboard()
        Run(Sub()
                Dim F = Window()
                Analyse(F, Sample)
                F.FilterToolStripMenuItem.PerformClick()
                Choose(Ebene, "5")
                F.DataView.Rows(1).Cells(2).Value = Nothing
                F.KopierenToolStripMenuItem.PerformClick()
                F.FilterToolStripMenuItem.PerformClick()
                ' The clipboard needs an STA thread, which Run's UI thread provides; Kopieren ends
                ' its lines with vbNewLine.
                Assert.Equal(TabText({Header, SampleRows(1).Replace("|14|", "||"), SampleRows(2)}, vbNewLine), Clipboard.GetText())
            End Sub)
    End Sub

    <Fact>
    Public Sub AnotherFileNameEmptiesTheGrid()
        Run(Sub()
                Dim F = Window()
                Analyse(F, Sample)
                ' Entering any other existing file name clears the previous results before Start
                ' is clicked.
                F.TextFileName.Text = GetType(Form1).Assembly.Location
                Assert.Equal(0, F.DataView.Rows.Count)
            End Sub)
    End Sub

    <Fact>
    Public Sub DruckenOnAnEmptyGridPrintsNothing()
        Run(Sub()
                Dim F = Window()
                F.DataView.Rows.Clear()
                Form1.PrintPageNo = 0
                ' With no rows, printing reports a modal error titled "Fehler beim Drucken" and no
                ' page is counted, so PrintPageNo stays at the 0 set above.
                Assert.Equal("Fehler beim Drucken", CloseDialogOf(Sub() F.DruckenToolStripMenuItem.PerformClick()))
                Assert.Equal(0, Form1.PrintPageNo)
            End Sub)
    End Sub

    <Fact>
    Public Sub DruckenCountsThePagesOfTheVisibleRows()
        Run(Sub()
                Dim F = Window()
                ' A row fits while it ends above the bottom margin; the first line holds the header.
                Dim Probe As New PrintDocument With {.PrintController = New PreviewPrintController}
                Dim Height As Integer
                AddHandler Probe.PrintPage, Sub(Sender, E) Height = E.MarginBounds.Height
                Probe.Print()
                ' Each row takes the font height plus 2, and one line goes to the header; for
                ' example, a margin height of 1000 and a font height of 15 give (1000 - 1) \ 17 =
                ' 58 rows.
                Dim RowsPerPage As Integer = (Height - 1) \ (F.DataView.Font.Height + 2)
                ' One row more than a page holds is visible; as many again are hidden. The ID64
                ' cells are left without a value, as a skipped property read leaves them.
                F.DataView.Rows.Clear()
                ' The odd-numbered rows are visible: RowsPerPage + 1 of them, one more than a page
                ' holds, so the visible rows need exactly 2 pages, while the RowsPerPage hidden
                ' rows must not add pages.
                For Number As Integer = 1 To 2 * RowsPerPage + 1
                    F.DataView.Rows.Add(Number, 0, Nothing, False, "Linie (3)", "1", "0", "0", "0")
                    F.DataView.Rows(Number - 1).Visible = Number Mod 2 = 1
                Next
                F.DruckenToolStripMenuItem.PerformClick()
                Assert.Equal(2, Form1.PrintPageNo)
                Assert.Equal(2, Form1.PrintPageCount)
            End Sub)
    End Sub

    <Fact>
    Public Sub SeitenansichtRendersThePages()
        Run(Sub()
                Dim F = Window()
                Analyse(F, Sample)
                ' Reset so that the count after the preview covers only this run.
                Form1.PrintRowPos = 0
                ' The preview is modal; a title that is not Nothing shows that it came up and was
                ' closed.
                Assert.NotNull(CloseDialogOf(Sub() F.SeitenansichtToolStripMenuItem.PerformClick()))
                ' All six sample rows fit on one page, so the row position ends at 6 after one
                ' page.
                Assert.Equal(SampleRows.Length, Form1.PrintRowPos)
                Assert.Equal(1, Form1.PrintPageNo)
            End Sub)
    End Sub

    <Fact>
    Public Sub BeendenClosesTheWindowAndQuitsTheApplication()
        Run(Sub()
                Dim F = Window()
                Analyse(F, Sample)
                ' The automation object is held in a private shared field and is read before
                ' Beenden, so it can still be checked after the window is gone.
                Dim Cad As Object = GetType(Form1).GetField("ObjUStation", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing)
                F.BeendenToolStripMenuItem.PerformClick()
                Assert.True(F.IsDisposed)
                ' A late-bound call on Object; once the application object has quit, no design
                ' file is active.
                Assert.Null(Cad.ActiveDesignFile)
            End Sub)
    End Sub
End Class
