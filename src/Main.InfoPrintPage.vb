' Prints a multi-page report in up to three sections: a statistics table, a trials table and
' per-trial comments, drawn from the Stats and Trials grids and the TrialData array. The page
' handler runs once per page and draws as many rows as fit above prnMaxPageLoc. It then records
' where it stopped in the shared fields prnStatIndex or prnTrialIndex and sets HasMorePages, so
' the next call resumes at that row. prnItem selects the section being drawn and moves to 2 or 3
' as each section finishes, skipping any section whose prnPrintTrials or prnPrintComments flag is
' off. Fonts, margins, page width, title text and these indexes are read from the prn fields, so
' they must be set before printing starts.
Partial Public Class Main
    Inherits Form

    ''' <summary>
    ''' Draws one page per call. Each call measures text with e.Graphics and recomputes every table
    ''' layout from scratch, so a continuation page gets the same columns as long as the data has
    ''' not changed; only the starting row index differs between pages.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(sender As Object, e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage

        Try

            Dim g As Graphics = e.Graphics

            ' prnItem 1 prints statistics, 2 prints trials and 3 prints comments. Any other value
            ' matches no case and draws nothing, and because HasMorePages starts each page as
            ' False, the print job then ends.
            Dim m As Integer = prnItem

            Select Case m

                Case 1

                    ' With ListFormatColumns True, each grid row is one trial and each checked
                    ' statistic is one column. Otherwise the Else branch prints one block per grid
                    ' row, with statistic labels on the left and the visible grid columns across.
                    If Stats.StatsList.ListFormatColumns = True Then

                        ' strStdMargin is padding added to every column width; text is shortened
                        ' whenever it is wider than its column minus this padding.
                        Dim strStdMargin As Single = 8
                        ' columnWidth is the cap applied to the trial name column, and only when
                        ' the table would be wider than prnPageWidth.
                        Dim columnWidth As Single = 200

                        Dim strTextWidth As Single
                        Dim strStartWidth As Single
                        Dim i, n As Integer
                        Dim strAdjust As Single

                        Dim s As String
                        Dim trialHeadingWidth As Single
                        Dim newTrialHeadingWidth As Single

                        s = ""

                        ' The name column is as wide as the widest of the "Trial Name" literal
                        ' (heading font) and every TrialData file name (table font). It is sized
                        ' from TrialData, not from the grid rows that are printed.
                        trialHeadingWidth = g.MeasureString("Trial Name", prnTableHeadingFont).Width

                        For i = 0 To TrialData.Length - 1
                            strStartWidth = g.MeasureString(TrialData(i).fileName, prnTableFont).Width

                            If strStartWidth > trialHeadingWidth Then trialHeadingWidth = strStartWidth
                        Next
                        newTrialHeadingWidth = trialHeadingWidth + strStdMargin
                        Dim offset As Single = 5

                        Dim checkedCount As Integer = 0
                        Dim checkedSum As Single = 0
                        ' checkedColList maps a printed column position to its statistic index. It
                        ' starts with one slot and grows with ReDim Preserve for each checked
                        ' statistic; with nothing checked, checkedCount stays 0 and no statistic
                        ' columns are drawn.
                        Dim checkedColList(0) As Integer

                        'Start at zero
                        strStartWidth = 0

                        'Measure statistics (590)
                        For i = 0 To Stats.StatsList.StatHeader1Text.Length - 1
                            ' Only checked statistics count, and all statistic columns share one
                            ' width, taken from the widest first-line header among them.
                            If Stats.StatsList.StatChecked(i) = True Then
                                ReDim Preserve checkedColList(checkedCount)
                                checkedColList(checkedCount) = i

                                checkedCount += 1

                                strTextWidth = g.MeasureString(Stats.StatsList.StatHeader1Text(i), prnTableHeadingFont).Width

                                If strTextWidth > strStartWidth Then strStartWidth = strTextWidth
                                checkedSum += strTextWidth
                            End If
                        Next
                        Dim newStrStartWidth = strStartWidth + strStdMargin

                        ' Fit rule, worked: page width 600, name column 250 and six statistics of
                        ' 70 total 670, which does not fit. The name column is cut to 200, giving
                        ' 620, still too wide, so each statistic column becomes (600 - 200) / 6 ≈
                        ' 66.7. If the cap alone brings the total under 600, the GoTo keeps the
                        ' measured statistic width.
                        If (newTrialHeadingWidth + (newStrStartWidth * checkedCount)) >= prnPageWidth Then
                            If newTrialHeadingWidth > columnWidth Then
                                newTrialHeadingWidth = columnWidth 'reset name column width to max

                                If (newTrialHeadingWidth + (newStrStartWidth * checkedCount)) < prnPageWidth Then GoTo setWidth
                            End If

                            ' Reached when the name column was already at most 200 or the cap was
                            ' not enough; the statistic columns then split the remaining width
                            ' equally, and the name column is never shrunk below its measured
                            ' width if that is 200 or less.
                            newStrStartWidth = (prnPageWidth - newTrialHeadingWidth) / checkedCount

                        End If
setWidth:

                        Dim strTitle As String
                        Dim textHeight, textWidth As Single

                        ' The name column heading comes from grid column 1, the same column the
                        ' row loop reads trial names from.
                        Dim strTrialHeading As String = Stats.DataGridView.Columns(1).HeaderText

                        ' totalWidth drives the title centering, every horizontal rule and the
                        ' right edge line.
                        Dim totalWidth As Single = newTrialHeadingWidth + (newStrStartWidth * checkedCount)

                        'left edge and center of the trial name column
                        Dim locX As Single = prnMarginLeft
                        Dim locXCenter As Single = locX + (newTrialHeadingWidth / 2)

                        'draw the title centered
                        strTitle = prnTitleText
                        textWidth = g.MeasureString(strTitle, prnTitleFont).Width
                        textHeight = g.MeasureString(strTitle, prnTitleFont).Height


                        ' The report title sits above the top margin, 1.5 title-line heights up,
                        ' centered over the table width rather than the page width.
                        g.DrawString(strTitle, prnTitleFont, Brushes.Black, prnMarginLeft + ((totalWidth - textWidth) / 2), prnMarginTop - (textHeight * 1.5))


                        strTitle = " Statistics"
                        textWidth = g.MeasureString(strTitle, prnTableHeadingFont).Width
                        textHeight = g.MeasureString(strTitle, prnTableHeadingFont).Height

                        Dim locY As Single = prnMarginTop
                        g.DrawString(strTitle, prnTableHeadingFont, Brushes.Black, prnMarginLeft, locY)

                        locY += (textHeight * 1.5)

                        ' textHeightStats is one line in the table font and serves as the row
                        ' height for the data rows.
                        Dim textHeightStats As Single = g.MeasureString(strTitle, prnTableFont).Height

                        'line above headings
                        Dim locYHead As Single = locY
                        ' locYHead keeps the y of this top rule so the vertical lines, drawn after
                        ' all rows, can run from it down to the last row.
                        g.DrawLine(Pens.Black, prnMarginLeft, locY, prnMarginLeft + totalWidth, locY)
                        locY += offset

                        Dim textWidthTitle As Single = g.MeasureString(strTrialHeading, prnTableHeadingFont).Width

                        'draw the trial name heading centered in its column
                        Dim xPos As Single = locXCenter - (textWidthTitle / 2)

                        g.DrawString(strTrialHeading, prnTableHeadingFont, Brushes.Black, xPos, locY)


                        'draw first and second lines of column headings then centered
                        For i = 0 To checkedCount - 1

                            s = Stats.StatsList.StatHeader1Text(checkedColList(i))
                            strTextWidth = g.MeasureString(s, prnTableHeadingFont).Width

                            ' Shortening is proportional to width. Example: a 20-character header
                            ' 120 wide in a 68-wide column gives strAdjust = (68 - 8) / 120 = 0.5,
                            ' and the first 10 characters are kept. Convert.ToUInt32 rounds to the
                            ' nearest integer, and the shorter text is measured again so it can be
                            ' centered.
                            If strTextWidth > (newStrStartWidth - strStdMargin) Then
                                'scale it....
                                strAdjust = (newStrStartWidth - strStdMargin) / strTextWidth
                                Dim strArr() As Char = s.ToCharArray
                                Dim newLength As Integer = CInt(Convert.ToUInt32((strArr.Length * strAdjust)))
                                s = ""
                                For n = 0 To newLength - 1
                                    s += CStr(strArr(n))
                                Next
                                strTextWidth = g.MeasureString(s, prnTableHeadingFont).Width
                            End If


                            ' Column i is centered at the left edge of the statistics area plus i
                            ' column widths plus half a width; subtracting half the text width
                            ' centers the text on that point.
                            xPos = (prnMarginLeft + newTrialHeadingWidth) + (i * newStrStartWidth) + ((newStrStartWidth) / 2) - (strTextWidth / 2)

                            'draw the trial start location
                            g.DrawString(s, prnTableHeadingFont, Brushes.Black, xPos, locY)
                        Next

                        locY += textHeight

                        'second line
                        For i = 0 To checkedCount - 1

                            ' The second header line shows StatHeader2Text in parentheses and is
                            ' shortened and centered the same way as the first line.
                            s = "(" & Stats.StatsList.StatHeader2Text(checkedColList(i)) & ")"
                            strTextWidth = g.MeasureString(s, prnTableHeadingFont).Width

                            'adjust text to fit
                            If strTextWidth > (newStrStartWidth - strStdMargin) Then
                                'scale it....
                                strAdjust = (newStrStartWidth - strStdMargin) / strTextWidth
                                Dim strArr() As Char = s.ToCharArray
                                Dim newLength As Integer = CInt(Convert.ToUInt32((strArr.Length * strAdjust)))
                                s = ""
                                For n = 0 To newLength - 1
                                    s += CStr(strArr(n))
                                Next
                                strTextWidth = g.MeasureString(s, prnTableHeadingFont).Width
                            End If

                            xPos = (prnMarginLeft + newTrialHeadingWidth) + (i * newStrStartWidth) + ((newStrStartWidth) / 2) - (strTextWidth / 2)

                            'draw the second heading name
                            g.DrawString(s, prnTableHeadingFont, Brushes.Black, xPos, locY)

                        Next


                        ' Both header lines advance by the heading-font height measured from "
                        ' Statistics"; the offset before and after the rule pads it from the text.
                        locY += textHeight + offset
                        'line below headings
                        g.DrawLine(Pens.Black, prnMarginLeft, locY, prnMarginLeft + totalWidth, locY)
                        locY += offset

                        'Loop through rows
                        Dim j As Integer
                        ' Starting at prnStatIndex makes a continuation page resume at the first
                        ' row the previous page could not fit. Hidden rows are skipped and use no
                        ' space.
                        For j = prnStatIndex To Stats.DataGridView.Rows.Count - 1

                            'Hide hidden stats
                            If Stats.DataGridView.Rows(j).Visible Then

                                ' The page ends when less than one row height plus offset is left
                                ' above prnMaxPageLoc; row j is then the row to resume at.
                                If prnMaxPageLoc - locY < textHeightStats + offset Then
                                    Exit For
                                End If


                                'print trial name
                                s = Stats.DataGridView.Rows(j).Cells(1).Value

                                strTextWidth = g.MeasureString(s, prnTableFont).Width

                                ' The trial name is shortened against the name column minus
                                ' padding, then drawn left-aligned at half the padding from the
                                ' margin.
                                If strTextWidth > newTrialHeadingWidth - strStdMargin Then

                                    'scale it....
                                    strAdjust = (newTrialHeadingWidth - strStdMargin) / strTextWidth
                                    Dim strArr() As Char = s.ToCharArray
                                    Dim newLength As Integer = CInt(Convert.ToUInt32((strArr.Length * strAdjust)))
                                    s = ""
                                    For n = 0 To newLength - 1
                                        s += CStr(strArr(n))
                                    Next
                                    strTextWidth = g.MeasureString(s, prnTableFont).Width
                                End If

                                xPos = prnMarginLeft + (strStdMargin / 2)

                                'draw the trial start location
                                g.DrawString(s, prnTableFont, Brushes.Black, xPos, locY)

                                'print Trial info
                                For i = 0 To checkedCount - 1

                                    ' A statistic value is read from grid column (statistic index
                                    ' + Stats.statColBase), so the grid's statistic columns must
                                    ' follow the StatsList order.
                                    s = Stats.DataGridView.Rows(j).Cells(checkedColList(i) + Stats.statColBase).Value

                                    strTextWidth = g.MeasureString(s, prnTableFont).Width

                                    If strTextWidth > newStrStartWidth - strStdMargin Then
                                        'scale it....
                                        strAdjust = (newStrStartWidth - strStdMargin) / strTextWidth
                                        Dim strArr() As Char = s.ToCharArray

                                        Dim newLength As Integer = CInt(Convert.ToUInt32((strArr.Length * strAdjust)))
                                        s = ""
                                        For n = 0 To newLength - 1
                                            s += CStr(strArr(n))
                                        Next
                                        strTextWidth = g.MeasureString(s, prnTableFont).Width
                                    End If


                                    xPos = (prnMarginLeft + newTrialHeadingWidth) + (i * newStrStartWidth) + ((newStrStartWidth) / 2) - (strTextWidth / 2)

                                    'draw the trial start location
                                    g.DrawString(s, prnTableFont, Brushes.Black, xPos, locY)

                                Next
                                ' Each row is closed by a full-width rule, leaving locY one offset
                                ' below it; the vertical lines stop at locY - offset so they meet
                                ' that last rule.
                                locY += textHeightStats + offset
                                g.DrawLine(Pens.Black, prnMarginLeft, locY, prnMarginLeft + totalWidth, locY)
                                locY += offset
                            End If
                        Next

                        ' Vertical lines are drawn only after the rows because their length is
                        ' known only then: the left edge, one at the start of each statistic
                        ' column (the first of which also closes the name column), and the right
                        ' edge.
                        g.DrawLine(Pens.Black, prnMarginLeft, locYHead, prnMarginLeft, locY - offset)

                        'draw vertical lines
                        For n = 0 To checkedCount - 1
                            g.DrawLine(Pens.Black, (prnMarginLeft + newTrialHeadingWidth) + (n * newStrStartWidth), locYHead, (prnMarginLeft + newTrialHeadingWidth) + (n * newStrStartWidth), locY - offset)
                        Next

                        g.DrawLine(Pens.Black, prnMarginLeft + totalWidth, locYHead, prnMarginLeft + totalWidth, locY - offset)

                        ' A For loop that runs to the end leaves j equal to Rows.Count. Any other
                        ' value means Exit For ended the page, so j is saved, another page is
                        ' requested, and the method returns before the section switch below.
                        If j <> Stats.DataGridView.Rows.Count Then
                            prnStatIndex = j

                            e.HasMorePages = True
                            Exit Sub
                        End If
                    Else

                        ' In this layout each grid row is one statistic block and each visible
                        ' grid column is one data column. columnWidth starts at 0 and first holds
                        ' the widest statistic label.
                        Dim strStdMargin As Single = 8
                        Dim columnWidth As Single
                        Dim i, n, j As Integer

                        Dim statColumnWidth As Single = 0

                        'E/vaulate width of statstics
                        For i = 0 To Stats.StatsList.StatName.Length - 1

                            ' The loop is bounded by StatName's length but reads StatChecked and
                            ' StatHeader1Text, so those arrays need at least as many entries as
                            ' StatName.
                            If Stats.StatsList.StatChecked(i) Then

                                Dim statName As String = Stats.StatsList.StatHeader1Text(i) 'statistics name

                                statColumnWidth = g.MeasureString(statName, prnTableHeadingFont).Width

                                If statColumnWidth > columnWidth Then columnWidth = statColumnWidth

                            End If 'end in use stat

                        Next

                        ' The label column width is the widest checked label plus padding; it is
                        ' never reduced to fit the page.
                        Dim columnWidthStartStats As Single = columnWidth + strStdMargin

                        ' columnWidth is reset and reused to find the widest visible grid column
                        ' header.
                        columnWidth = 0

                        Dim trialHeadingWidth As Single

                        Dim numStats As Integer = 0

                        ' numStats counts the visible grid columns; each one becomes a data column
                        ' of equal width, taken from the widest visible header.
                        For i = 0 To Stats.DataGridView.Columns.Count - 1

                            Dim c As DataGridViewColumn = Stats.DataGridView.Columns(i)

                            If c.Visible Then

                                'increment stat counter
                                numStats += 1

                                Dim trialHeading As String = c.HeaderText  'trial heading

                                trialHeadingWidth = g.MeasureString(trialHeading, prnTableHeadingFont).Width

                                If trialHeadingWidth > columnWidth Then columnWidth = trialHeadingWidth

                            End If

                        Next
                        Dim columnWidthStart = columnWidth + strStdMargin

                        ' Worked example: page 600, label column 150 and five data columns of 100
                        ' total 650, which does not fit, so each data column becomes (600 - 150) /
                        ' 5 = 90.
                        If (columnWidthStartStats + (columnWidthStart * numStats)) >= prnPageWidth Then
                            columnWidthStart = (prnPageWidth - columnWidthStartStats) / numStats
                        End If

                        Dim offset As Single = 5

                        Dim textWidth, textHeight As Single

                        Dim strAdjust As Single

                        Dim totalWidth As Single = columnWidthStartStats + (columnWidthStart * numStats)

                        'left edge and center of the statistics name column
                        Dim locX As Single = prnMarginLeft
                        Dim locXCenter As Single = locX + (columnWidthStartStats / 2)

                        Dim strTitle As String

                        'draw the title centered
                        strTitle = prnTitleText
                        textWidth = g.MeasureString(strTitle, prnTitleFont).Width
                        textHeight = g.MeasureString(strTitle, prnTitleFont).Height


                        ' As in the other layout, the title is drawn above the top margin and
                        ' centered over the table width.
                        g.DrawString(strTitle, prnTitleFont, Brushes.Black, prnMarginLeft + ((totalWidth - textWidth) / 2), prnMarginTop - (textHeight * 1.5))


                        strTitle = " Statistics"
                        textWidth = g.MeasureString(strTitle, prnTableHeadingFont).Width
                        textHeight = g.MeasureString(strTitle, prnTableHeadingFont).Height

                        Dim locY As Single = prnMarginTop
                        g.DrawString(strTitle, prnTableHeadingFont, Brushes.Black, prnMarginLeft, locY)

                        locY += (textHeight * 1.5)

                        ' Row height here is measured in the heading font because each block's
                        ' label lines use that font.
                        Dim textHeightStats As Single = g.MeasureString(strTitle, prnTableHeadingFont).Height

                        'line above headings
                        Dim locYHead As Single = locY
                        g.DrawLine(Pens.Black, prnMarginLeft, locY, prnMarginLeft + totalWidth, locY)
                        locY += offset

                        Dim strStats As String = ""

                        'loop through columns draw first line of heading
                        Dim xPos As Single
                        ' numVisible counts only visible columns, so hidden columns leave no gap;
                        ' it is reset for each row further down.
                        Dim numVisible As Integer = 0
                        For i = 0 To Stats.DataGridView.Columns.Count - 1
                            If Stats.DataGridView.Columns(i).Visible Then
                                strStats = Stats.DataGridView.Columns(i).HeaderText
                                textWidth = g.MeasureString(strStats, prnTableHeadingFont).Width

                                If textWidth > (columnWidthStart - strStdMargin) Then
                                    'scale it....
                                    strAdjust = (columnWidthStart - strStdMargin) / textWidth
                                    Dim strArr() As Char = strStats.ToCharArray
                                    Dim newLength As Integer = CInt(Convert.ToUInt32((strArr.Length * strAdjust)))
                                    strStats = ""
                                    For n = 0 To newLength - 1
                                        strStats += CStr(strArr(n))
                                    Next
                                    textWidth = g.MeasureString(strStats, prnTableHeadingFont).Width
                                End If

                                xPos = (prnMarginLeft + columnWidthStartStats) + (numVisible * columnWidthStart) + ((columnWidthStart) / 2) - (textWidth / 2)

                                'draw the trial start location
                                g.DrawString(strStats, prnTableHeadingFont, Brushes.Black, xPos, locY)
                                numVisible += 1
                            End If
                        Next

                        locY += textHeight

                        locY += offset
                        g.DrawLine(Pens.Black, prnMarginLeft, locY, prnMarginLeft + totalWidth, locY)

                        locY += offset

                        'loop through DataGridView Rows
                        For i = prnStatIndex To Stats.DataGridView.Rows.Count - 1


                            ' Grid row i supplies the cell values and also indexes StatHeader1Text
                            ' and StatHeader2Text, so the grid rows must be in StatsList order.
                            If Stats.DataGridView.Rows(i).Visible Then

                                ' A block needs two line heights plus one offset before its
                                ' closing rule, so the page ends when less than that is left.
                                If prnMaxPageLoc - locY < (textHeightStats * 2) + offset Then
                                    Exit For
                                End If

                                'print Stats header
                                strStats = Stats.StatsList.StatHeader1Text(i)

                                textWidth = g.MeasureString(strStats, prnTableHeadingFont).Width


                                If textWidth > (columnWidthStartStats - strStdMargin) Then
                                    'scale it....
                                    strAdjust = (columnWidthStartStats - strStdMargin) / textWidth
                                    Dim strArr() As Char = strStats.ToCharArray
                                    Dim newLength As Integer = CInt(Convert.ToUInt32((strArr.Length * strAdjust)))
                                    strStats = ""
                                    For n = 0 To newLength - 1
                                        strStats += CStr(strArr(n))
                                    Next
                                    textWidth = g.MeasureString(strStats, prnTableHeadingFont).Width
                                End If


                                xPos = locXCenter - (textWidth / 2)

                                'draw the trial start location
                                g.DrawString(strStats, prnTableHeadingFont, Brushes.Black, xPos, locY)

                                ' Block layout: the first label line is at the top, the values are
                                ' half a line lower, and the parenthesized second label is one
                                ' full line below the top. The rule comes another line plus offset
                                ' further down, so each block uses two line heights plus two
                                ' offsets.
                                locY += (textHeightStats * 0.5)
                                numVisible = 0

                                'loop through DataGridView Columns
                                For j = 0 To Stats.DataGridView.Columns.Count - 1
                                    If Stats.DataGridView.Columns(j).Visible Then

                                        ' The cell value is assigned to a String through implicit
                                        ' conversion and is shortened to the data column width
                                        ' like the headers.
                                        strStats = Stats.DataGridView.Rows(i).Cells(j).Value

                                        textWidth = g.MeasureString(strStats, prnTableFont).Width


                                        If textWidth > (columnWidthStart - strStdMargin) Then
                                            'scale it....
                                            strAdjust = (columnWidthStart - strStdMargin) / textWidth
                                            Dim strArr() As Char = strStats.ToCharArray
                                            Dim newLength As Integer = CInt(Convert.ToUInt32((strArr.Length * strAdjust)))
                                            strStats = ""
                                            For n = 0 To newLength - 1
                                                strStats += CStr(strArr(n))
                                            Next
                                            textWidth = g.MeasureString(strStats, prnTableFont).Width
                                        End If

                                        xPos = (prnMarginLeft + columnWidthStartStats) + (numVisible * columnWidthStart) + ((columnWidthStart) / 2) - (textWidth / 2)

                                        'draw the trial start location
                                        g.DrawString(strStats, prnTableFont, Brushes.Black, xPos, locY)
                                        numVisible += 1

                                    End If
                                Next


                                locY += (textHeightStats * 0.5)


                                'print Stats data
                                strStats = "(" & Stats.StatsList.StatHeader2Text(i) & ")"

                                textWidth = g.MeasureString(strStats, prnTableHeadingFont).Width


                                ' The parenthesized second label is shortened against the label
                                ' column and centered under the first label.
                                If textWidth > (columnWidthStartStats - strStdMargin) Then
                                    'scale it....
                                    strAdjust = (columnWidthStartStats - strStdMargin) / textWidth
                                    Dim strArr() As Char = strStats.ToCharArray
                                    Dim newLength As Integer = CInt(Convert.ToUInt32((strArr.Length * strAdjust)))
                                    strStats = ""
                                    For n = 0 To newLength - 1
                                        strStats += CStr(strArr(n))
                                    Next
                                    textWidth = g.MeasureString(strStats, prnTableHeadingFont).Width
                                End If


                                xPos = locXCenter - (textWidth / 2)

                                'draw the trial start location
                                g.DrawString(strStats, prnTableHeadingFont, Brushes.Black, xPos, locY)


                                locY += textHeightStats + offset
                                g.DrawLine(Pens.Black, prnMarginLeft, locY, prnMarginLeft + totalWidth, locY)
                                locY += offset


                            End If
                        Next

                        ' The left edge is drawn at locX, which equals prnMarginLeft.
                        g.DrawLine(Pens.Black, locX, locYHead, locX, locY - offset)


                        'draw vertical lines
                        For n = 0 To numStats - 1
                            ' numStats lines are drawn: the first separates the label column from
                            ' the data, and each later one starts the next data column; the right
                            ' edge follows separately.
                            g.DrawLine(Pens.Black, (prnMarginLeft + columnWidthStartStats) + (n * columnWidthStart), locYHead, (prnMarginLeft + columnWidthStartStats) + (n * columnWidthStart), locY - offset)
                        Next

                        g.DrawLine(Pens.Black, prnMarginLeft + totalWidth, locYHead, prnMarginLeft + totalWidth, locY - offset)


                        ' Same resume rule as the other layout: i equals Rows.Count only if every
                        ' row was printed.
                        If i <> Stats.DataGridView.Rows.Count Then
                            prnStatIndex = i

                            e.HasMorePages = True
                            Exit Sub
                        End If

                    End If

                    ' The statistics section is done. Printing moves to trials if requested, else
                    ' to comments, else the job ends; the next section starts on a new page
                    ' because HasMorePages only asks for another call.
                    If prnPrintTrials Then
                        prnItem = 2
                        e.HasMorePages = True

                    Else

                        If prnPrintComments Then
                            prnItem = 3
                            e.HasMorePages = True
                        Else
                            e.HasMorePages = False
                        End If


                    End If

                Case 2


                    Dim strTextWidth, strStartWidth As Single

                    'set checklist parameters
                    Dim strTrialNumberWidth As Single
                    ' The time, start-stop, saved and two flag columns are sized from fixed sample
                    ' strings in the heading font, not from the data; the name column gets
                    ' whatever width is left.
                    strTrialNumberWidth = g.MeasureString(" Time ", prnTableHeadingFont).Width
                    Dim strDateWidth, strCheckListWidth, strMethodWidth, strBlankWidth As Single
                    strDateWidth = g.MeasureString("  Start-Stop  ", prnTableHeadingFont).Width
                    strCheckListWidth = g.MeasureString("  Saved?  ", prnTableHeadingFont).Width
                    strMethodWidth = g.MeasureString(" Saved?", prnTableHeadingFont).Width
                    strBlankWidth = strMethodWidth
                    Dim checkListWidth As Single
                    checkListWidth = prnPageWidth - strTrialNumberWidth - strDateWidth - strCheckListWidth - strMethodWidth - strBlankWidth

                    ' With less than 100 units left for names, an error box is shown and the
                    ' trials table is skipped entirely; the jump goes on to the comments section
                    ' or ends the job.
                    If checkListWidth < 100 Then
                        MessageBox.Show("Printing area too small for Trials table.", "Print Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        GoTo CommentPrint
                    End If

                    Dim extraSpace As Single = 30

                    Dim offset As Single
                    offset = 5

                    Dim s As String

                    'Measure longest filename in table
                    Dim longestFilenameWidth As Single = 0
                    For i As Integer = 0 To TrialData.Length - 1
                        strStartWidth = g.MeasureString(TrialData(i).fileName, prnTableFont).Width

                        If strStartWidth > longestFilenameWidth Then longestFilenameWidth = strStartWidth
                    Next

                    ' The name column shrinks to fit the longest file name plus extraSpace when
                    ' that is narrower. Example: 350 left and a longest name of 150; since 150 <
                    ' 320, the column becomes 180.
                    If longestFilenameWidth < (checkListWidth - extraSpace) Then
                        checkListWidth = longestFilenameWidth + extraSpace
                    End If

                    Dim totalWidth As Single
                    ' totalWidth is the sum of all six column widths; the title centering and the
                    ' rules use it.
                    totalWidth = strTrialNumberWidth + checkListWidth + strDateWidth + strCheckListWidth + strMethodWidth + strBlankWidth

                    'column edges and centers
                    Dim locTime As Single = prnMarginLeft
                    Dim centerTime As Single = locTime + (strTrialNumberWidth / 2)
                    Dim locName As Single = prnMarginLeft + strTrialNumberWidth
                    Dim centerName As Single = locName + (checkListWidth / 2)
                    Dim locStartStop As Single = prnMarginLeft + strTrialNumberWidth + checkListWidth
                    Dim centerStartStop As Single = locStartStop + (strDateWidth / 2)
                    Dim locCL As Single = prnMarginLeft + strTrialNumberWidth + checkListWidth + strDateWidth
                    Dim centerCL As Single = locCL + (strCheckListWidth / 2)
                    Dim locMethod As Single = prnMarginLeft + strTrialNumberWidth + checkListWidth + strDateWidth + strCheckListWidth
                    Dim centerMethod As Single = locMethod + (strMethodWidth / 2)
                    Dim locBlank As Single = prnMarginLeft + strTrialNumberWidth + checkListWidth + strDateWidth + strCheckListWidth + strMethodWidth
                    Dim centerBlank As Single = locBlank + (strBlankWidth / 2)
                    ' Column edges are running sums of the widths from the left margin, and each
                    ' center is half a width in; locEnd equals prnMarginLeft + totalWidth.
                    Dim locEnd As Single = prnMarginLeft + strTrialNumberWidth + checkListWidth + strDateWidth + strCheckListWidth + strMethodWidth + strBlankWidth

                    'column headings
                    Dim strHeading0 As String = Trials.DataGridView.Columns(0).HeaderText
                    ' Headings are read from Trials grid columns 0 to 5, and the rows below read
                    ' cells 1 to 5, so the grid needs at least six columns.
                    Dim strHeading1 As String = Trials.DataGridView.Columns(1).HeaderText
                    Dim strHeading2 As String = Trials.DataGridView.Columns(2).HeaderText
                    Dim strHeading3 As String = Trials.DataGridView.Columns(3).HeaderText
                    Dim strHeading4 As String = Trials.DataGridView.Columns(4).HeaderText
                    Dim strHeading5 As String = Trials.DataGridView.Columns(5).HeaderText

                    'local title width
                    Dim strTitle As String
                    Dim textWidth, textHeight As Single

                    strTitle = prnTitleText
                    textWidth = g.MeasureString(strTitle, prnTitleFont).Width
                    textHeight = g.MeasureString(strTitle, prnTitleFont).Height

                    Dim xPos As Single

                    'prn table title text
                    g.DrawString(strTitle, prnTitleFont, Brushes.Black, prnMarginLeft + ((totalWidth - textWidth) / 2), prnMarginTop - (textHeight * 1.5))

                    strTitle = " Trials Info"
                    textWidth = g.MeasureString(strTitle, prnTableHeadingFont).Width
                    textHeight = g.MeasureString(strTitle, prnTableHeadingFont).Height

                    Dim locYHeading As Single = prnMarginTop

                    'print title
                    g.DrawString(strTitle, prnTableHeadingFont, Brushes.Black, prnMarginLeft, locYHeading)

                    ' The heading advances two heading-line heights before the table starts.
                    locYHeading += textHeight * 2

                    ' textHeightStart is one table-font line and is used as the row height.
                    Dim textHeightStart As Single = g.MeasureString(strTitle, prnTableFont).Height

                    Dim locYHeading1 As Single = locYHeading

                    'print heading
                    g.DrawLine(Pens.Black, prnMarginLeft, locYHeading, prnMarginLeft + totalWidth, locYHeading)
                    locYHeading += offset

                    'center and print trial number heading
                    strTextWidth = g.MeasureString(strHeading0, prnTableHeadingFont).Width
                    xPos = centerTime - (strTextWidth / 2)
                    g.DrawString(strHeading0, prnTableHeadingFont, Brushes.Black, xPos, locYHeading)

                    'print trial name heading
                    strTextWidth = g.MeasureString(strHeading1, prnTableHeadingFont).Width
                    xPos = centerName - (strTextWidth / 2)
                    g.DrawString(strHeading1, prnTableHeadingFont, Brushes.Black, xPos, locYHeading)

                    strTextWidth = g.MeasureString(strHeading2, prnTableHeadingFont).Width
                    xPos = centerStartStop - (strTextWidth / 2)
                    g.DrawString(strHeading2, prnTableHeadingFont, Brushes.Black, xPos, locYHeading)

                    strTextWidth = g.MeasureString(strHeading3, prnTableHeadingFont).Width
                    xPos = centerCL - (strTextWidth / 2)
                    g.DrawString(strHeading3, prnTableHeadingFont, Brushes.Black, xPos, locYHeading)

                    strTextWidth = g.MeasureString(strHeading4, prnTableHeadingFont).Width
                    xPos = centerMethod - (strTextWidth / 2)
                    g.DrawString(strHeading4, prnTableHeadingFont, Brushes.Black, xPos, locYHeading)

                    strTextWidth = g.MeasureString(strHeading5, prnTableHeadingFont).Width
                    xPos = centerBlank - (strTextWidth / 2)
                    g.DrawString(strHeading5, prnTableHeadingFont, Brushes.Black, xPos, locYHeading)


                    locYHeading += textHeightStart + offset

                    'line under heading
                    g.DrawLine(Pens.Black, prnMarginLeft, locYHeading, prnMarginLeft + totalWidth, locYHeading)
                    locYHeading += offset


                    'Loop through rows
                    Dim j As Integer
                    ' Resumes at prnTrialIndex. Unlike the statistics table, every grid row is
                    ' printed whether or not it is visible.
                    For j = prnTrialIndex To Trials.DataGridView.Rows.Count - 1

                        If prnMaxPageLoc - locYHeading < textHeightStart + offset Then
                            Exit For
                        End If

                        'print trial number
                        s = CStr(j + 1)

                        'Center row
                        strTextWidth = g.MeasureString(s, prnTableFont).Width
                        ' The first column shows the 1-based row position j + 1 rather than a grid
                        ' cell value.
                        xPos = centerTime - (strTextWidth / 2)

                        'draw trial number
                        g.DrawString(s, prnTableFont, Brushes.Black, xPos, locYHeading)

                        'print trial name
                        s = CStr(Trials.DataGridView.Rows(j).Cells(1).Value)

                        strTextWidth = g.MeasureString(s, prnTableFont).Width

                        ' Names are shortened against the column minus extraSpace and are not
                        ' measured again, since they are drawn left-aligned.
                        If strTextWidth > checkListWidth - extraSpace Then
                            'scale it....
                            Dim strAdjust As Single = (checkListWidth - extraSpace) / strTextWidth
                            Dim strArr() As Char = s.ToCharArray
                            Dim newLength As Integer = CInt(Convert.ToUInt32((strArr.Length * strAdjust)))
                            s = ""
                            For n As Integer = 0 To newLength - 1
                                s += CStr(strArr(n))
                            Next
                        End If

                        ' Half of extraSpace is used as left padding inside the name column.
                        xPos = locName + extraSpace / 2

                        'draw the trial name
                        g.DrawString(s, prnTableFont, Brushes.Black, xPos, locYHeading)

                        s = CStr(Trials.DataGridView.Rows(j).Cells(2).Value)
                        strTextWidth = g.MeasureString(s, prnTableFont).Width
                        xPos = centerStartStop - (strTextWidth / 2)

                        g.DrawString(s, prnTableFont, Brushes.Black, xPos, locYHeading)

                        s = CStr(Trials.DataGridView.Rows(j).Cells(3).Value)
                        strTextWidth = g.MeasureString(s, prnTableFont).Width
                        xPos = centerCL - (strTextWidth / 2)

                        g.DrawString(s, prnTableFont, Brushes.Black, xPos, locYHeading)

                        'print readwrite and comment flags
                        If Trials.DataGridView.Rows(j).Cells(4).Value Then
                            ' Cells 4 and 5 are tested as Booleans through late-bound conversion
                            ' and printed as Yes or No, centered in their columns.
                            s = "Yes"
                        Else
                            s = "No"
                        End If

                        strTextWidth = g.MeasureString(s, prnTableFont).Width
                        xPos = centerMethod - (strTextWidth / 2)

                        g.DrawString(s, prnTableFont, Brushes.Black, xPos, locYHeading)

                        If Trials.DataGridView.Rows(j).Cells(5).Value Then
                            s = "Yes"
                        Else
                            s = "No"
                        End If

                        strTextWidth = g.MeasureString(s, prnTableFont).Width
                        xPos = centerBlank - (strTextWidth / 2)

                        g.DrawString(s, prnTableFont, Brushes.Black, xPos, locYHeading)


                        'increase row spacing
                        locYHeading += textHeightStart + offset
                        g.DrawLine(Pens.Black, prnMarginLeft, locYHeading, prnMarginLeft + totalWidth, locYHeading)
                        locYHeading += offset
                    Next

                    ' Seven vertical lines, one at each column edge, run from the top rule down to
                    ' the last row's rule.
                    g.DrawLine(Pens.Black, locTime, locYHeading1, locTime, locYHeading - offset)
                    g.DrawLine(Pens.Black, locName, locYHeading1, locName, locYHeading - offset)
                    g.DrawLine(Pens.Black, locStartStop, locYHeading1, locStartStop, locYHeading - offset)
                    g.DrawLine(Pens.Black, locCL, locYHeading1, locCL, locYHeading - offset)
                    g.DrawLine(Pens.Black, locMethod, locYHeading1, locMethod, locYHeading - offset)
                    g.DrawLine(Pens.Black, locBlank, locYHeading1, locBlank, locYHeading - offset)
                    g.DrawLine(Pens.Black, locEnd, locYHeading1, locEnd, locYHeading - offset)


                    ' j equals Rows.Count only when the loop finished; otherwise the next page
                    ' resumes at row j.
                    If j <> Trials.DataGridView.Rows.Count Then
                        prnTrialIndex = j

                        e.HasMorePages = True
                        Exit Sub
                    End If


CommentPrint:

                    ' Reached after the last trial row or after the too-narrow check.
                    ' prnTrialIndex is reset because the comments section reuses it as its index
                    ' into TrialData.
                    If prnPrintComments Then
                        prnItem = 3
                        prnTrialIndex = 0
                        e.HasMorePages = True
                    Else
                        e.HasMorePages = False
                    End If

                Case 3
                    'Print Comments

                    Dim strTitle As String
                    Dim textWidth, textHeight As Single
                    Dim s As String

                    strTitle = prnTitleText
                    textWidth = g.MeasureString(strTitle, prnTitleFont).Width
                    textHeight = g.MeasureString(strTitle, prnTitleFont).Height

                    ' With no table to center over, the title is centered across the full
                    ' prnPageWidth.
                    g.DrawString(strTitle, prnTitleFont, Brushes.Black, prnMarginLeft + ((prnPageWidth - textWidth) / 2), prnMarginTop - (textHeight * 1.5))


                    Dim textHeightStart As Single = g.MeasureString(strTitle, prnTableFont).Height

                    Dim locY As Single = prnMarginTop

                    strTitle = " Comments"
                    ' The heading is drawn in the table heading font, but the line advance uses
                    ' the title font height.
                    textHeight = g.MeasureString(strTitle, prnTitleFont).Height

                    g.DrawString(strTitle, prnTableHeadingFont, Brushes.Black, prnMarginLeft, locY)

                    locY += textHeight

                    ' Loop through trials, PRINT
                    Dim n As Integer

                    ' n indexes TrialData directly. Each trial block is a rule, a trial line, a
                    ' date line and then the comment lines.
                    For n = prnTrialIndex To TrialData.Length - 1

                        'don't start a new trial comment on the bottom of the page
                        Dim estimatedHeight As Single = (GetNumTextLines(TrialData(n).trialComment) + 3) * textHeightStart

                        ' The estimate reserves the GetNumTextLines count plus three lines for the
                        ' rule, trial and date lines. Example: 4 lines at height 15 need 105; with
                        ' only 90 left, the page ends and the trial starts the next page. A block
                        ' taller than prnPageHeight starts here anyway, so the section cannot keep
                        ' asking for pages without printing anything.
                        If estimatedHeight > (prnMaxPageLoc - locY) And estimatedHeight < prnPageHeight Then
                            Exit For
                        End If


                        ' The separator rule is drawn half a line into the first of the three
                        ' reserved lines.
                        Dim yy As Single = locY + (textHeightStart / 2)
                        g.DrawLine(Pens.Black, prnMarginLeft, yy, prnMarginLeft + prnPageWidth, yy)
                        locY += textHeightStart


                        'Draw the trial header

                        'print trial
                        s = "Trial        : " & TrialData(n).fileName
                        ' The trial line shows the TrialData file name at the left margin.
                        g.DrawString(s, prnTableFont, Brushes.Black, prnMarginLeft, locY)
                        locY += textHeightStart

                        'print date/time 
                        s = "Date/Time : "
                        ' CDate(Nothing) is DateTime.MinValue, so an unset date prints only the
                        ' label. "G" formats the date with long time in the current culture.
                        If TrialData(n).trialDate <> CDate(Nothing) Then
                            s &= Format(TrialData(n).trialDate, "G")
                        End If

                        g.DrawString(s, prnTableFont, Brushes.Black, prnMarginLeft, locY)
                        locY += textHeightStart


                        Dim strComment As String = TrialData(n).trialComment
                        s = ""

                        ' A Nothing comment prints only the header lines of the block.
                        If strComment IsNot Nothing Then
                            Dim strTokenArr() As Char = strComment.ToCharArray

                            Dim z As Integer
                            Dim printReady As Boolean = False

                            'parse comment and count tokens
                            For z = 0 To strTokenArr.Length - 1

                                ' The comment is split at carriage returns; a CR ends a line and
                                ' is not printed, and every other character is added to the
                                ' current line.
                                If CStr(strTokenArr(z)) = vbCr Then
                                    printReady = True
                                Else
                                    s &= CStr(strTokenArr(z))
                                End If

                                ' A line is drawn at each CR and also at the last character, so
                                ' text after the final CR is still printed.
                                If printReady Or z = (strTokenArr.Length - 1) Then

                                    'Print Notes
                                    g.DrawString(s, prnTableFont, Brushes.Black, prnMarginLeft, locY)
                                    s = ""
                                    printReady = False
                                    ' Together with the loop's own step, this skips the character
                                    ' right after a CR, which for a CR LF pair is the LF. When the
                                    ' flush came from the last character, it simply ends the loop.
                                    z += 1

                                    locY += textHeightStart

                                    ' Once locY reaches the last usable position, the remaining
                                    ' lines of this comment are not drawn.
                                    If locY >= prnMaxPageLoc Then Exit For

                                End If

                            Next


                        End If

                    Next n

                    ' After a full loop n equals TrialData.Length: everything is printed, and the
                    ' index is reset so a later print starts at the first trial. Otherwise n is
                    ' the first trial whose block did not start on this page.
                    If n = TrialData.Length Then
                        e.HasMorePages = False
                        prnTrialIndex = 0
                        Exit Sub
                    Else

                        prnTrialIndex = n

                        e.HasMorePages = True
                        Exit Sub
                    End If

            End Select

        Catch ex As Exception
            ' Exceptions are logged and not rethrown. HasMorePages keeps whatever value it had
            ' when the error occurred, and since PrintPageEventArgs starts each page with it
            ' False, an error before any assignment ends the print job.
            log.LogException(ex)

        End Try


    End Sub


End Class
