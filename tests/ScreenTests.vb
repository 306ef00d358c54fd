Imports Calib.OBReadLibNet.Api
Imports Calib.SystemLibNet.Api
Imports LaserDemo
Imports LaserDemo.Common
Imports Texts = LaserDemo.My.Resources

''' <summary>
''' One test for each job of the program, through its screens as the main menu opens them.
''' </summary>
Public Class ScreenTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds and disposes one instance of this class per test, so CloseAll runs after every
    ''' test.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        CloseAll()
    End Sub

    <Fact>
    Public Sub MainMenu_OnALaserModule_ShowsTheVersionAndKeysOneToFiveOpenTheScreens()
        Dim main As frm00LaserScanMain = OpenMain()
        Dim version As Version = GetType(frm00LaserScanMain).Assembly.GetName().Version
        Assert.Equal("Ver. " & version.ToString(3), Run(Function() main.Label10.Text))
        Dim screens As New List(Of Func(Of Form)) From {
            Function() frmLaserScanNormal, Function() frmLaserScanCont, Function() frmLaserScanFocus,
            Function() frmLaserScanChallenge, Function() frmLaserScanSetting}
        ' Keys "1" to "5" are sent as Asc("1") + i, the values 49 to 53, in the same order as the
        ' screens list.
        For i As Integer = 0 To 4
            Dim before As Form = screens(i)()
            Key(main, Asc("1") + i)
            Dim screen As Form = screens(i)()
            ' NotSame proves the key created a new form in the module's field rather than reusing
            ' an old one. Each screen is closed before the next key is sent.
            Assert.NotSame(before, screen)
            Assert.True(Run(Function() screen.Visible))
            Run(Sub() screen.Close())
        Next
    End Sub

    <Fact>
    Public Sub MainMenu_OnALinearModule_DisablesScanFocusAndScanChallenge()
        Dim main As frm00LaserScanMain = OpenMain(moduleType:=2)
        Assert.False(Run(Function() main.bc03ScanFocus.Enabled OrElse main.bc04ScanChallenge.Enabled))
        Dim focus As Form = frmLaserScanFocus, challenge As Form = frmLaserScanChallenge
        ' The keys are still sent. The fields staying the same object shows that no form was
        ' created for the disabled entries.
        Key(main, Asc("3"))
        Key(main, Asc("4"))
        Assert.Same(focus, frmLaserScanFocus)
        Assert.Same(challenge, frmLaserScanChallenge)
    End Sub

    <Fact>
    Public Sub MainMenu_WithNoScanModule_RefusesAndCloses()
        Dim main As frm00LaserScanMain = OpenMain(moduleType:=0)
        WaitFor(Function() main.IsDisposed OrElse Not main.Visible)
        ' The entry has style 0x0 (OK, no icon), caption String10 and text String11, in the log
        ' order RuleTests checks.
        Assert.Contains("MessageBox" & vbTab & "0x0" & vbTab & Texts.String10 & vbTab & Texts.String11, Log())
    End Sub

    <Fact>
    Public Sub MainMenu_Closing_WritesBackWhatItCapturedAtLoad()
        Dim main As frm00LaserScanMain = OpenMain()
        Dim vibrator, gain, level As Integer
        OBRGetVibrator(vibrator)
        OBRGetGainControl(gain)
        OBRGetDecodeLevel(level)
        Dim volume As Integer = SysGetBuzzerVolume(3)
        SysSetBuzzerVolume(3, 1)
        ' 1 - vibrator flips 0 and 1, so a restored vibrator value is distinguishable from the
        ' changed one.
        OBRSetVibrator(1 - vibrator)
        OBRSetGainControl(2)
        OBRSetDecodeLevel(256)

        ' F1 closes the main menu. Only after this close must every setting equal what was read
        ' just after OpenMain.
        Run(Sub() main.btnF1.PerformClick())

        Dim after As Integer
        Assert.Equal(volume, SysGetBuzzerVolume(3))
        OBRGetVibrator(after) : Assert.Equal(vibrator, after)
        OBRGetGainControl(after) : Assert.Equal(gain, after)
        OBRGetDecodeLevel(after) : Assert.Equal(level, after)
        Assert.EndsWith("[OBRDemo]" & vbTab & "Close button is clicked." & vbTab & "0" & vbLf, Log())
    End Sub

    ''' <summary>
    ''' DecodeNum(17) is bit &amp;H10000, which lies outside the mask 61. The stub reads a label
    ''' only when its bit is in the mask in force, so this read shows that the screen's mask
    ''' includes that type.
    ''' </summary>
    <Fact>
    Public Sub ScanBarcode_ShowsTheDataTypeAndDigitsOfARead()
        Dim main As frm00LaserScanMain = OpenMain()
        Dim form As frm10LaserScanNormal = Open(main.bc01ScanBarcode, Function() frmLaserScanNormal)
        Present(DecodeNum(17), "AB-1234")
        WaitFor(Function() form.tbBarcode.Text = "AB-1234")
        Assert.Equal(DecodeName(17), Run(Function() form.lblType.Text))
        ' The digit count is the length of the data: "AB-1234" has 7 characters.
        Assert.Equal("7", Run(Function() form.lblDigit.Text))
    End Sub

    <Fact>
    Public Sub ScanBarcode_F2TogglesTheScanMethodAndF3TheScanWidth()
        Dim main As frm00LaserScanMain = OpenMain()
        Dim form As frm10LaserScanNormal = Open(main.bc01ScanBarcode, Function() frmLaserScanNormal)
        Dim type As Byte, angle As Integer
        ' Key value 2 is what F2 sends under the user-defined keys in Common, as 3 is for F3.
        Key(form, 2)
        OBRGetScanningType(type)
        Assert.Equal(1, type)
        Assert.True(Run(Function() form.rbScanMethod2.Checked))
        Key(form, 2)
        OBRGetScanningType(type)
        Assert.Equal(0, type)
        Assert.True(Run(Function() form.rbScanMethod1.Checked))
        Key(form, 3)
        OBRGetSwingAngle(angle)
        ' F3 sets swing angle 3, and a second press sets it back to 0.
        Assert.Equal(3, angle)
        Assert.True(Run(Function() form.rbScanWidth2.Checked))
        Key(form, 3)
        OBRGetSwingAngle(angle)
        Assert.Equal(0, angle)
    End Sub

    <Fact>
    Public Sub ScanBarcode_OnALinearModel22_HasNoScanWidthNorAdvancedOptions()
        Dim main As frm00LaserScanMain = OpenMain(moduleType:=2, model:=22)
        Dim form As frm10LaserScanNormal = Open(main.bc01ScanBarcode, Function() frmLaserScanNormal)
        Assert.False(Run(Function() form.btnF3.Enabled OrElse form.btnF4.Enabled OrElse form.Label1.Visible))
        Dim advanced As frm11LaserScanNormalAdvance = frmLaserScanNormalAdvance
        Dim angle As Integer
        Key(form, 3)
        OBRGetSwingAngle(angle)
        Assert.Equal(0, angle)
        ' Key 4 goes through Post, as OpenAdvanced's click does, and Settle gives it time to act
        ' before the field is compared.
        Post(Sub() Key(form, 4))
        Settle()
        Assert.Same(advanced, frmLaserScanNormalAdvance)
    End Sub

    ''' <summary>
    ''' Opens Advanced Options from Scan Barcode's F4, and returns the control that takes its keys.
    ''' </summary>
    Private Function OpenAdvanced(ByVal main As frm00LaserScanMain) As Control
        Dim scan As frm10LaserScanNormal = Open(main.bc01ScanBarcode, Function() frmLaserScanNormal)
        ' The old instance is kept so WaitFor can tell a newly opened Advanced form from one left
        ' over.
        Dim before As frm11LaserScanNormalAdvance = frmLaserScanNormalAdvance
        Post(Sub() scan.btnF4.PerformClick())
        WaitFor(Function() frmLaserScanNormalAdvance IsNot before AndAlso frmLaserScanNormalAdvance.Visible)
        ' Keys are sent to the active control, so the form must have one; NotNull fails early
        ' otherwise.
        Dim focused As Control = Run(Function() frmLaserScanNormalAdvance.ActiveControl)
        Assert.NotNull(focused)
        Return focused
    End Function

    <Fact>
    Public Sub AdvancedOptions_F2StepsTheGainAndF3TheDecodeLevel()
        Dim focused As Control = OpenAdvanced(OpenMain())
        Dim form As frm11LaserScanNormalAdvance = frmLaserScanNormalAdvance
        Dim gainButtons As RadioButton() = {form.rbGainMode_0, form.rbGainMode_1, form.rbGainMode_2, form.rbGainMode_3, form.rbGainMode_Auto}
        Dim value As Integer
        ' Starting from 128, F2 steps the gain 0, 1, 2, 3, then 128 (Auto), then back to 0.
        OBRSetGainControl(128)
        For Each expected As Integer In {0, 1, 2, 3, 128, 0}
            Key(focused, 2)
            OBRGetGainControl(value)
            Assert.Equal(expected, value)
            ' Gain 128 matches the Auto button at index 4. Gains 0 to 3 match the buttons at their
            ' own index.
            Dim index As Integer = If(expected = 128, 4, expected)
            Assert.True(Run(Function() gainButtons(index).Checked))
        Next
        OBRSetDecodeLevel(0)
        ' From level 0, F3 steps 1, then 256, then 0, ending on STD.
        For Each expected As Integer In {1, 256, 0}
            Key(focused, 3)
            OBRGetDecodeLevel(value)
            Assert.Equal(expected, value)
        Next
        Assert.True(Run(Function() form.rbDecodeLevel_STD.Checked))
    End Sub

    <Fact>
    Public Sub AdvancedOptions_OnALinearModule_SkipsSteadyAndLeavesTheGain()
        Dim focused As Control = OpenAdvanced(OpenMain(moduleType:=2))
        Assert.False(Run(Function() frmLaserScanNormalAdvance.rbDecodeLevel_STEADY.Visible))
        Dim gain, level As Integer
        OBRSetGainControl(1)
        ' F2 must leave the gain at 1 on a linear module.
        Key(focused, 2)
        OBRGetGainControl(gain)
        Assert.Equal(1, gain)
        OBRSetDecodeLevel(0)
        Key(focused, 3)
        ' Two presses bring level 0 back to 0, so the cycle here has two values rather than the
        ' three a laser module steps through.
        Key(focused, 3)
        OBRGetDecodeLevel(level)
        Assert.Equal(0, level)
    End Sub

    <Fact>
    Public Sub ContinuousScan_WhileTheTriggerIsHeld_ReadsUpToTheChosenCount()
        Dim main As frm00LaserScanMain = OpenMain()
        Dim form As frm20LaserScanCont = Open(main.bc02ScanBarcodeCont, Function() frmLaserScanCont)
        ' A count of 2 means the third label must not be read while the trigger is still held.
        Run(Sub() form.NumericUpDown1.Value = 2)
        Key(form, Trigger)
        Present(DecodeNum(1), "111")
        Present(DecodeNum(2), "222")
        Present(DecodeNum(3), "333")
        WaitFor(Function() form.lblBarcode2.Text = "222")
        ' Settle after the second read gives the third label time to appear if it were read, so
        ' the empty third line is meaningful.
        Settle()
        Assert.Equal("111", Run(Function() form.lblBarcode1.Text))
        Assert.Equal("", Run(Function() form.lblBarcode3.Text))
        Key(form, Trigger, up:=True)
    End Sub

    <Fact>
    Public Sub ContinuousScan_ReleasingTheTrigger_StopsReading()
        Dim main As frm00LaserScanMain = OpenMain()
        Dim form As frm20LaserScanCont = Open(main.bc02ScanBarcodeCont, Function() frmLaserScanCont)
        Key(form, Trigger)
        Present(DecodeNum(1), "111")
        WaitFor(Function() form.lblBarcode1.Text = "111")
        Key(form, Trigger, up:=True)
        ' This label is presented after release, so it must not reach the second line.
        Present(DecodeNum(1), "222")
        Settle()
        Assert.Equal("", Run(Function() form.lblBarcode2.Text))
    End Sub

    <Fact>
    Public Sub ScanFocus_F2SwitchesTheFocusAndAReadIsShown()
        Dim main As frm00LaserScanMain = OpenMain()
        Dim form As frm30LaserScanFocus = Open(main.bc03ScanFocus, Function() frmLaserScanFocus)
        Dim focus As Integer
        Key(form, 2)
        OBRGetFocus(focus)
        ' After F2 the focus value is 0 and the second focus button is checked.
        Assert.Equal(0, focus)
        Assert.True(Run(Function() form.rbFocus2.Checked))
        Present(DecodeNum(5), "CODE39")
        WaitFor(Function() form.tbBarcode.Text = "CODE39")
        Assert.Equal(DecodeName(5), Run(Function() form.lblType.Text))
        Assert.Equal("6", Run(Function() form.lblDigit.Text))
        ' Code 11 is bit &H2000, outside the mask 61, so this read also depends on the screen's
        ' mask including it.
        Present(DecodeNum(14), "C11")
        WaitFor(Function() form.tbBarcode.Text = "C11")
        Assert.Equal(DecodeName(14), Run(Function() form.lblType.Text))
    End Sub

    ''' <summary>
    ''' Mask 61 is &amp;H3D: types 1 and 3 to 6. Type 7 (&amp;H40) is outside it and type 6
    ''' (&amp;H20) is inside it.
    ''' </summary>
    <Fact>
    Public Sub ScanChallenge_WhileTheTriggerIsHeld_CountsReadsOfEnabledTypesOnly()
        Dim main As frm00LaserScanMain = OpenMain()
        Dim form As frm40LaserScanChallenge = Open(main.bc04ScanChallenge, Function() frmLaserScanChallenge)
        AssertCountsOnly(form, notEnabled:=7, enabled:=6)
        ' A time other than "0" shows the timer started with the trigger.
        Assert.NotEqual("0" & Texts.String8, Run(Function() form.lblScanTime.Text))
    End Sub

    ''' <summary>
    ''' Holds the trigger on Scan Challenge, presents a label of a type that is not enabled and then
    ''' one of a type that is, and checks that just the second is read, counted and named.
    ''' </summary>
    Private Sub AssertCountsOnly(ByVal challenge As frm40LaserScanChallenge, ByVal notEnabled As Integer, ByVal enabled As Integer)
        Key(challenge, Trigger)
        ' The type that is not enabled is presented first. If it were read, the count would reach
        ' 2 or its data would show first.
        Present(DecodeNum(notEnabled), "type " & notEnabled)
        Present(DecodeNum(enabled), "type " & enabled)
        WaitFor(Function() challenge.lblBarcode.Text = "type " & enabled)
        ' Settle after the wait lets any further read land before the count is checked.
        Settle()
        Assert.Equal("1", Run(Function() challenge.lblScanCount.Text))
        Assert.Equal(DecodeName(enabled), Run(Function() challenge.lblType.Text))
        Key(challenge, Trigger, up:=True)
    End Sub

    <Fact>
    Public Sub ScanChallenge_AfterTenSeconds_StopsReading()
        Dim main As frm00LaserScanMain = OpenMain()
        Dim form As frm40LaserScanChallenge = Open(main.bc04ScanChallenge, Function() frmLaserScanChallenge)
        Key(form, Trigger)
        ' The wait of 10300 ms passes the ten-second limit with 300 ms to spare.
        Threading.Thread.Sleep(10300)
        ' The shown time stops at exactly "10.000" rather than running on.
        WaitFor(Function() form.lblScanTime.Text = "10.000" & Texts.String8)
        Present(DecodeNum(1), "late")
        Settle()
        Assert.Equal("0", Run(Function() form.lblScanCount.Text))
        Key(form, Trigger, up:=True)
    End Sub

    ''' <summary>
    ''' F2 on Scan Challenge must create a new select-type form, as NotSame checks.
    ''' </summary>
    Private Function OpenSelectType(ByVal challenge As frm40LaserScanChallenge) As frm41LaserScanSelectType
        Dim before As frm41LaserScanSelectType = frmLaserScanSelectType
        Key(challenge, 2)
        Assert.NotSame(before, frmLaserScanSelectType)
        Return frmLaserScanSelectType
    End Function

    <Fact>
    Public Sub SelectType_Closing_EnablesJustTheTickedTypes()
        Dim main As frm00LaserScanMain = OpenMain()
        Dim challenge As frm40LaserScanChallenge = Open(main.bc04ScanChallenge, Function() frmLaserScanChallenge)
        Dim form As frm41LaserScanSelectType = OpenSelectType(challenge)
        Assert.Equal(Texts.String7, Run(Function() form.ListView1.Columns(0).Text))
        ' The list holds the 17 names in table order, so item i is type i + 1.
        Assert.Equal(Enumerable.Range(1, 17).Select(Function(i) DecodeName(i)), Run(Function() form.ListView1.Items.Cast(Of ListViewItem).Select(Function(item) item.Text).ToList()))
        ' Indices 0 to 5 are types 1 to 6, the mask 63 from the table test.
        Assert.Equal({0, 1, 2, 3, 4, 5}, Run(Function() form.ListView1.CheckedIndices.Cast(Of Integer).ToList()))
        ' F3 unticks every item. The later checks show type 1, ticked here before, is no longer
        ' enabled.
        Key(form, 3)
        Run(Sub() form.ListView1.Items(8).Checked = True)
        Run(Sub() form.ListView1.Items(14).Checked = True)
        ' F1 closes the list. Only Code 93 (item 8, type 9) and GS1 DataBar (item 14, type 15)
        ' stay enabled.
        Key(form, 1)

        ' Types 1 and 2 were unticked, so their labels must not be counted.
        AssertCountsOnly(challenge, notEnabled:=1, enabled:=9)
        AssertCountsOnly(challenge, notEnabled:=2, enabled:=15)
    End Sub

    <Fact>
    Public Sub SelectType_ClosingWithNoneTicked_WarnsAndSetsTheDefaultTypes()
        Dim main As frm00LaserScanMain = OpenMain()
        Dim challenge As frm40LaserScanChallenge = Open(main.bc04ScanChallenge, Function() frmLaserScanChallenge)
        Dim form As frm41LaserScanSelectType = OpenSelectType(challenge)
        ' F2 ticks all 17 items, which F3 then clears.
        Key(form, 2)
        Assert.Equal(17, Run(Function() form.ListView1.CheckedItems.Count))
        Key(form, 3)
        Key(form, 1)
        ' The warning has caption String10 and text String9.
        Assert.Contains(Texts.String10 & vbTab & Texts.String9, Log())

        ' 61 enables types 1 and 3 to 6, not type 2
        AssertCountsOnly(challenge, notEnabled:=2, enabled:=3)
    End Sub

    <Fact>
    Public Sub Settings_F2CyclesTheBuzzerVolumeAndF3TogglesVibration()
        Dim main As frm00LaserScanMain = OpenMain()
        SysSetBuzzerVolume(3, 3)
        OBRSetVibrator(1)
        Dim form As frm50LaserScanSetting = Open(main.bc05ScanSetting, Function() frmLaserScanSetting)
        ' Volume 3 shows as Loud and vibrator 1 as Enable.
        Assert.True(Run(Function() form.rbScanVolume_Loud.Checked AndAlso form.rbVibration_Enable.Checked))
        Dim volumeButtons As New Dictionary(Of Integer, RadioButton) From {
            {1, form.rbScanVolume_Soft}, {2, form.rbScanVolume_Medium}, {3, form.rbScanVolume_Loud}}
        ' Starting from 3, F2 steps the buzzer volume down 2, then 1, then wraps to 3.
        For Each expected As Integer In {2, 1, 3}
            Key(form, 2)
            Assert.Equal(expected, SysGetBuzzerVolume(3))
            Assert.True(Run(Function() volumeButtons(expected).Checked))
        Next
        Dim vibrator As Integer
        ' F3 turns vibration from 1 to 0.
        Key(form, 3)
        OBRGetVibrator(vibrator)
        Assert.Equal(0, vibrator)
        Assert.True(Run(Function() form.rbVibration_Disable.Checked))
    End Sub
End Class
