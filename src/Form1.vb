' Reads every graphical element of a design file through a late-bound automation object and lists,
' in the DataView grid, each element's running number, file position, ID64, complex flag, type,
' level, color, line style and line weight. ButtonStart_Click opens the file named in TextFileName
' and walks the model's graphical element cache. It hands each element to
' ElementInformationenAuslesen, which first calls msdElementTyp to turn the numeric type into a
' label. A row of nine combo boxes above the grid works as a column filter:
' FilterToolStripMenuItem_Click shows, hides and refills them, and FilterKriterienAnwenden hides
' rows that do not match the chosen values. The visible rows can be saved as tab-separated Unicode
' text, copied to the clipboard or printed, with shared fields such as PrintRowPos and
' My_LastFilter carrying state between handlers.
Imports System.Drawing.Printing
Imports System.IO
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports System.Environment
Public Class Form1

#Region "Variablen"
    ''' <summary>
    ''' Late-bound automation object created in Form1_Shown; every call on it is resolved at run
    ''' time, so it must be set before ButtonStart_Click or Form1_FormClosed run.
    ''' </summary>
    Private Shared ObjUStation As Object
    Private Shared ObjWriteDgnInfo As TextWriter
    ''' <summary>
    ''' Error-log writer, opened at the start of an analysis and closed at its end only when
    ''' My_ErrorLog is True; the error handlers write to it under the same condition.
    ''' </summary>
    Private Shared ObjWriteErrorLog As TextWriter
    ''' <summary>
    ''' Type label set by msdElementTyp and read straight afterwards in
    ''' ElementInformationenAuslesen, so the two calls must stay in that order.
    ''' </summary>
    Private Shared My_AktuellElementType As String = "NONE"
    Private Shared My_AktuellesElement As Integer = 0
    Private Shared My_AnzahlElements As Integer = 0
    Private Shared My_Error As Boolean = False
    Private Shared My_ApplicationRun As Boolean = False
    ''' <summary>
    ''' Nine filter combo boxes, indices 0 to 8, one per grid column; the single-digit index at the
    ''' end of each control name is parsed by the filter code.
    ''' </summary>
    Friend Shared My_ComboBoxArray(8) As ComboBox
    Private Shared My_DgnInfo As String = ""
    Private Shared My_DgnInfoElementsCount As Integer = 1
    Private Shared My_GefilterteElemente As Integer
    ''' <summary>
    ''' Target of plain Save; Save As replaces it, and a change of the file name in TextFileName
    ''' resets it to this default.
    ''' </summary>
    Private Shared My_DgnInfoLogFile As String = My.Application.Info.DirectoryPath & "\DgnInfo.log"
    Private Shared My_ErrorCount As Integer = 0
    Friend Shared My_ErrorLog As Boolean = False
    ''' <summary>
    ''' Joined directly to My_ErrorLogFolder, so it carries the leading backslash.
    ''' </summary>
    Friend Shared My_ErrorLogFile As String = "\Error.log"
    Friend Shared My_ErrorLogFolder As String = My.Application.Info.DirectoryPath
    Private Shared My_FilterArrayComboBox As New ArrayList
    ''' <summary>
    ''' True while the filter row is shown; it decides both whether the filter handlers react and
    ''' whether the grid height must be shrunk or restored.
    ''' </summary>
    Friend Shared My_FilterStatus As Boolean = False
    Private Shared My_FirstRun As Boolean = True
    Private Shared My_LastFile As String = ""
    ''' <summary>
    ''' "NONE" makes FilterKriterienAnwenden return at once; after a filter run it holds the
    ''' concatenated texts of all nine combo boxes, so an unchanged selection is not applied twice.
    ''' </summary>
    Private Shared My_LastFilter As String = "NONE"
    ''' <summary>
    ''' Shared loop counter reused by the row loops of the filter code.
    ''' </summary>
    Private Shared My_RowsCount As Integer
    ''' <summary>
    ''' Design file that was active in an already running application when the form appeared;
    ''' Form1_FormClosed reopens it.
    ''' </summary>
    Private Shared My_SavedDesignFileName As String = ""
#End Region

#Region "Start der Analyse und Abbruch"
    ''' <summary>
    ''' Runs the whole analysis: it resets the grid and error state, opens the design file if needed
    ''' and adds one row per element, then refreshes the filter row and the status text.
    ''' </summary>
    Private Sub ButtonStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonStart.Click
        On Error GoTo Fehler
        ButtonStart.Enabled = False
        ToolStripStatusLabel.Text = "Initialisierung..."
        DataView.Rows.Clear()
        Me.Refresh()
        My_Error = False
        My_ErrorCount = 0
        If My_ErrorLog = True Then
            ' False means the log is overwritten for each run rather than appended to.
            ObjWriteErrorLog = OpenTextFileWriter(My_ErrorLogFolder & My_ErrorLogFile, False, System.Text.Encoding.Unicode)
        End If
        ' If the application was started by this form and nothing has been analysed yet, no file
        ' is open in it, so the file is opened unconditionally. Otherwise it is reopened only when
        ' the path differs from the active file.
        If (My_ApplicationRun = False) And (My_FirstRun = True) Then
            ObjUStation.OpenDesignFile(TextFileName.Text, True)
        Else
            If TextFileName.Text <> ObjUStation.ActiveDesignFile.FullName Then
                ObjUStation.OpenDesignFile(TextFileName.Text, True)
            End If
        End If
        ' The element count is taken before the loop so the progress percentage can be computed
        ' per element.
        My_AnzahlElements = ObjUStation.ActiveModelReference.GraphicalElementCache.Count
        ToolStripStatusLabel.Text = "Analyse läuft..."
        ProgressBar.Value = 0
        ProgressBar.Visible = True
        Me.Refresh()
        My_AktuellesElement = 0
        My_DgnInfoElementsCount = 0
        Dim My_ElementIndex As Integer
        With ObjUStation.ActiveModelReference.GraphicalElementCache
            ' The cache is indexed from 1, so the loop runs from 1 to Count; with an empty cache
            ' it does not run and the division on the progress line is never reached.
            For My_ElementIndex = 1 To .Count Step 1
                My_AktuellesElement = My_AktuellesElement + 1
                ElementInformationenAuslesen(.GetElement(My_ElementIndex), My_AktuellesElement)
                My_DgnInfoElementsCount = My_DgnInfoElementsCount + 1
                My_DgnInfo = ""
                ' Example: element 1 of 3 gives 100 * 1 / 3 = 33.33, which becomes 33 when stored
                ' in the integer Value; the last element always gives 100.
                ProgressBar.Value = (100 * My_AktuellesElement) / My_AnzahlElements
            Next
        End With
        If My_ErrorLog = True Then
            ObjWriteErrorLog.Close()
        End If
        DataView.AutoResizeColumns()
        ' A string is passed as sender. When the filter row is shown, the filter handler matches
        ' this name and refills every combo box from the new rows; otherwise it returns at once.
        FilterToolStripMenuItem_Click("ButtonStart_Click", Nothing)
        My_LastFile = TextFileName.Text
        ' Any value other than "NONE" re-enables FilterKriterienAnwenden and makes the next
        ' selection differ from the stored filter text.
        My_LastFilter = "NEW"
        My_FirstRun = False
        ProgressBar.Visible = False
        ButtonStart.Enabled = True
        If My_Error = True Then
            ToolStripStatusLabel.Text = "Bei der Verarbeitung sind " & My_ErrorCount & " Fehler aufgetreten. (Details siehe Error.log)"
        Else
            ToolStripStatusLabel.Text = "Bereit"
        End If
        Exit Sub
