' Manages the datalogger form's view: resetZoom returns both charts' X axes to a fixed window,
' GetColorFromHex turns stored color strings into Drawing.Color values, and
' frmDatalogger_ViewStyle enables menus and toolbar buttons for each form mode and records the
' mode in frmDataloggerViewType. The toolbar click handler only calls resetZoom.
Option Explicit On

Imports System.Security.Permissions

Imports System
Imports System.Drawing
Imports System.Windows.Forms


Partial Public Class frmDatalogger
    Inherits WeifenLuo.WinFormsUI.Docking.DockContent


    Private Sub resetZoom()

        Dim ChartCounter As Integer


        ' The loop runs once, for chart area 0 only; Chart2 gets the same settings written out
        ' below.
        For ChartCounter = 0 To 0
            Chart1.ChartAreas(ChartCounter).AxisX.ScaleView.ZoomReset()  'Reset the zoom
            ' View size matches the axis Maximum set below, so after the reset the visible window
            ' covers the whole 0 to Maximum range.
            Chart1.ChartAreas(ChartCounter).AxisX.ScaleView.Size = 0.0006944444444444445
            Chart1.ChartAreas(ChartCounter).AxisX.ScaleView.Position = 0
            Chart1.ChartAreas(ChartCounter).AxisX.Minimum = 0
            Chart1.ChartAreas(ChartCounter).AxisX.Maximum = 0.0006944444444444445

        Next ChartCounter

        Chart2.ChartAreas(0).AxisX.ScaleView.ZoomReset()  'Reset the zoom
        Chart2.ChartAreas(0).AxisX.ScaleView.Size = 0.0006944444444444445
        Chart2.ChartAreas(0).AxisX.ScaleView.Position = 0
        Chart2.ChartAreas(0).AxisX.Minimum = 0
        Chart2.ChartAreas(0).AxisX.Maximum = 0.0006944444444444445


    End Sub

    ' Allow the user to reset back to original configuration

    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        resetZoom()
    End Sub

    ''' <summary>
    ''' Returns white for "False", for unreadable input, or on any exception; an "x" in the string
    ''' selects 4-character fields, otherwise 2-character fields.
    ''' </summary>
    Public Function GetColorFromHex(ByVal iString As String) As Drawing.Color

        Dim iRed As Integer
        Dim iGreen As Integer
        Dim iBlue As Integer
        Dim oReturn As Drawing.Color

        Try
            ' Crack the string

            If iString = "False" Then               ' Fix if no color available
                iRed = 255 : iGreen = 255 : iBlue = 255
            ElseIf InStr(iString, "x") > 0 Then      ' Old format with 0xFF00
                ' Mid is 1-based, so for a 12-character string such as 0xFF0x800x00 the fields are
                ' characters 1-4, 5-8 and 9-12.
                iRed = cls.Hex2Dec(Mid(iString, 1, 4))
                iGreen = cls.Hex2Dec(Mid(iString, 5, 4))
                iBlue = cls.Hex2Dec(Mid(iString, 9, 4))
            Else                                      ' New format with FF00 00
                ' For FF8000 the pairs are FF, 80 and 00, taken from positions 1, 3 and 5.
                iRed = cls.Hex2Dec(Mid(iString, 1, 2))
                iGreen = cls.Hex2Dec(Mid(iString, 3, 2))
                iBlue = cls.Hex2Dec(Mid(iString, 5, 2))
            End If

            ' Return a Drawing.Color
            oReturn = System.Drawing.Color.FromArgb(iRed, iGreen, iBlue)

        Catch ex As Exception
            ' An out-of-range component also ends up here, because FromArgb throws for values
            ' outside 0-255.
            MsgBox("Error with GetColorFromHex function: " & iString)
            iRed = 255 : iGreen = 255 : iBlue = 255
            oReturn = System.Drawing.Color.FromArgb(iRed, iGreen, iBlue)
        End Try


        Return oReturn
    End Function
    Public Sub frmDatalogger_ViewStyle(ByVal iType As String)

        Me.SuspendLayout()

        ' An unrecognised iType changes no menus and no view type, but still reaches the splitter
        ' resize below.
        Select Case iType


            Case "Startup"

                ViewChannelPropertiesToolStripMenuItem.Text = "Channel Properties..."
                ViewChannelPropertiesToolStripMenuItem.Enabled = False

                LoadDefToolStripMenuItem.Enabled = True
                EditDefToolStripMenuItem.Enabled = True
                SaveDefToolStripMenuItem.Enabled = False

                ConnectToolStripButton.Enabled = True
                SaveToolStripButton.Enabled = False
                CloseToolStripButton.Enabled = False
                frmDataloggerViewType = "Startup"



                AddCommentToolStripMenuItem.Enabled = False

            ' Save, Close and Channel Properties keep whatever state the previous mode left them
            ' in.
            Case "Log File Open"

                LoadDefToolStripMenuItem.Enabled = False
                EditDefToolStripMenuItem.Enabled = False
                SaveDefToolStripMenuItem.Enabled = False

                ConnectToolStripButton.Enabled = False
                frmDataloggerViewType = "Log File"

                AddCommentToolStripMenuItem.Enabled = True


            Case "Definition Open"

                ' channelName must hold at least one entry, or this indexing throws.
                ViewChannelPropertiesToolStripMenuItem.Text = channelName(0) & " Properties..."
                ViewChannelPropertiesToolStripMenuItem.Enabled = True

                LoadDefToolStripMenuItem.Enabled = True
                EditDefToolStripMenuItem.Enabled = True
                SaveDefToolStripMenuItem.Enabled = False


                ConnectToolStripButton.Enabled = True
                frmDataloggerViewType = "Connect Enabled"


                AddCommentToolStripMenuItem.Enabled = False

        End Select


        ' Leaves the right panel as wide as grid columns 0-2, so the grid must have at least three
        ' columns.
        SplitContainer1.SplitterDistance = Me.Width - DataGridViewLiveData.Columns(0).Width - DataGridViewLiveData.Columns(1).Width - DataGridViewLiveData.Columns(2).Width

        Me.ResumeLayout()

    End Sub

End Class
