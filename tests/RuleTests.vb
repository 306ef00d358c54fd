Imports LaserDemo
Imports LaserDemo.CBaseCommon
Imports LaserDemo.Common

''' <summary>
''' The rules the screens rest on: the type tables, the message box, and the layout at the
''' terminal's 240x320 base screen.
''' </summary>
Public Class RuleTests
    ''' <summary>
    ''' The type tables must stay aligned by index and have one mask bit per reader type, because
    ''' the screens look up DecodeName and DecodeNum together by index.
    ''' </summary>
    <Fact>
    Public Sub DecodeTables_GiveEachOfTheSeventeenTypesItsOwnBitAndName()
        Assert.Equal(18, DecodeNum.Length)
        Assert.Equal(18, DecodeName.Distinct().Count())
        ' (bit And (bit - 1)) = 0 holds only for a single set bit. For example, &H40 And &H3F
        ' gives 0, while 3 And 2 gives 2 and fails.
        Assert.All(DecodeNum.Skip(1), Sub(bit) Assert.True(bit <> 0 AndAlso (bit And (bit - 1)) = 0))
        ' The test checks no duplicate bits directly. Seventeen single bits can only OR to
        ' &H1FFFF, which has 17 bits set, if they are distinct and fill bits 0 to 16 with no gap.
        Assert.Equal(&H1FFFF, DecodeNum.Skip(1).Aggregate(Function(mask, bit) mask Or bit))
        ' The first six types, EAN-13 to Codabar, give &H3F, so a mask of 63 enables exactly them.
        Assert.Equal(63, DecodeNum.Skip(1).Take(6).Aggregate(Function(mask, bit) mask Or bit))
    End Sub

    ''' <summary>
    ''' Each expected style is the buttons value Or the icon value. For example, AbortRetryIgnore
    ''' (2) with Error (&amp;H10) gives 0x12, and RetryCancel (5) with Information (&amp;H40) gives
    ''' 0x45. Each case also expects the result of its first button.
    ''' </summary>
    <Fact>
    Public Sub MessageBox_SendsButtonsAndIconAsTheWindowsStyleAndMapsTheAnswer()
        Dim cases = {
            Tuple.Create(MessageBoxButtons.OK, MessageBoxIcon.None, "0x0", DialogResult.OK),
            Tuple.Create(MessageBoxButtons.AbortRetryIgnore, MessageBoxIcon.Error, "0x12", DialogResult.Abort),
            Tuple.Create(MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, "0x23", DialogResult.Yes),
            Tuple.Create(MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, "0x34", DialogResult.Yes),
            Tuple.Create(MessageBoxButtons.RetryCancel, MessageBoxIcon.Information, "0x45", DialogResult.Retry)}
        For Each c In cases
            ' The style goes into the text so each case's log entry is distinct and Contains
            ' cannot match an earlier case's entry.
            Dim text As String = "text " & c.Item3
            Assert.Equal(c.Item4, CBMessageBox(IntPtr.Zero, text, "caption", c.Item1, c.Item2))
            ' The log records the style, then the caption, then the text, separated by tabs. The
            ' screen tests depend on this order.
            Assert.Contains("MessageBox" & vbTab & c.Item3 & vbTab & "caption" & vbTab & text, Log())
        Next
    End Sub

    <Fact>
    Public Sub RecalcLayout_AtTheBaseScreen_KeepsPlacesAndSetsTheBaseFontOneLevelDeep()
        ' At the 240x320 base screen, bounds must come back unchanged, so only fonts are checked
        ' for change.
        Run(Sub()
                Using form As New Form, label As New Label, panel As New Panel, inner As New Label, nested As New Panel, deep As New Label
                    label.Bounds = New Rectangle(5, 10, 100, 20)
                    panel.Bounds = New Rectangle(5, 40, 200, 100)
                    inner.Font = New Font("Arial", 20)
                    deep.Font = New Font("Arial", 20)
                    panel.Controls.AddRange({inner, nested})
                    nested.Controls.Add(deep)
                    form.Controls.AddRange({label, panel})
                    ' With base font 0 the label gets 12 point. A later CBSetBaseFont(7) with a
                    ' new CBRecalcLayout gives 9, so each recalculation applies the latest base
                    ' font.
                    CBSetBaseFont(0, "Tahoma")
                    CBRecalcLayout(form)
                    Assert.Equal(12, label.Font.Size)
                    CBSetBaseFont(7, "Tahoma")
                    CBRecalcLayout(form)
                    Assert.Equal(New Rectangle(5, 10, 100, 20), label.Bounds)
                    Assert.Equal(New Rectangle(5, 40, 200, 100), panel.Bounds)
                    Assert.Equal(9, label.Font.Size)
                    ' The label inside the panel is one level deep and takes the base font.
                    Assert.Equal(9, inner.Font.Size)
                    ' The label inside the nested panel is two levels deep and keeps its own 20
                    ' point.
                    Assert.Equal(20, deep.Font.Size)
                    ' With base font 7 in force, asking for size 10 gives 13 point, so the
                    ' argument is not used as the point size directly.
                    CBSetCtrlFontSize(label, 10)
                    Assert.Equal(13, label.Font.Size)
                End Using
            End Sub)
    End Sub
End Class
