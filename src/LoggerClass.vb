' Turns semicolon-separated channel definitions into rows of the data logger's grids, and stores
' each field in the per-channel arrays on frmDatalogger, indexed by channel. addDefinedRows also
' checks each channel name against the channels currently loaded for its hardware. It marks a
' mismatch with a bracketed name, a tooltip and a "?" tag. For RS-232 it can find a moved channel
' by name and write the corrected definition back to the template file. addLogFileRows parses the
' same way but skips the check, and addComparisonFileRows fills the overlay grid. The add methods
' style the row at index iChannel as the one just added, so channels must be added in index order
' into grids that started empty.
Imports System.Windows.Forms
Imports System.IO
''' <summary>
''' Marked visible to COM so COM clients can create this class and call its public members.
''' </summary>
<System.Runtime.InteropServices.ComVisible(True)> _
Public Class LoggerClass
    Public cls As New clsScript
    ''' <summary>
    ''' Parses one definition, fills the channel's arrays, checks the name against the loaded
    ''' channels for its hardware, then appends one row to the live grid and one to the stats grid.
    ''' Returns False if parsing or row building throws. Otherwise it returns True, even when the
    ''' name has been flagged.
    ''' </summary>
    Public Function addDefinedRows(ByVal iDefinition As String, ByVal iChannel As Integer, Optional ByVal gaugeGrid As Integer = 0) As Boolean
        Try
            Dim x As Integer
            ' Field layout: 0 hardware, 1 channel name, 2 channel number, 3 min, 4 max, 5 graph
            ' flag, 6 graph color, 7 warn low, 8 warn high, 9 gauge color.
            Dim vals() As String = Split(iDefinition, ";")
            Dim cnt As Integer
            frmDatalogger.hardwareName(iChannel) = vals(0)
            frmDatalogger.channelName(iChannel) = vals(1)
            frmDatalogger.channelNumb(iChannel) = vals(2)
            ' Implicit string-to-Integer conversion, so a non-numeric channel number throws and
            ' the method returns False before any row is added.
            cnt = vals(2)
            frmDatalogger.channelMin(iChannel) = CStr(CDbl(vals(3)))
            frmDatalogger.channelMax(iChannel) = CStr(CDbl(vals(4)))
            frmDatalogger.channelGraph(iChannel) = vals(5)
            frmDatalogger.channelGraphColor(iChannel) = vals(6)
            ' A definition with eight or nine fields passes this test but fails on vals(8) or
            ' vals(9), and the method returns False.
            If vals.Length > 7 Then
                frmDatalogger.channelGaugeWarnLow(iChannel) = CStr(CDbl(vals(7)))
                frmDatalogger.channelGaugeWarnHigh(iChannel) = CStr(CDbl(vals(8)))
                frmDatalogger.channelGaugeColor(iChannel) = vals(9)
            Else
                ' Seven-field definitions get gauge fields copied from min, max and graph color.
                ' Example: "RS-232;RPM;3;0;8000;True;c1" becomes "...;c1;0;8000;c1;", giving warn
                ' low 0, warn high 8000 and gauge color c1. The trailing ";" adds an empty last
                ' field.
                iDefinition = iDefinition & ";" & vals(3) & ";" & vals(4) & ";" & vals(6) & ";"
                frmDatalogger.channelGaugeWarnLow(iChannel) = CStr(CDbl(vals(3)))
                frmDatalogger.channelGaugeWarnHigh(iChannel) = CStr(CDbl(vals(4)))
                frmDatalogger.channelGaugeColor(iChannel) = vals(6)

            End If


            ' Holds the padded text unless an RS-232 relocation below replaces it.
            frmDatalogger.channelDefinition(iChannel) = iDefinition
            Dim row0 As New DataGridViewRow()
            Dim rowCell0, rowCell1, rowCell2 As New DataGridViewTextBoxCell
            Dim rowCell3 As New DataGridViewTextBoxCell

            Dim row1 As New DataGridViewRow()
            Dim rowCell10, rowCell12 As New DataGridViewTextBoxCell
            Dim rowCell11, rowCell13, rowCell14, rowCell15 As New DataGridViewTextBoxCell
            Dim rowCell16 As New DataGridViewTextBoxCell

            ' An empty Tag means the name checked out, and "?" marks a row whose channel could not
            ' be matched.
            rowCell0.Value = ""
            rowCell0.Tag = ""

            rowCell1.Value = ""
            ' A single space so the first column, which takes the graph color, is never empty.
            rowCell2.Value = " "


            ' Errors in the hardware check are caught here, so a bad channel still gets its rows,
            ' shown as "Undefined!".
            Try
                ' "Belrivo" and any unlisted hardware are not checked, and their name cell stays
                ' empty.
                Select Case vals(0)
                    Case "RS-232"
                        ' With no loaded channels, the stored position cannot be checked at all.
                        If frmRS232.DataGridView1.RowCount < 1 Then
                            rowCell0.Value = "**{" & vals(1) & "}**"
                            rowCell0.ToolTipText = "No scriptable channels have been loaded!" & vbCrLf & "Please add support thru File definition."
                            rowCell0.Tag = "?"
                        Else
                            ' The stored number lies past the last loaded row, so the channel is
                            ' searched for by name.
                            If cnt > frmRS232.DataGridView1.RowCount - 1 Then
                                ' Each non-matching row sets the mismatch marks again. A later
                                ' matching row overwrites them, and if no row matches, they stay.
                                For x = 0 To frmRS232.DataGridView1.RowCount - 1
                                    If frmRS232.DataGridView1.Item(0, x).Value = vals(1) Then

                                        cnt = x
                                        ' The found row index becomes the channel number, so later
                                        ' lookups by channelNumb use the new position.
                                        vals(2) = x
                                        frmDatalogger.channelNumb(iChannel) = vals(2)
                                        ' The rebuilt definition keeps the fields as given, with the
                                        ' new number. The padding added above is not kept in
                                        ' channelDefinition or in the template line.
                                        iDefinition = Join(vals, ";")
                                        frmDatalogger.channelDefinition(iChannel) = iDefinition

                                        rowCell0.Value = vals(1)
                                        rowCell0.ToolTipText = ""
                                        rowCell0.Tag = ""

                                        If MessageBox.Show(vals(1) & " Address has changed and a new position has been found, would you like to save this to the Trending Template?", "Trending", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                                            Try
                                                ' The template is assumed to hold channel iChannel's
                                                ' definition on line iChannel. A file shorter than
                                                ' that throws, which is reported below.
                                                Dim lines() As String = File.ReadAllLines(frmDatalogger.defFileLocation)
                                                lines(iChannel) = iDefinition
                                                File.WriteAllLines(frmDatalogger.defFileLocation, lines)
                                                NotificationManager.Show(frmDatalogger, "Changes saved Successfully", Color.Blue, 800)
                                            Catch ex As Exception
                                                ' A failed save only shows a message. The in-memory
                                                ' definition has already been updated.
                                                MsgBox("Error writing to Trending Template, please update manually!" & vbCrLf & ex.Message)
                                            End Try
                                        End If
                                        Exit For
                                    Else
                                        rowCell0.Value = "**{" & vals(1) & "}**"
                                        rowCell0.ToolTipText = "Logger Definition channel name does not match Loaded Channel name!" & vbCrLf & "Review Logger Definition or channels loaded thru File Definition script."
                                        rowCell0.Tag = "?"
                                    End If
                                Next

                            Else
                                ' The stored position is checked first, and a search by name runs
                                ' only when the name there differs.
                                If vals(1) = CStr(frmRS232.DataGridView1.Item(0, cnt).Value) Then
                                    rowCell0.Value = vals(1)
                                    rowCell0.ToolTipText = ""
                                Else
                                    ' Same search, save prompt and marking as in the out-of-range
                                    ' branch above.
                                    For x = 0 To frmRS232.DataGridView1.RowCount - 1
                                        If frmRS232.DataGridView1.Item(0, x).Value = vals(1) Then

                                            cnt = x
                                            vals(2) = x
                                            frmDatalogger.channelNumb(iChannel) = vals(2)
                                            iDefinition = Join(vals, ";")
                                            frmDatalogger.channelDefinition(iChannel) = iDefinition

                                            rowCell0.Value = vals(1)
                                            rowCell0.ToolTipText = ""
                                            rowCell0.Tag = ""

                                            If MessageBox.Show(vals(1) & " Address has changed and a new position has been found, would you like to save this to the Trending Template?", "Trending", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                                                Try
                                                    Dim lines() As String = File.ReadAllLines(frmDatalogger.defFileLocation)
                                                    lines(iChannel) = iDefinition
                                                    File.WriteAllLines(frmDatalogger.defFileLocation, lines)
                                                    NotificationManager.Show(frmDatalogger, "Changes saved Successfully", Color.Blue, 800)
                                                Catch ex As Exception
                                                    MsgBox("Error writing to Trending Template, please update manually!" & vbCrLf & ex.Message)
                                                End Try

                                            End If
                                            Exit For
                                        Else
                                            rowCell0.Value = "**{" & vals(1) & "}**"
                                            rowCell0.ToolTipText = "Logger Definition channel name does not match Loaded Channel name!" & vbCrLf & "Review Logger Definition or channels loaded thru File Definition script."
                                            rowCell0.Tag = "?"
                                        End If

                                    Next

                                End If
                            End If
                        End If

                    ' This device grid is checked by position only. A name that differs is flagged
                    ' and never relocated, and a cnt outside the grid throws into the catch below.
                    Case "Innovate"
                        If frmInnovate.DataGridView1.RowCount < 1 Then
                            rowCell0.Value = "**{" & vals(1) & "}**"
                            rowCell0.ToolTipText = "No MTS Devices detected!" & vbCrLf & "Please check connection to Innovate Devices."
                            rowCell0.Tag = "?"
                        Else
                            If vals(1) = CStr(frmInnovate.DataGridView1.Item(0, cnt).Value) Then
                                rowCell0.Value = vals(1)
                                rowCell0.ToolTipText = ""
                            Else
                                rowCell0.Value = "**{" & vals(1) & "}**"
                                rowCell0.ToolTipText = "Logger Definition channel name does not match Innovate Channel name!" & vbCrLf & "Review Logger Definition or revise for current MTS devices connected."
                                rowCell0.Tag = "?"

                            End If
                        End If

                    Case "Belrivo"

                    Case "Math File"
                        ' A count below one means no math channels, so nothing can be compared.
                        If frmDatalogger.mathChannelsLoaded < 1 Then
                            rowCell0.Value = "**{" & vals(1) & "}**"
                            rowCell0.ToolTipText = "No Math channels have been loaded!" & vbCrLf & "Please add support thru script file."
                            rowCell0.Tag = "?"
                        Else
                            ' Column 0 of mathDataArray holds the names compared here, at the row
                            ' given by the channel number.
                            If vals(1) = frmDatalogger.mathDataArray(cnt, 0) Then
                                rowCell0.Value = vals(1)
                                rowCell0.ToolTipText = ""
                            Else
                                Debug.WriteLine(frmDatalogger.mathDataArray(cnt, 1))
                                rowCell0.Value = "**{" & vals(1) & "}**"
                                rowCell0.ToolTipText = "Math Channel name does not match Loaded Channel name!" & vbCrLf & "Review Logger Definition or channels loaded thru File Definition script."
                                rowCell0.Tag = "?"

                            End If
                        End If

                End Select

            Catch ex As Exception
                ' Any exception in the check, such as an out-of-range position, lands here. The
                ' row is still added afterwards.
                rowCell0.Value = "Undefined!"
                rowCell0.Tag = "?"
            End Try


            ' The warning tooltip is copied to every cell, so hovering anywhere on the row shows
            ' it.
            rowCell2.ToolTipText = rowCell0.ToolTipText
            rowCell1.ToolTipText = rowCell0.ToolTipText
            row0.Cells.Add(rowCell2)
            row0.Cells.Add(rowCell0)
            row0.Cells.Add(rowCell1)
            ' Live row columns: color swatch, name, then an empty value cell.
            frmDatalogger.DataGridViewLiveData.Rows.Add(row0)

            ' The stats row repeats the swatch and the name (bracketed or "Undefined!" when
            ' flagged), followed by five empty cells.
            rowCell12.Value = rowCell2.Value
            rowCell10.Value = rowCell0.Value
            rowCell11.Value = ""
            rowCell13.Value = rowCell11.Value
            rowCell14.Value = rowCell11.Value
            rowCell15.Value = rowCell11.Value
            rowCell16.Value = rowCell11.Value

            row1.Cells.Add(rowCell12)
            row1.Cells.Add(rowCell10)
            row1.Cells.Add(rowCell11)
            row1.Cells.Add(rowCell13)
            row1.Cells.Add(rowCell14)
            row1.Cells.Add(rowCell15)
            row1.Cells.Add(rowCell16)
            frmDatalogger.DataGridViewTabStats.Rows.Add(row1)


            ' Exact, case-sensitive text match: only "True" colors the row, while "true" does not.
            If frmDatalogger.channelGraph(iChannel) = "True" Then

                ' Row iChannel is taken to be the row just added. This holds only when rows were
                ' added in channel order starting from an empty grid.
                frmDatalogger.DataGridViewLiveData.Item(0, iChannel).Style.BackColor = frmDatalogger.GetColorFromHex(frmDatalogger.channelGraphColor(iChannel))
                frmDatalogger.DataGridViewLiveData.Item(0, iChannel).Style.SelectionBackColor = frmDatalogger.GetColorFromHex(frmDatalogger.channelGraphColor(iChannel))


                frmDatalogger.DataGridViewTabStats.Item(0, iChannel).Style.BackColor = frmDatalogger.DataGridViewLiveData.Item(0, iChannel).Style.BackColor
                frmDatalogger.DataGridViewTabStats.Item(0, iChannel).Style.SelectionBackColor = frmDatalogger.DataGridViewLiveData.Item(0, iChannel).Style.SelectionBackColor

            End If

            Return True
        Catch ex As Exception

            Return False
        End Try
    End Function

    ''' <summary>
    ''' Clears only the live data grid's rows.
    ''' </summary>
    Public Sub clearChannels()
        frmDatalogger.DataGridViewLiveData.Rows.Clear()
    End Sub

    ''' <summary>
    ''' Same parsing, padding and two-row build as addDefinedRows, but the name is shown as given,
    ''' with no check against loaded hardware.
    ''' </summary>
    Public Function addLogFileRows(ByVal iDefinition As String, ByVal iChannel As Integer, Optional ByVal gaugeGrid As Integer = 0) As Boolean
        Try
            Dim vals() As String = Split(iDefinition, ";")
            Dim cnt As Integer
            frmDatalogger.hardwareName(iChannel) = vals(0)
            frmDatalogger.channelName(iChannel) = vals(1)
            frmDatalogger.channelNumb(iChannel) = vals(2)
            cnt = vals(2)
            frmDatalogger.channelMin(iChannel) = CStr(CDbl(vals(3)))
            frmDatalogger.channelMax(iChannel) = CStr(CDbl(vals(4)))
            frmDatalogger.channelGraph(iChannel) = vals(5)
            frmDatalogger.channelGraphColor(iChannel) = vals(6)
            If vals.Length > 7 Then
                frmDatalogger.channelGaugeWarnLow(iChannel) = CStr(CDbl(vals(7)))
                frmDatalogger.channelGaugeWarnHigh(iChannel) = CStr(CDbl(vals(8)))
                frmDatalogger.channelGaugeColor(iChannel) = vals(9)
            Else
                iDefinition = iDefinition & ";" & vals(3) & ";" & vals(4) & ";" & vals(6) & ";"
                frmDatalogger.channelGaugeWarnLow(iChannel) = CStr(CDbl(vals(3)))
                frmDatalogger.channelGaugeWarnHigh(iChannel) = CStr(CDbl(vals(4)))
                frmDatalogger.channelGaugeColor(iChannel) = vals(6)

            End If


            frmDatalogger.channelDefinition(iChannel) = iDefinition
            Dim row As New DataGridViewRow()
            Dim rowCell0, rowCell1, rowCell2 As New DataGridViewTextBoxCell
            Dim rowCell3 As New DataGridViewTextBoxCell

            rowCell0.Value = ""
            rowCell1.Value = ""
            rowCell2.Value = " "

            ' The name is used without validation, so no tooltip or "?" tag is set.
            rowCell0.Value = vals(1)

            row.Cells.Add(rowCell2)
            row.Cells.Add(rowCell0)
            row.Cells.Add(rowCell1)
            frmDatalogger.DataGridViewLiveData.Rows.Add(row)

            Dim row1 As New DataGridViewRow()
            Dim rowCell10, rowCell12 As New DataGridViewTextBoxCell
            Dim rowCell11, rowCell13, rowCell14, rowCell15 As New DataGridViewTextBoxCell
            Dim rowCell16 As New DataGridViewTextBoxCell

            rowCell12.Value = rowCell2.Value

            rowCell10.Value = rowCell0.Value

            rowCell11.Value = ""
            rowCell13.Value = rowCell11.Value
            rowCell14.Value = rowCell11.Value
            rowCell15.Value = rowCell11.Value
            rowCell16.Value = rowCell11.Value

            row1.Cells.Add(rowCell12)
            row1.Cells.Add(rowCell10)
            row1.Cells.Add(rowCell11)
            row1.Cells.Add(rowCell13)
            row1.Cells.Add(rowCell14)
            row1.Cells.Add(rowCell15)
            row1.Cells.Add(rowCell16)
            frmDatalogger.DataGridViewTabStats.Rows.Add(row1)

            ' CBool accepts "True" or "False" in any case, and numbers as text. Other text throws
            ' after the rows were added, and the method returns False. A graph color of "False"
            ' leaves the row uncolored.
            If CBool(frmDatalogger.channelGraph(iChannel)) And frmDatalogger.channelGraphColor(iChannel) <> "False" Then
                frmDatalogger.DataGridViewLiveData.Item(0, iChannel).Style.BackColor = frmDatalogger.GetColorFromHex(frmDatalogger.channelGraphColor(iChannel))
                frmDatalogger.DataGridViewLiveData.Item(0, iChannel).Style.SelectionBackColor = frmDatalogger.GetColorFromHex(frmDatalogger.channelGraphColor(iChannel))
                frmDatalogger.DataGridViewTabStats.Item(0, iChannel).Style.BackColor = frmDatalogger.DataGridViewLiveData.Item(0, iChannel).Style.BackColor
                frmDatalogger.DataGridViewTabStats.Item(0, iChannel).Style.SelectionBackColor = frmDatalogger.DataGridViewLiveData.Item(0, iChannel).Style.SelectionBackColor

            End If
            Return True
        Catch ex As Exception
            Debug.WriteLine(ex.ToString)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Adds a row to the overlay grid for one channel of a comparison file and records its graph
    ''' flag. The channel arrays used by the other methods are left alone.
    ''' </summary>
    Public Function addComparisonFileRows(ByVal iDefinition As String, ByVal iChannel As Integer, Optional ByVal gaugeGrid As Integer = 0) As Boolean
        Try

            Dim vals() As String = Split(iDefinition, ";")

            ' Only the graph flag is kept for comparison channels. Name and color go straight into
            ' the grid.
            frmDatalogger.comparisonFileGraph(iChannel) = vals(5)

            Dim row1 As New DataGridViewRow()
            Dim rowCell11, rowCell12 As New DataGridViewTextBoxCell
            Dim rowCell13 As New DataGridViewTextBoxCell


            rowCell11.Value = ""
            rowCell12.Value = ""
            rowCell13.Value = " "

            rowCell11.Value = vals(1)

            row1.Cells.Add(rowCell13)
            row1.Cells.Add(rowCell11)
            row1.Cells.Add(rowCell12)
            frmDatalogger.DataGridViewOverlayData.Rows.Add(row1)

            ' Both operands are always evaluated. A definition with fewer than seven fields throws
            ' on vals(6), and the method returns False.
            If CBool(vals(5)) And vals(6) <> "False" Then
                frmDatalogger.DataGridViewOverlayData.Item(0, iChannel).Style.BackColor = frmDatalogger.GetColorFromHex(vals(6))
                frmDatalogger.DataGridViewOverlayData.Item(0, iChannel).Style.SelectionBackColor = frmDatalogger.GetColorFromHex(vals(6))
            End If
            Return True
        Catch ex As Exception
            Debug.WriteLine(ex.ToString)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Shows the given text in a message box and returns True.
    ''' </summary>
    Public Function addGauge(ByVal ival As String) As Boolean

        MsgBox(ival)
        Return True

    End Function

End Class
