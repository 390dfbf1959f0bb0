' Exposes the gauge window's appearance as categorized, described properties that read from and
' write to My.Settings. Each setter first applies the new value to every GroupBox in
' frmDataGauges.FlowLayoutPanel1, or to the RichTextBoxes inside them, and then saves the value.
' The typed For Each loops assume the panel holds only GroupBoxes and each GroupBox holds only
' RichTextBoxes; any other control raises an InvalidCastException partway through the update.
Imports System.ComponentModel

Public Class pDataGauges
    <Category("Properties"), DisplayName("Font Style"), Description("Font style used by the gauges.")> _
      Public Property FontStyle() As Font
        Get
            FontStyle = My.Settings.DataGaugeFont
        End Get
        Set(ByVal Value As Font)
            For Each gBox As GroupBox In frmDataGauges.FlowLayoutPanel1.Controls
                For Each it As RichTextBox In gBox.Controls
                    it.Font = Value
                    ' Reapplies the stored color because the font is being replaced, so the text
                    ' color stays the saved one.
                    it.ForeColor = My.Settings.DataGaugeFontColor
                Next
            Next
            My.Settings.DataGaugeFont = Value
            ' The secondary font is 4 units smaller than the main font, so 12 gives 8. At 5 or
            ' below the size is kept as is, which keeps it positive.
            If Value.Size > 5 Then
                My.Settings.DataGaugeFont2 = New Font(Value.FontFamily, Value.Size - 4)
            Else
                My.Settings.DataGaugeFont2 = New Font(Value.FontFamily, Value.Size)
            End If
        End Set
    End Property
    <Category("Properties"), DisplayName("Font Color"), Description("Base font color used by the gauges.")> _
      Public Property FontColor() As Color
        Get
            FontColor = My.Settings.DataGaugeFontColor
        End Get
        Set(ByVal Value As Color)
            For Each gBox As GroupBox In frmDataGauges.FlowLayoutPanel1.Controls
                For Each it As RichTextBox In gBox.Controls
                    it.ForeColor = Value
                Next
            Next
            My.Settings.DataGaugeFontColor = Value
        End Set
    End Property
    <Category("Properties"), DisplayName("Back Color"), Description("Base background color used by the gauges.")> _
      Public Property BackColor() As Color
        Get
            BackColor = My.Settings.DataGaugeBackColor
        End Get
        Set(ByVal Value As Color)
            For Each gBox As GroupBox In frmDataGauges.FlowLayoutPanel1.Controls
                For Each it As RichTextBox In gBox.Controls
                    it.BackColor = Value
                Next
            Next
            My.Settings.DataGaugeBackColor = Value
        End Set
    End Property
    <Category("Properties"), DisplayName("Size"), Description("Size of gauge window.")> _
      Public Property GaugeSize() As Size
        Get
            GaugeSize = My.Settings.DataGaugeSize
        End Get
        Set(ByVal Value As Size)
            Dim sz As Size = Value
            ' The group box is 6 wider and 19 taller than its text box, so 100x50 gives 106x69.
            ' Only the inner size is saved.
            sz.Height = Value.Height + 19
            sz.Width = Value.Width + 6
            For Each gBox As GroupBox In frmDataGauges.FlowLayoutPanel1.Controls
                gBox.Size = sz
                For Each it As RichTextBox In gBox.Controls
                    it.Size = Value
                Next
            Next
            My.Settings.DataGaugeSize = Value
        End Set
    End Property
    <Category("Labels"), DisplayName("Font Style"), Description("Font style used for groupbox labels.")> _
      Public Property FontStyle1() As Font
        Get
            FontStyle1 = My.Settings.DataGaugeLabelFont
        End Get
        Set(ByVal Value As Font)
            ' Label fonts go only on the group boxes, leaving the text boxes' fonts unchanged.
            For Each gBox As GroupBox In frmDataGauges.FlowLayoutPanel1.Controls
                gBox.Font = Value
            Next
            My.Settings.DataGaugeLabelFont = Value
        End Set
    End Property
End Class