Fehler:
        ' A non-zero error number counts as True; zero means no error is pending and the sub just
        ' leaves.
        If Err.Number Then
            If My_ErrorLog = True Then
                My_ErrorCount = My_ErrorCount + 1
                My_Error = True
                ObjWriteErrorLog.WriteLine("Modul: ButtonStart_Click; " & _
                "Fehler-Nummer: " & Err.Number & _
                "; Fehler-Beschreibung: " & Err.Description)
                ObjWriteErrorLog.WriteLine("***")
                ' With logging on, the failing statement is skipped and the analysis carries on,
                ' so one bad step does not end the run.
                Resume Next
            Else
                Dim MyError As MsgBoxResult
                MyError = MsgBox("Modul: ButtonStart_Click" & vbNewLine & _
                "Fehler-Nummer: " & Err.Number & _
                "; Fehler-Beschreibung: " & Err.Description, MsgBoxStyle.AbortRetryIgnore + MsgBoxStyle.Critical, "Fehlermeldung")
                If MyError = vbRetry Then
                    ' Retry runs the failing statement again and Ignore skips it. Abort restores
                    ' the progress bar and Start button before leaving, because the normal end of
                    ' the sub is not reached.
                    Resume
                ElseIf MyError = vbIgnore Then
                    Resume Next
                Else
                    ProgressBar.Visible = False
                    ButtonStart.Enabled = True
                    Exit Sub
                End If
            End If
        Else
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' Turns one element into one grid row. Each property is read separately, so when the handler
    ''' resumes at the next line, a property that throws keeps its default text and the remaining
    ''' columns are still filled.
    ''' </summary>
    Private Sub ElementInformationenAuslesen(ByVal My_CurrentElement As Object, ByVal My_CurrentElementCount As Integer)
        On Error GoTo Fehler
        ' Must run before My_ElementType is built, since it sets the shared type label used there.
        msdElementTyp(My_CurrentElement.Type)
        Dim My_ElementColor As String = ""
        Dim My_ElementCount As String
        Dim My_ElementDgnID64 As String = My_CurrentElement.ID64
        Dim My_ElementDgnID As String = My_CurrentElement.FilePosition
        Dim My_ElementLevel As String = ""
        Dim My_ElementLineStyle As String = ""
        Dim My_ElementLineWeight As String = ""
        Dim My_ElementType As String

        My_ElementCount = My_CurrentElementCount
        ' Example: a type 3 element gives "Linie (3)"; a number without a case gives "NONE (n)".
        My_ElementType = My_AktuellElementType & " (" & My_CurrentElement.Type & ")"
        ' Type 2 elements get their cell name appended and no level lookup; their level column is
        ' set to "NotFound".
        If My_CurrentElement.Type = 2 Then
            My_ElementType = My_ElementType & " (Zell-Name: " & My_CurrentElement.Name & ")"
            My_ElementLevel = "NotFound"
        Else
            My_ElementLevel = My_CurrentElement.Level.Name
        End If
        ' A negative color is written as "ByLevel". The first assignment keeps the raw number as a
        ' fallback in case reading the apparent color through view 1 throws and the handler
        ' resumes with the next line.
        If My_CurrentElement.Color < 0 Then
            My_ElementColor = "ByLevel (" & My_CurrentElement.Color & ")"
            My_ElementColor = "ByLevel (" & My_CurrentElement.ApparentColor(ObjUStation.ActiveDesignFile.Views(1)) & ")"
        Else
            My_ElementColor = CStr(My_CurrentElement.Color)
        End If
        My_ElementLineStyle = My_CurrentElement.LineStyle.Name
        ' An empty style name is shown as "NotFound"; a "ByLevel" style gets the apparent style
        ' name from view 1 added in brackets.
        If My_ElementLineStyle = "" Then
            My_ElementLineStyle = "NotFound"
        Else
            If My_ElementLineStyle = "ByLevel" Then
                My_ElementLineStyle = My_ElementLineStyle & " (" & My_CurrentElement.ApparentLineStyle(ObjUStation.ActiveDesignFile.Views(1)).Name & ")"
            End If
        End If
        ' Same fallback pattern as for the color: the raw negative weight stays if the
        ' apparent-weight call fails.
        If My_CurrentElement.LineWeight < 0 Then
            My_ElementLineWeight = "ByLevel (" & My_CurrentElement.LineWeight & ")"
            My_ElementLineWeight = "ByLevel (" & My_CurrentElement.ApparentLineWeight(ObjUStation.ActiveDesignFile.Views(1)) & ")"
        Else
            My_ElementLineWeight = CStr(My_CurrentElement.LineWeight)
        End If
        ' The argument order must match the nine columns added in Form1_Shown; the complex-element
        ' flag lands in the column headed "Test".
        DataView.Rows.Add(My_CurrentElementCount, My_ElementDgnID, My_ElementDgnID64, My_CurrentElement.IscomplexElement, My_ElementType, My_ElementLevel, My_ElementColor, My_ElementLineStyle, My_ElementLineWeight)
        Exit Sub
Fehler:
        ' This error number is resumed at the next statement without being logged or counted.
        If Err.Number = -2147221504 Then
            Resume Next
        End If
        If My_ErrorLog = True Then
            My_ErrorCount = My_ErrorCount + 1
            My_Error = True
            ObjWriteErrorLog.WriteLine("Modul: ElementInformationenAuslesen")
            ObjWriteErrorLog.WriteLine("Fehler-Nummer: " & CStr(Err.Number))
            ObjWriteErrorLog.WriteLine("Fehler-Beschreibung: " & Err.Description)
            ' Logs the row values gathered so far, so fields not reached yet appear empty in the
            ' entry.
            ObjWriteErrorLog.WriteLine("DGN-ID: " & My_ElementDgnID)
            ObjWriteErrorLog.WriteLine("DGN-ID64: " & My_ElementDgnID64)
            ObjWriteErrorLog.WriteLine("Lfd.Nr.: " & My_ElementCount)
            ObjWriteErrorLog.WriteLine("Element-Typ: " & My_ElementType)
            ObjWriteErrorLog.WriteLine("Ebene: " & My_ElementLevel)
            ObjWriteErrorLog.WriteLine("Farbe: " & My_ElementColor)
            ObjWriteErrorLog.WriteLine("Linienart: " & My_ElementLineStyle)
            ObjWriteErrorLog.WriteLine("Linienstärke: " & My_ElementLineWeight)
            ObjWriteErrorLog.WriteLine("***")
            Resume Next
        Else
            Dim MyError As MsgBoxResult
            MyError = MsgBox("Modul: ElementInformationenAuslesen" & vbNewLine & _
            "Fehler-Nummer: " & Err.Number & _
            "; Fehler-Beschreibung: " & Err.Description, MsgBoxStyle.AbortRetryIgnore + MsgBoxStyle.Critical, "Fehlermeldung")
            If MyError = vbRetry Then
                Resume
            ElseIf MyError = vbIgnore Then
                Resume Next
            Else
                ' Abort only leaves this element; ButtonStart_Click continues with the next one.
                Exit Sub
            End If
        End If
    End Sub
    ''' <summary>
    ''' Maps the numeric element type to a display label in My_AktuellElementType; numbers without a
    ''' case, such as 20 or 104, yield "NONE".
    ''' </summary>
    Private Sub msdElementTyp(ByVal Nummer As Integer)
        Select Case Nummer
            Case 1
                My_AktuellElementType = "ZellBibliothek"
            Case 2
                My_AktuellElementType = "Zelle"
            Case 3
                My_AktuellElementType = "Linie"
            Case 4
                My_AktuellElementType = "LineString"
            Case 5
                My_AktuellElementType = "GroupData"
            Case 6
                My_AktuellElementType = "Polygonfläche"
            Case 7
                My_AktuellElementType = "TextNode"
            Case 8
                My_AktuellElementType = "DigSetData"
            Case 9
                My_AktuellElementType = "DesignFileHeader"
            Case 10
                My_AktuellElementType = "LevelSymbology"
            Case 11
                My_AktuellElementType = "Curve"
            Case 12
                My_AktuellElementType = "ComplexString"
            Case 13
                My_AktuellElementType = "Conic"
            Case 14
                My_AktuellElementType = "Komplexe Polygonfläche"
            Case 15
                My_AktuellElementType = "Ellipse"
            Case 16
                My_AktuellElementType = "Bogen"
            Case 17
                My_AktuellElementType = "Text"
            Case 18
                My_AktuellElementType = "Surface"
            Case 19
                My_AktuellElementType = "Volumenelement"
            Case 21
                My_AktuellElementType = "B-Spline-Pol"
            Case 22
                My_AktuellElementType = "PointString"
            Case 23
                My_AktuellElementType = "Kegel"
            Case 24
                My_AktuellElementType = "BsplineSurface"
            Case 25
                My_AktuellElementType = "BsplineBoundary"
            Case 26
                My_AktuellElementType = "B-Spline-Knoten"
            Case 27
                My_AktuellElementType = "B-Spline-Kurve"
            Case 28
                My_AktuellElementType = "BsplineWeight"
            Case 33
                My_AktuellElementType = "Dimension"
            Case 34
                My_AktuellElementType = "SharedCellDefinition"
            Case 35
                My_AktuellElementType = "SharedCell"
            Case 36
                My_AktuellElementType = "MultiLine"
            Case 37
                My_AktuellElementType = "Tag"
            Case 38
                My_AktuellElementType = "Smart-Geometrie"
            Case 39
                My_AktuellElementType = "DgnStoreHeader"
            Case 44
                My_AktuellElementType = "44"
            Case 66
                My_AktuellElementType = "MicroStation"
            Case 87
                My_AktuellElementType = "RasterHeader"
            Case 88
                My_AktuellElementType = "RasterComponent"
            Case 90
                My_AktuellElementType = "RasterReference"
            Case 91
                My_AktuellElementType = "RasterReferenceComponent"
            Case 95
                My_AktuellElementType = "TableEntry"
            Case 96
                My_AktuellElementType = "Table"
            Case 97
                My_AktuellElementType = "ViewGroup"
            Case 98
                My_AktuellElementType = "View"
            Case 99
                My_AktuellElementType = "LevelMask"
            Case 100
                My_AktuellElementType = "ReferenceAttachment"
            Case 101
                My_AktuellElementType = "MatrixHeader"
            Case 102
                My_AktuellElementType = "MatrixIntegerData"
            Case 103
                My_AktuellElementType = "MatrixDoubleData"
            Case 105
                My_AktuellElementType = "MeshHeader"
            Case 108
                My_AktuellElementType = "ReferenceOverride"
            Case 110
                My_AktuellElementType = "NamedGroupHeader"
            Case 111
                My_AktuellElementType = "NamedGroupComponent"
            Case Else
                My_AktuellElementType = "NONE"
        End Select
    End Sub

#End Region

#Region "Form"
    ''' <summary>
    ''' If the application was not running before the form appeared, the instance is shut down.
    ''' Otherwise the file that was active at start is reopened if the analysis switched to another
    ''' one. On Error Resume Next lets the form close even if these calls fail.
    ''' </summary>
    Private Sub Form1_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        On Error Resume Next
        If My_ApplicationRun = False Then
            ObjUStation.Quit()
        Else
            If My_SavedDesignFileName <> ObjUStation.ActiveDesignFile.FullName Then
                ObjUStation.OpenDesignFile(My_SavedDesignFileName)
            End If
        End If
    End Sub
    Private Sub Form1_Move(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Move
        Me.Refresh()
    End Sub
    Private Sub Form1_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown
        ' Any running process named "ustation" marks the application as already running; the loop
        ' body only needs one match.
        Dim ProcessArray() As Process = Process.GetProcessesByName("ustation")
        Dim ProcessItem As Process
        For Each ProcessItem In ProcessArray
            My_ApplicationRun = True
        Next
        ' Created after the process check, so the check reflects the state before this form made
        ' its own instance.
        ObjUStation = CreateObject("MicroStationDGN.Application")
        If My_ApplicationRun = False Then
            TextFileName.Text = ""
        Else
            ' Remembered for Form1_FormClosed, and shown in TextFileName so the active file can be
            ' analysed straight away.
            My_SavedDesignFileName = ObjUStation.ActiveDesignFile.FullName
            TextFileName.Text = ObjUStation.ActiveDesignFile.FullName
        End If
        ' This column order fixes the cell order of every row added in
        ' ElementInformationenAuslesen and the column index of each filter combo box.
        DataView.Columns.Add("Spalte0", "Lfd. Nr.")
        DataView.Columns.Add("Spalte1", "DGN ID")
        DataView.Columns.Add("Spalte2", "ID64")
        DataView.Columns.Add("Spalte3", "Test")
        DataView.Columns.Add("Spalte4", "Typ")
        DataView.Columns.Add("Spalte5", "Ebene")
        DataView.Columns.Add("Spalte6", "Farbe")
        DataView.Columns.Add("Spalte7", "Linienart")
        DataView.Columns.Add("Spalte8", "Linienstärke")
        DataView.AutoResizeColumns()
        ' Builds the nine filter combo boxes, one per column, hidden and tiny until the filter
        ' code positions and sizes them.
        For MyCount As Integer = 0 To My_ComboBoxArray.Length - 1 Step 1
            My_ComboBoxArray(MyCount) = New ComboBox
            With My_ComboBoxArray(MyCount)
                .Parent = Me
                .Parent.Controls.Add(My_ComboBoxArray(MyCount))
                ' The name ending in a single digit is what FilterToolStripMenuItem_Click and
                ' FilterKriterienAnwenden use to tell which column a box belongs to.
                .Name = "ComboBox_Array" & CStr(MyCount)
                .TabIndex = MyCount + 3
                .Text = "ComboBox_Array(" & MyCount & ")"
                .Size = New Drawing.Size(1, 1)
                .Location = New Point(1, 1)
                .Visible = False
                ' Closing a drop-down is the only event that applies a filter selection.
                AddHandler .DropDownClosed, AddressOf My_ComboBoxArray_DropDownClosed
            End With
        Next
    End Sub
#End Region

#Region "Textbox"
    ''' <summary>
    ''' Enables Start only for an existing path; a yellow background marks a missing file.
    ''' </summary>
    Private Sub TextFileName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextFileName.TextChanged
        If IO.File.Exists(TextFileName.Text) Then
            ButtonStart.Enabled = True
            ToolStripStatusLabel.Text = "Bereit"
            TextFileName.BackColor = Color.White
            ' Switching to another file after an analysis clears the old rows and sets
            ' My_LastFilter to "NONE" so the filter code ignores selections. It also empties the
            ' combo boxes to "(Alle)" and points plain Save back at the default log.
            If (My_LastFile <> TextFileName.Text) And (My_FirstRun = False) Then
                DataView.Rows.Clear()
                DataView.AutoResizeColumns()
                My_LastFilter = "NONE"
                FilterToolStripMenuItem_Click("TextFileName_TextChanged", Nothing)
                My_DgnInfoLogFile = My.Application.Info.DirectoryPath & "\DgnInfo.log"
            End If
        Else
            ButtonStart.Enabled = False
            ToolStripStatusLabel.Text = "Datei nicht gefunden!"
            TextFileName.BackColor = Color.Yellow
        End If
    End Sub
    Private Sub ÖffnenToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ÖffnenToolStripMenuItem.Click
        Dim OpenFileDialog1 As New OpenFileDialog
        Dim MyFileStream As FileStream
        OpenFileDialog1.InitialDirectory = My.Application.Info.DirectoryPath
        OpenFileDialog1.Filter = "Microstation Zeichnungsdatei (*.dgn)|*.dgn|Alle Dateien (*.*)|*.*"
        OpenFileDialog1.FilterIndex = 1
        OpenFileDialog1.ShowReadOnly = True
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            ' OpenFile opens a stream only to read the full path from its Name; the stream is
            ' closed once the path has been copied.
            MyFileStream = OpenFileDialog1.OpenFile()
        Else
            Exit Sub
        End If
        If TextFileName.Text <> MyFileStream.Name() Then
            ' Setting Text fires TextFileName_TextChanged, which validates the path and resets the
            ' grid if needed.
            TextFileName.Text = MyFileStream.Name()
        End If
        MyFileStream.Close()
    End Sub
#End Region

#Region "Alle Menues"
    Private Sub BeendenToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BeendenToolStripMenuItem.Click
        Me.Close()
    End Sub
    Private Sub InhaltToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InhaltToolStripMenuItem.Click
        System.Diagnostics.Process.Start("http://www.dgn-fileinfo.example/bentley_dgn_fileinfo.htm")
    End Sub
    Private Sub InfoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InfoToolStripMenuItem.Click
        AboutBox.Show()
    End Sub
    Private Sub OptionenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptionenToolStripMenuItem.Click
        Optionen.Show()
    End Sub
    ''' <summary>
    ''' Writes a header line of column titles, then one line per visible row, so a filtered grid
    ''' saves only the filtered rows; every field, including the last, is followed by a tab.
    ''' </summary>
    Private Sub SpeichernToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SpeichernToolStripMenuItem.Click
        If DataView.Rows.Count = 0 Then
            MsgBox("Keine Daten zum Speichern vorhanden!", MsgBoxStyle.Critical, "Fehler beim Speichern")
            Exit Sub
        End If
        Dim My_DataRow As String = ""
        Dim My_DataRows As DataGridViewRow
        Dim My_DataColumns As DataGridViewColumn
        Dim My_Cell As DataGridViewCell
        ' Overwrites the target file with Unicode text.
        ObjWriteDgnInfo = OpenTextFileWriter(My_DgnInfoLogFile, False, System.Text.Encoding.Unicode)
        For Each My_DataColumns In DataView.Columns
            My_DataRow = My_DataRow & My_DataColumns.HeaderText & vbTab
        Next
        ObjWriteDgnInfo.WriteLine(My_DataRow)
        ' Uses the shared PrintRowPos as row cursor and leaves it at the row count, so printing
        ' relies on Druck_Initialisierung resetting it to 0.
        PrintRowPos = 0
        Do While PrintRowPos < DataView.Rows.Count
            My_DataRows = DataView.Rows(PrintRowPos)
            If My_DataRows.Visible Then
                My_DataRow = ""
                For Each My_Cell In My_DataRows.Cells
                    My_DataRow = My_DataRow & Convert.ToString(My_Cell.Value) & vbTab
                Next
                ObjWriteDgnInfo.WriteLine(My_DataRow)
            End If
            PrintRowPos = PrintRowPos + 1
        Loop
        ObjWriteDgnInfo.Close()
    End Sub
    Private Sub SpeichernunterToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SpeichernunterToolStripMenuItem.Click
        If DataView.Rows.Count = 0 Then
            MsgBox("Keine Daten zum Speichern vorhanden!", MsgBoxStyle.Critical, "Fehler beim Speichern")
            Exit Sub
        End If
        Dim MySaveFileDialog As New SaveFileDialog()
        MySaveFileDialog.InitialDirectory = My.Application.Info.DirectoryPath
        MySaveFileDialog.Filter = "DGN Fileinfo Logfile (*.log)|*.log|Textdatei (*.txt)|*.txt|All files (*.*)|*.*"
        MySaveFileDialog.FilterIndex = 1
        ' Proposes the file name without its folder and its last four characters. Example:
        ' "C:\a\plan.dgn" has its last backslash at index 4, so Mid starts at position 6 and takes
        ' 13 - 4 - 5 = 4 characters, giving "plan".
        MySaveFileDialog.FileName = Mid(TextFileName.Text, TextFileName.Text.LastIndexOf("\") + 2, TextFileName.Text.Length - TextFileName.Text.LastIndexOf("\") - 5)
        If MySaveFileDialog.ShowDialog() = DialogResult.OK Then
            ' The chosen path is stored and stays the target of later plain saves until the design
            ' file name changes.
            My_DgnInfoLogFile = MySaveFileDialog.FileName()
            SpeichernToolStripMenuItem_Click(sender, e)
        End If
    End Sub
    ''' <summary>
    ''' Builds the same tab-separated layout as the save export, headers plus visible rows with line
    ''' breaks, as one string for the clipboard.
    ''' </summary>
    Private Sub KopierenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KopierenToolStripMenuItem.Click
        If DataView.Rows.Count = 0 Then
            MsgBox("Keine Daten zum Kopieren vorhanden!", MsgBoxStyle.Critical, "Fehler beim Kopieren")
            Exit Sub
        End If
        Dim My_DataRow As String = ""
        Dim My_DataRows As DataGridViewRow
        Dim My_DataColumns As DataGridViewColumn
        Dim My_Cell As DataGridViewCell
        For Each My_DataColumns In DataView.Columns
            My_DataRow = My_DataRow & My_DataColumns.HeaderText & vbTab
        Next
        My_DataRow = My_DataRow & vbNewLine
        ' Like the save export, this moves the shared PrintRowPos, which Druck_Initialisierung
        ' resets before printing.
        PrintRowPos = 0
        Do While PrintRowPos < DataView.Rows.Count
            My_DataRows = DataView.Rows(PrintRowPos)
            If My_DataRows.Visible Then
                For Each My_Cell In My_DataRows.Cells
                    My_DataRow = My_DataRow & Convert.ToString(My_Cell.Value) & vbTab
                Next
                My_DataRow = My_DataRow & vbNewLine
            End If
            PrintRowPos = PrintRowPos + 1
        Loop
        Clipboard.SetDataObject(My_DataRow)
    End Sub
    ''' <summary>
    ''' Printing starts only when Druck_Initialisierung reports data; PrintPreview is set to False
    ''' here, while the preview handler below sets it to True.
    ''' </summary>
    Private Sub DruckenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DruckenToolStripMenuItem.Click
        Druck_Initialisierung()
        If PrintInitialisierung Then
            PrintPreview = False
            PrintDocument.Print()
        End If
    End Sub
    Private Sub SeitenansichtToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SeitenansichtToolStripMenuItem.Click
        Druck_Initialisierung()
        If PrintInitialisierung Then
            PrintPreview = True
            PrintDocument.Preview()
        End If
    End Sub

    ''' <summary>
    ''' Print settings are Friend Shared so code elsewhere in the same assembly can read them;
    ''' Druck_Initialisierung fills several of them before each print or preview.
    ''' </summary>
    Friend Shared PrintNewPage As Boolean
    Friend Shared PrintPreview As Boolean
    Friend Shared PrintPageNo As Integer
    Friend Shared PrintPageCount As Integer
    Friend Shared PrintRowPos As Integer
    Friend Shared PrintStringFormat As New StringFormat
    Friend Shared PrintStringFormatComboBox As New StringFormat
    Friend Shared PrintButton As New Button
    Friend Shared PrintCheckbox As New CheckBox
    Friend Shared PrintColumnLefts As New ArrayList
    Friend Shared PrintColumnTypes As New ArrayList
    Friend Shared PrintColumnWidths As New ArrayList
    Friend Shared PrintComboBox As New ComboBox
    Friend Shared PrintHeader As String = "Druckliste"
    Private Shared PrintInitialisierung As Boolean = True
    Friend Shared PrintPreviewPrint As Integer = 0
    Friend Shared PrintTotalWidth As Integer = 0
    ''' <summary>
    ''' Built once from Environment.UserDomainName and UserName, joined by a slash.
    ''' </summary>
    Friend Shared PrintUserName As String = UserDomainName & "/" & UserName
    Friend WithEvents PrintDocument As New PrintDataView
    ''' <summary>
    ''' Reading the first cell of row 0 doubles as the emptiness check: with no rows it raises an
    ''' error that the handler turns into a message and PrintInitialisierung = False.
    ''' </summary>
    Private Sub Druck_Initialisierung()
        On Error GoTo Fehler
        If DataView.Rows(0).Cells(0).Value.ToString <> "" Then
            '********Printmasterdata handling*************
            PrintStringFormat.Alignment = StringAlignment.Near
            PrintStringFormat.LineAlignment = StringAlignment.Center
            PrintStringFormat.Trimming = StringTrimming.EllipsisCharacter
            PrintStringFormatComboBox.LineAlignment = StringAlignment.Center
            PrintStringFormatComboBox.FormatFlags = StringFormatFlags.NoWrap
            PrintStringFormatComboBox.Trimming = StringTrimming.EllipsisCharacter
            PrintTotalWidth = 0
            Dim My_DataColumns As DataGridViewColumn
            For Each My_DataColumns In DataView.Columns
                ' The total width is the sum of the current column widths; for example, columns of
                ' 60 and 80 pixels give 140.
                PrintTotalWidth = PrintTotalWidth + My_DataColumns.Width
            Next
            PrintPageNo = 1
            PrintNewPage = True
            PrintRowPos = 0
            PrintPageCount = 1
        End If
        PrintInitialisierung = True
        Exit Sub
Fehler:
        ' Only this error number combined with a description ending in "index" is treated as an
        ' empty grid; any other error goes through the usual log or message-box handling.
        If Err.Number = 5 And Strings.Right(Err.Description, 5).ToUpper = "INDEX" Then
            PrintInitialisierung = False
            MsgBox("Keine Daten zum Ausdrucken vorhanden!", MsgBoxStyle.Critical, "Fehler beim Drucken")
            Exit Sub
        Else
            If My_ErrorLog = True Then
                My_ErrorCount = My_ErrorCount + 1
                My_Error = True
                ObjWriteErrorLog.WriteLine("Modul: Druck_Initialisierung; " & _
                "Fehler-Nummer: " & Err.Number & _
                "; Fehler-Beschreibung: " & Err.Description)
                ObjWriteErrorLog.WriteLine("***")
                Resume Next
            Else
                Dim MyError As MsgBoxResult
                MyError = MsgBox("Modul: Druck_Initialisierung" & vbNewLine & _
                "Fehler-Nummer: " & Err.Number & _
                "; Fehler-Beschreibung: " & Err.Description, MsgBoxStyle.AbortRetryIgnore + MsgBoxStyle.Critical, "Fehlermeldung")
                If MyError = vbRetry Then
                    Resume
                ElseIf MyError = vbIgnore Then
                    Resume Next
                Else
                    Exit Sub
                End If
            End If
        End If
    End Sub
#End Region

#Region "Filter"
    ''' <summary>
    ''' Collects the distinct values of one column among the visible rows into the shared
    ''' My_FilterArrayComboBox. Callers read it right after the call, before the next column
    ''' overwrites it.
    ''' </summary>
    Private Sub SpaltenFiltern(ByVal AktuelleSpalte As Integer)
        Dim AlleWerteArray As New ArrayList
        Dim Wert As String
        Dim Alle As String = "(Alle)"
        For i = 0 To DataView.Rows.Count - 1
            If DataView.Rows(i).Visible Then
                AlleWerteArray.Add(DataView.Rows(i).Cells(AktuelleSpalte).Value)
            End If
        Next
        AlleWerteArray.Sort()
        My_FilterArrayComboBox.Clear()
        ' Duplicates are dropped by comparing each value with the previous one after sorting.
        ' Example: values 3, 1, 3 sort to 1, 3, 3 and give the list "1", "3".
        For j = 0 To AlleWerteArray.Count - 1
            Wert = Convert.ToString(AlleWerteArray(j))
            If Wert <> Alle Then
                Alle = Wert
                My_FilterArrayComboBox.Add(Wert)
            End If
        Next
        My_FilterArrayComboBox.Sort()
    End Sub
    ''' <summary>
    ''' Shared entry point for the Filter menu item and for internal calls that pass a name string
    ''' as sender. The code treats a sender text of "Filter" as the menu item, and the text of any
    ''' other sender picks one of the branches below.
    ''' </summary>
    Private Sub FilterToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FilterToolStripMenuItem.Click
        Dim LokalerFilterStatus As Boolean = My_FilterStatus
        Const AlleWerte As String = "(Alle)"
        ' Internal calls do nothing while the filter row is hidden.
        If Not sender.ToString() = "Filter" And My_FilterStatus = False Then
            '**** Sender ist nicht der Filter Button
            Exit Sub
        End If
        ' After a file change the boxes keep only "(Alle)" and are realigned to the columns, since
        ' the grid was just cleared.
        If sender.ToString() = "TextFileName_TextChanged" And My_FilterStatus = True Then
            '**** Select die gewünschten Werte
            For i = 0 To My_ComboBoxArray.Length - 1 Step 1
                My_ComboBoxArray(i).Items.Clear()
                My_ComboBoxArray(i).Items.Add(AlleWerte)
                My_ComboBoxArray(i).SelectedIndex = 0
                My_ComboBoxArray(i).BackColor = Color.White
            Next
            '**** Combo Boxen anordnen
            Dim FirstColumnPos As Integer = 0
            Dim CurrentColumn As Integer = 0
            For Each dc As DataGridViewColumn In DataView.Columns
                My_ComboBoxArray(CurrentColumn).Location = New Point(FirstColumnPos + 13, 88)
                My_ComboBoxArray(CurrentColumn).Width = dc.Width
                FirstColumnPos = FirstColumnPos + dc.Width
                CurrentColumn = CurrentColumn + 1
            Next
            Exit Sub
        ElseIf sender.ToString() = "ButtonStart_Click" And My_FilterStatus = True Then
            For j = 0 To My_ComboBoxArray.Length - 1 Step 1
                Call SpaltenFiltern(j)
                Dim MyItem As Object
                My_ComboBoxArray(j).Items.Clear()
                My_ComboBoxArray(j).Items.Add(AlleWerte)
                For Each MyItem In My_FilterArrayComboBox
                    My_ComboBoxArray(j).Items.Add(MyItem)
                Next
                My_ComboBoxArray(j).SelectedIndex = 0
                My_ComboBoxArray(j).BackColor = Color.White
            Next
            '**** Combo Boxen anordnen
            Dim FirstColumnPos As Integer = 0
            Dim CurrentColumn As Integer = 0
            For Each dc As DataGridViewColumn In DataView.Columns
                My_ComboBoxArray(CurrentColumn).Location = New Point(FirstColumnPos + 13, 88)
                My_ComboBoxArray(CurrentColumn).Width = dc.Width
                FirstColumnPos = FirstColumnPos + dc.Width
                CurrentColumn = CurrentColumn + 1
            Next
            Exit Sub
        ElseIf sender.ToString() <> "Filter" And My_FilterStatus = True Then
            LokalerFilterStatus = False
        End If
        Dim SaveSelectedIndex As New ArrayList
        '*** Prüfen ob die Combobox()
        If Strings.Left(sender.ToString(), sender.ToString().Length - 1) = "ComboBox_Array" Then
            '*** Merken der gewählten Werte 
            For i = 0 To My_ComboBoxArray.Length - 1 Step 1
                ' The box that triggered the call contributes its SelectedItem and the others
                ' their current Text, so all selections survive the refill below.
                If (Strings.Right(sender.ToString(), 1)) = i Then
                    SaveSelectedIndex.Add(My_ComboBoxArray(i).SelectedItem)
                Else
                    SaveSelectedIndex.Add(My_ComboBoxArray(i).Text)
                End If
            Next
        End If
        ' False means show or refresh the filter row. Each box is refilled from the currently
        ' visible rows, so its choices narrow to what the other filters left.
        If LokalerFilterStatus = False Then
            Dim ComboBoxFill As Object
            For i = 0 To My_ComboBoxArray.Length - 1 Step 1
                '**** Fülle die Werte für die Filterung ein
                Call SpaltenFiltern(i)
                My_ComboBoxArray(i).Items.Clear()
                My_ComboBoxArray(i).Items.Add(AlleWerte)
                For Each ComboBoxFill In My_FilterArrayComboBox
                    My_ComboBoxArray(i).Items.Add(ComboBoxFill)
                Next
            Next
            If Not Strings.Left(sender.ToString(), sender.ToString().Length - 1) = "ComboBox_Array" Then
                '**** Select den Eintrag (Alle)
                For i = 0 To My_ComboBoxArray.Length - 1 Step 1
                    My_ComboBoxArray(i).SelectedIndex = 0
                    My_ComboBoxArray(i).BackColor = Color.White
                Next
            Else
                '**** Select den Eintrag (Aktuell)
                For i = 0 To My_ComboBoxArray.Length - 1 Step 1
                    ' Restoring by Text rather than by index keeps each box on its previous value
                    ' even though its item list may have changed.
                    My_ComboBoxArray(i).Text = SaveSelectedIndex(i)
                Next
            End If
            My_FilterArrayComboBox.Clear()
            '**** Neuen Filter selektieren
            Dim FirstColumnPos As Integer = 0
            Dim CurrentColumn As Integer = 0
            ' Each box is placed above its column at x = 13 plus the widths of the preceding
            ' columns; for example, widths 60 and 80 put the first two boxes at x 13 and 73.
            For Each dc As DataGridViewColumn In DataView.Columns
                My_ComboBoxArray(CurrentColumn).Location = New Point(FirstColumnPos + 13, 88)
                My_ComboBoxArray(CurrentColumn).Width = dc.Width
                FirstColumnPos = FirstColumnPos + dc.Width
                CurrentColumn = CurrentColumn + 1
            Next
            DataView.Location = New Point(12, 88 + 21)
            ' The grid moves down 21 pixels to make room but is only shrunk on the change from
            ' hidden to shown, so repeated refreshes do not shrink it again.
            If My_FilterStatus = False Then
                DataView.Size = New Size(DataView.Size.Width, DataView.Size.Height - 21)
            End If
            '**** Filter anzeigen 
            For i = 0 To My_ComboBoxArray.Length - 1 Step 1
                My_ComboBoxArray(i).Visible = True
            Next
            My_FilterStatus = True
        Else
            ' Hiding the filter row restores the grid position and height, hides the boxes and
            ' shows every row again.
            DataView.Location = New Point(12, 88)
            If My_FilterStatus = True Then
                DataView.Size = New Size(DataView.Size.Width, DataView.Size.Height + 21)
            End If
            For i = 0 To My_ComboBoxArray.Length - 1 Step 1
                My_ComboBoxArray(i).Visible = False
            Next
            '**** Datensätze wieder anzeigen
            For My_RowsCount = 0 To DataView.Rows.Count - 1 Step 1
                If DataView.Rows(My_RowsCount).Visible = False Then
                    DataView.Rows(My_RowsCount).Visible = True
                End If
            Next

            ToolStripStatusLabel.Text = "Bereit"
            My_FilterStatus = False
        End If
        ' Only the toggle and refresh paths reach this point; the early exits above leave
        ' My_LastFilter unchanged, so a "NONE" set by a file change stays.
        My_LastFilter = "New"
    End Sub

    ''' <summary>
    ''' Applies the selection of the box at SpaltenNummer, combined with the other boxes, to the
    ''' grid rows.
    ''' </summary>
    Private Sub FilterKriterienAnwenden(ByVal sender As Object, ByVal SpaltenNummer As Integer)
        If My_LastFilter = "NONE" Then Exit Sub
        '**** Filter aufbauen
        Dim MyFilterContains As String = ""
        ' The key joins the texts of all boxes, with the sender's new SelectedItem in its own
        ' place; if it equals My_LastFilter the selection is unchanged and nothing is redone.
        For i = 0 To My_ComboBoxArray.Length - 1
            If Not i = SpaltenNummer Then
                MyFilterContains = MyFilterContains & My_ComboBoxArray(i).Text
            Else
                MyFilterContains = MyFilterContains & sender.SelectedItem
            End If
        Next
        If MyFilterContains <> My_LastFilter Then
            '**** Filter anwenden
            ToolStripStatusLabel.Text = "Filterkriterien werden angewendet. Bitte warten..."
            Me.Refresh()
            If DataView.Rows.Count = 0 Then Exit Sub
            ' The sender's column decides visibility for every row from scratch, which also undoes
            ' hiding from earlier selections; "(Alle)" shows all rows.
            For My_RowsCount = 0 To DataView.Rows.Count - 1
                If sender.SelectedItem = "(Alle)" Then
                    DataView.Rows(My_RowsCount).Visible = True
                    sender.BackColor = Color.White
                ElseIf Convert.ToString(DataView.Rows(My_RowsCount).Cells(SpaltenNummer).Value) = sender.SelectedItem Then
                    DataView.Rows(My_RowsCount).Visible = True
                    sender.BackColor = Color.LightSkyBlue
                Else
                    DataView.Rows(My_RowsCount).Visible = False
                    sender.BackColor = Color.LightSkyBlue
                End If
            Next
            ' Each other box holding a value other than "(Alle)" then hides the still-visible rows
            ' that do not match it, so the result matches all selections at once.
            For i = 0 To My_ComboBoxArray.Length - 1
                If sender.name <> "ComboBox_Array" & CStr(i) And (My_ComboBoxArray(i).Text <> "(Alle)") Then
                    For My_RowsCount = 0 To DataView.Rows.Count - 1 Step 1
                        If DataView.Rows(My_RowsCount).Visible And Not (Convert.ToString(DataView.Rows(My_RowsCount).Cells(i).Value) = My_ComboBoxArray(i).Text) Then
                            DataView.Rows(My_RowsCount).Visible = False
                        End If
                    Next
                    My_ComboBoxArray(i).BackColor = Color.LightSkyBlue
                ElseIf sender.name = "ComboBox_Array" & CStr(i) And (My_ComboBoxArray(i).SelectedItem <> "(Alle)") Then
                    My_ComboBoxArray(i).BackColor = Color.LightSkyBlue
                Else
                    My_ComboBoxArray(i).BackColor = Color.White
                End If
            Next
            ' Refills all boxes from the rows now visible while keeping their selections.
            FilterToolStripMenuItem_Click(sender.Name, Nothing)
            My_GefilterteElemente = 0
            For My_RowsCount = 0 To DataView.Rows.Count - 1
                If DataView.Rows(My_RowsCount).Visible Then
                    My_GefilterteElemente = My_GefilterteElemente + 1
                End If
            Next
            ' The count appears only when some rows are hidden, e.g. "12 von 40 Elementen werden
            ' angezeigt".
            If My_GefilterteElemente = DataView.Rows.Count Then
                ToolStripStatusLabel.Text = "Bereit"
            Else
                ToolStripStatusLabel.Text = My_GefilterteElemente & " von " & DataView.Rows.Count & " Elementen werden angezeigt"
            End If
            ' The stored key is rebuilt from the boxes' Text after the refill, so the next
            ' drop-down close compares against the state now shown.
            My_LastFilter = ""
            For i = 0 To My_ComboBoxArray.Length - 1
                My_LastFilter = My_LastFilter & My_ComboBoxArray(i).Text
            Next
        End If
    End Sub
    ''' <summary>
    ''' Finds the index of the box that raised the event by comparing references, then passes the
    ''' box and its column index on.
    ''' </summary>
    Private Sub My_ComboBoxArray_DropDownClosed(ByVal sender As Object, ByVal e As EventArgs)
        Dim LoopCount As Integer
        LoopCount = -1
        For LoopCount = LBound(My_ComboBoxArray) To UBound(My_ComboBoxArray)
            If My_ComboBoxArray(LoopCount) Is sender Then
                Exit For
            End If
        Next
        If LoopCount >= 0 Then FilterKriterienAnwenden(My_ComboBoxArray(LoopCount), LoopCount)
    End Sub
#End Region
End Class
