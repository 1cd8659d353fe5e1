' Prints or previews the rows of Form1's DataView grid through one PrintDocument, drawing each
' cell by column type. Preview names the document from the file-name text box and opens a preview
' dialog, while Print sends the document straight to the printer. Each PrintPage event rebuilds
' the column layout, resumes at Form1.PrintRowPos and draws a header block on each new page. It
' then draws visible rows until the bottom margin, writes a page footer and asks for another page.
' Paging state lives on Form1 and persists across events, and the handler resets it only when a
' preview run starts.
Imports System.Drawing.Printing
Imports System.Windows.Forms

Public Class PrintDataView

    ''' <summary>
    ''' WithEvents lets PDV_PrintPage handle this document's PrintPage event, and the same document
    ''' serves both preview and direct printing.
    ''' </summary>
    Private WithEvents PDV As New PrintDocument

    Dim PDVPreview As New PrintPreviewDialog

    Sub Preview()
        Dim NameStart As Integer
        ' Mid is one-based, so the zero-based backslash index plus 2 is the first character after
        ' it; with no backslash, -1 + 2 = 1 starts at the beginning.
        NameStart = Form1.TextFileName.Text.LastIndexOf("\") + 2
        Dim NameLength As Integer
        ' Keeps the name between the last backslash and a four-character extension. For example,
        ' "C:\a\b.dgn" has its last backslash at index 4, so NameStart = 6 and
        ' NameLength = 10 - 4 - 5 = 1, which gives "b".
        NameLength = Form1.TextFileName.Text.Length - Form1.TextFileName.Text.LastIndexOf("\") - 5
        PDV.DocumentName = Mid(Form1.TextFileName.Text, NameStart, NameLength)
        ' ShowDialog raises PrintPage once per page to build the preview, so paging state advances
        ' during the preview too.
        PDVPreview.Document = PDV
        PDVPreview.ShowDialog()
    End Sub

    Sub Print()
        ' Paging state is not reset here; printing starts from whatever row and page values Form1
        ' currently holds.
        PDV.Print()
    End Sub

    Sub PDV_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PDV.PrintPage
        Dim bounds As Rectangle = e.MarginBounds
        ' Scales only horizontally when the columns are wider than the margins, for example margin
        ' 650 and total 1300 give 0.5. Positions scale as well, so the left margin shrinks with
        ' them while row heights stay unchanged.
        If bounds.Width >= Form1.PrintTotalWidth Then
            e.Graphics.ScaleTransform(1.0, 1.0)
        Else
            e.Graphics.ScaleTransform(bounds.Width / Form1.PrintTotalWidth, 1.0)
        End If

        ' Resets paging only on the first page of a preview run; setting PrintPreviewPrint to 1
        ' stops later pages of the same run from resetting again, and it returns to 0 when the
        ' last page ends.
        If Form1.PrintPreview = True And Form1.PrintPreviewPrint = 0 Then
            Form1.PrintRowPos = 0
            Form1.PrintNewPage = True
            Form1.PrintPreviewPrint = 1
            Form1.PrintPageNo = 1
        End If

        Dim printFont As Font = New Font("Arial", 7, FontStyle.Regular)

        Dim i As Integer
        Dim filterCount As Integer = 0

        Dim y As Integer = e.MarginBounds.Top()
        Dim x As Integer = e.MarginBounds.Left()
        Dim w As Integer
        Dim h As Integer

        ' Lefts are cumulative from the left margin, for example margin 100 with widths 80 and 120
        ' gives lefts 100 and 180.
        Form1.PrintColumnLefts = New ArrayList
        Form1.PrintColumnWidths = New ArrayList
        Form1.PrintColumnTypes = New ArrayList

        For Each column As DataGridViewColumn In Form1.DataView.Columns
            w = column.Width
            ' Row height comes from the grid font and is the same for every column; with no
            ' columns h stays 0.
            h = Form1.DataView.Font.Height + 2

            Form1.PrintColumnLefts.Add(x)
            Form1.PrintColumnWidths.Add(w)
            Form1.PrintColumnTypes.Add(column.GetType)
            x += w
        Next

        ' Only visible rows count, matching the rows the loop below actually draws.
        Dim totalRows As Integer = 0
        For i = 0 To Form1.DataView.Rows.Count - 1
            If Form1.DataView.Rows(i).Visible = True Then
                totalRows += 1
            End If
        Next

        ' Hidden rows are skipped but still advance PrintRowPos, so the index always walks the
        ' full row collection.
        While Form1.PrintRowPos < Form1.DataView.Rows.Count

            Dim r As DataGridViewRow = Form1.DataView.Rows(Form1.PrintRowPos)

            If r.Visible = True Then

                ' The Return below leaves PrintRowPos unchanged, so the row that did not fit is
                ' drawn first on the next page.
                If (y + h >= e.MarginBounds.Height + e.MarginBounds.Top()) Then
                    If Form1.PrintPageNo = 1 Then


                        ' Worked out once, on page one, from how many rows fit there. filterCount
                        ' is the rows drawn so far. For example, with 100 visible rows and 39
                        ' drawn, 100 / 39 rounds up to 3 pages.
                        Form1.PrintPageCount = Math.Ceiling(totalRows / filterCount)


                    End If
                    ' The footer sits 25 units below the bottom margin, with the same text as the
                    ' last-page footer.
                    Dim headerText As String = String.Concat("Seite ", Form1.PrintPageNo.ToString, " von ", Form1.PrintPageCount, "  - Gedruckt von: ", Form1.PrintUserName, " am ", Now.ToLongDateString(), " ", Now.ToShortTimeString())
                    e.Graphics.DrawString(headerText, Form1.DataView.Font, Brushes.Black, e.MarginBounds.Left(), e.MarginBounds.Top() + e.MarginBounds.Height() + 25)
                    Form1.PrintNewPage = True
                    Form1.PrintPageNo += 1
                    ' HasMorePages makes the print system raise PrintPage again, and PrintNewPage
                    ' makes that call draw the header block.
                    e.HasMorePages = True
                    Return
                Else

                    If Form1.PrintNewPage Then

                        ' Left keeps everything up to and including the last backslash, while Mid
                        ' takes what follows it.
                        Dim verzeichnisText As String = "Verzeichnis: " & Left(Form1.TextFileName.Text, Form1.TextFileName.Text.LastIndexOf("\") + 1)
                        Dim dateiText As String = "Dateiname: " & Mid(Form1.TextFileName.Text, Form1.TextFileName.Text.LastIndexOf("\") + 2)
                        ' Both lines sit above the top margin, at 35 and 20 units up.
                        e.Graphics.DrawString(verzeichnisText, Form1.DataView.Font, Brushes.Black, e.MarginBounds.Left(), e.MarginBounds.Top() - 35)
                        e.Graphics.DrawString(dateiText, Form1.DataView.Font, Brushes.Black, e.MarginBounds.Left(), e.MarginBounds.Top() - 20)


                        y = e.MarginBounds.Top

                        ' The filter row appears only when filtering is on and the status label is
                        ' not "Bereit"; combo box i is drawn in column i's position.
                        If Form1.My_FilterStatus = True Then
                            If Form1.ToolStripStatusLabel.Text <> "Bereit" Then
                                e.Graphics.DrawString("Gefiltert: " & Form1.ToolStripStatusLabel.Text, printFont, Brushes.Blue, e.MarginBounds.Left, y)
                                y = y + h

                                For i = 0 To Form1.My_ComboBoxArray.Length - 1
                                    e.Graphics.FillRectangle(New SolidBrush(Form1.My_ComboBoxArray(i).BackColor), Form1.PrintColumnLefts(i), y, Form1.PrintColumnWidths(i), h)
                                    e.Graphics.DrawRectangle(Pens.Black, Form1.PrintColumnLefts(i), y, Form1.PrintColumnWidths(i), h)
                                    e.Graphics.DrawString(Form1.My_ComboBoxArray(i).Text, printFont, New SolidBrush(Color.Blue), New RectangleF(Form1.PrintColumnLefts(i), y, Form1.PrintColumnWidths(i), h), Form1.PrintStringFormat)
                                Next
                                y = y + h
                            End If
                        End If

                        ' Header cells get a light gray fill and each column's inherited fore
                        ' colour.
                        i = 0
                        For Each column As DataGridViewColumn In Form1.DataView.Columns
                            e.Graphics.FillRectangle(New SolidBrush(Color.LightGray), Form1.PrintColumnLefts(i), y, Form1.PrintColumnWidths(i), h)
                            e.Graphics.DrawRectangle(Pens.Black, Form1.PrintColumnLefts(i), y, Form1.PrintColumnWidths(i), h)
                            e.Graphics.DrawString(column.HeaderText, printFont, New SolidBrush(column.InheritedStyle.ForeColor), New RectangleF(Form1.PrintColumnLefts(i), y, Form1.PrintColumnWidths(i), h), Form1.PrintStringFormat)
                            i += 1
                        Next

                        Form1.PrintNewPage = False

                    End If
                    ' y advances before each row, so the first data row lands one row height below
                    ' the column headers.
                    y += h
                    i = 0

                    For Each cell As DataGridViewCell In r.Cells
                        ' Types are matched exactly with Is, so a column of any other type gets
                        ' only its border.
                        If (Form1.PrintColumnTypes(i) Is GetType(DataGridViewTextBoxColumn)) OrElse (Form1.PrintColumnTypes(i) Is GetType(DataGridViewLinkColumn)) Then

                            e.Graphics.DrawString(Convert.ToString(cell.Value), printFont, New SolidBrush(cell.InheritedStyle.ForeColor), New RectangleF(Form1.PrintColumnLefts(i), y, Form1.PrintColumnWidths(i), h), Form1.PrintStringFormat)

                        ElseIf (Form1.PrintColumnTypes(i) Is GetType(DataGridViewButtonColumn)) Then

                            ' An offscreen button is sized to the cell, given the value as text
                            ' and copied to the page through a bitmap.
                            Form1.PrintButton.Text = Convert.ToString(cell.Value)
                            Form1.PrintButton.Size = New Size(Form1.PrintColumnWidths(i), h) 'new size
                            Dim bmp As New Bitmap(Form1.PrintButton.Width, Form1.PrintButton.Height) 'create a bitmap
                            Form1.PrintButton.DrawToBitmap(bmp, New Rectangle(0, 0, bmp.Width, bmp.Height)) 'draw button to bitmap
                            e.Graphics.DrawImage(bmp, New Point(Form1.PrintColumnLefts(i), y)) 'draw bitmap to print graphics
                            bmp.Dispose()

                        ElseIf (Form1.PrintColumnTypes(i) Is GetType(DataGridViewCheckBoxColumn)) Then

                            ' The 14x14 box is centred in a white cell-sized bitmap, for example
                            ' width 80 and height 15 give offset (33, 0) after rounding 0.5 to
                            ' even.
                            Form1.PrintCheckbox.Size = New Size(14, 14)
                            Form1.PrintCheckbox.Checked = cell.Value
                            Dim bmp As New Bitmap(Form1.PrintColumnWidths(i), h) 'create a bitmap
                            Dim objGraphics As Graphics = Graphics.FromImage(bmp)
                            objGraphics.FillRectangle(Brushes.White, New Rectangle(0, 0, bmp.Width, bmp.Height))
                            Form1.PrintCheckbox.DrawToBitmap(bmp, New Rectangle((bmp.Width - Form1.PrintCheckbox.Width) / 2, (bmp.Height - Form1.PrintCheckbox.Height) / 2, Form1.PrintCheckbox.Width, Form1.PrintCheckbox.Height))
                            e.Graphics.DrawImage(bmp, New Point(Form1.PrintColumnLefts(i), y))
                            objGraphics.Dispose()
                            bmp.Dispose()

                        ElseIf (Form1.PrintColumnTypes(i) Is GetType(DataGridViewComboBoxColumn)) Then

                            Form1.PrintComboBox.Size = New Size(Form1.PrintColumnWidths(i), h)

                            Dim bmp As New Bitmap(Form1.PrintComboBox.Width, Form1.PrintComboBox.Height)
                            Form1.PrintComboBox.DrawToBitmap(bmp, New Rectangle(0, 0, bmp.Width, bmp.Height))
                            e.Graphics.DrawImage(bmp, New Point(Form1.PrintColumnLefts(i), y))
                            bmp.Dispose()
                            ' The value is drawn over the empty combo box 1 unit in, narrowed by
                            ' 16 so the right edge of the cell stays clear.
                            e.Graphics.DrawString(Convert.ToString(cell.Value), cell.InheritedStyle.Font, New SolidBrush(cell.InheritedStyle.ForeColor), New RectangleF(Form1.PrintColumnLefts(i) + 1, y, Form1.PrintColumnWidths(i) - 16, h), Form1.PrintStringFormatComboBox)

                        ElseIf (Form1.PrintColumnTypes(i) Is GetType(DataGridViewImageColumn)) Then
                            ' Images keep their natural size and are centred, for example 10x10 in
                            ' 80x15 gives offset (35, 2) since CInt rounds 2.5 to even; larger
                            ' images spill past the cell.
                            Dim cellSize As New Rectangle(Form1.PrintColumnLefts(i), y, Form1.PrintColumnWidths(i), h)
                            Dim imageSize As System.Drawing.Size = CType(cell.Value, Image).Size
                            e.Graphics.DrawImage(cell.Value, New Rectangle(Form1.PrintColumnLefts(i) + CInt((cellSize.Width - imageSize.Width) / 2), _
                                        y + CInt((cellSize.Height - imageSize.Height) / 2), _
                                        CType(cell.Value, Image).Width, CType(cell.Value, Image).Height))
                        End If

                        ' Every cell gets a border, whatever its type.
                        e.Graphics.DrawRectangle(Pens.Black, Form1.PrintColumnLefts(i), y, Form1.PrintColumnWidths(i), h)
                        i += 1

                    Next cell
                    ' filterCount is local and restarts with each PrintPage call, so on page one
                    ' it counts the rows that fit there.
                    filterCount += 1
                End If

            End If
            Form1.PrintRowPos += 1
        End While
        ' Reached only when no rows remain, so this is the last page's footer.
        Dim footerText As String = String.Concat("Seite ", Form1.PrintPageNo.ToString, " von ", Form1.PrintPageCount, "  - Gedruckt von: ", Form1.PrintUserName, " am ", Now.ToLongDateString(), " ", Now.ToShortTimeString())
        e.Graphics.DrawString(footerText, Form1.DataView.Font, Brushes.Black, e.MarginBounds.Left(), e.MarginBounds.Top() + e.MarginBounds.Height() + 25)
        e.HasMorePages = False
        ' Clearing PrintPreviewPrint lets the next preview run reset paging state on its first
        ' page.
        Form1.PrintPreviewPrint = 0
    End Sub

End Class
