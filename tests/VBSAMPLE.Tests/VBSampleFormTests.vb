Imports System.IO
Imports NUnit.Framework
Imports VBSAMPLE.NATOC

' Each job of the NATOC sample, through VBSampleForm, against the NATOC stand-in. The stand-in
' refuses every licence key, so all but the refused start begin behind the check: the device is
' first opened by the stand-in's test-only call.
Public Class VBSampleFormTests
    ' Opens the stand-in's device as an accepted key would (1), or closes it (0). Tests only.
    Private Declare Sub OpenNATOCForTests Lib "NATOC.dll" (ByVal open As Integer)

    Private form As VBSAMPLE.VBSampleForm

    Private Sub ShowForm(opened As Boolean)
        ' The device state must be set before the form loads, because VBSampleForm_Load calls
        ' InitNATOC; Pump then lets Timer1 tick.
        OpenNATOCForTests(If(opened, 1, 0))
        form = New VBSAMPLE.VBSampleForm()
        form.Show()
        Pump(300)
    End Sub

    <TearDown>
    Public Sub CloseForm()
        form.Close()
    End Sub

    <Test>
    Public Sub RefusedStartLeavesTheBoxesEmptyAndEndsTheTestAtOnce()
        ShowForm(False)
        Dim watch As Stopwatch = Stopwatch.StartNew()
        ' With the device closed, the start is expected to fail, so the handler jumps straight to
        ' EndTest without its 5-second waits; under 1000 ms shows that no wait ran.
        form.Command2.PerformClick()
        Assert.Less(watch.ElapsedMilliseconds, 1000)
        Pump(300)
        ' Timer1_Tick writes the boxes only on a zero return, so they keep their first text.
        Assert.AreEqual({"0", "0", "0", "0"}, {form.PositionX.Text, form.PositionY.Text, form.LoopCount.Text, form.Angle.Text})
        Assert.IsFalse(form.Control(0).Checked Or form.Control(1).Checked Or form.Control(2).Checked)
    End Sub

    <Test>
    Public Sub TimerShowsPositionStatusAndTheRunningFlag()
        ShowForm(True)
        ' The library is driven directly, without the form's buttons; Control(2) follows the point
        ' bit, Control(0) the running bit and Control(1) the direction bit.
        ControlLayout(LAYOUT_TRAIN_FORWARD)
        ControlLayout(LAYOUT_POINT1_BRANCH)
        ControlNATOC(SDK_AUTO_START)
        WaitFor(Function() form.PositionX.Text <> "0" And form.Control(2).Checked)
        Assert.IsTrue(form.Control(0).Checked And form.Control(1).Checked And form.Command3.Enabled)
        Assert.IsFalse(form.Command2.Enabled Or form.Option1.Enabled Or form.Option2.Enabled Or form.Option3.Enabled)

        ControlLayout(LAYOUT_TRAIN_STOP)
        ControlNATOC(SDK_AUTO_STOP)
        ' Once CONTROL_STATUS_AUTO clears, the next tick finds the buttons disagreeing with it and
        ' swaps them back.
        WaitFor(Function() form.Command2.Enabled)
        Assert.IsFalse(form.Control(0).Checked Or form.Command3.Enabled)
        Assert.IsTrue(form.Option1.Enabled And form.Option2.Enabled And form.Option3.Enabled)
    End Sub

    <Test>
    Public Sub ApplicationProgramRunsTheScriptToItsEnd()
        ShowForm(True)
        ' PerformClick returns only when the script has finished, because WaitTime and the check
        ' loops pump messages inside the handler; CheckTrainLoop(3) needs more than 1080 degrees
        ' of progress, so the box shows 3 laps or more.
        form.Command2.PerformClick()
        Assert.IsFalse(form.DoAuto)
        Assert.GreaterOrEqual(CInt(form.LoopCount.Text), 3)
        WaitFor(Function() form.Command2.Enabled)
        Assert.IsFalse(form.Command3.Enabled Or form.Control(0).Checked)
        ' The script's last point command is LAYOUT_POINT1_BRANCH, so the point box stays checked.
        Assert.IsTrue(form.Control(2).Checked)
    End Sub

    <Test>
    Public Sub StopEndsTheApplicationProgramAtEndTest()
        ShowForm(True)
        Dim watch As Stopwatch = Stopwatch.StartNew()
        ' Fired after 1000 ms, inside the first WaitTime(5000); Command2_Click disabled Option3,
        ' so Command3 clears DoAuto rather than sending NATOC_AUTO_STOP, and under 4000 ms shows
        ' the wait was cut short.
        Every(1000, Function()
                        ' The user picks the file program, if its button lets them, then clicks Stop.
                        If form.Option3.Enabled Then form.Option3.Checked = True
                        form.Command3.PerformClick()
                        Return True
                    End Function)
        form.Command2.PerformClick()
        Assert.Less(watch.ElapsedMilliseconds, 4000)
        Assert.IsFalse(form.DoAuto)
        WaitFor(Function() form.Command2.Enabled)
        Assert.IsFalse(form.Command3.Enabled)
        ' Option3 is enabled again by a tick once the running flag is off.
        Assert.IsTrue(form.Option3.Enabled)
    End Sub

    <Test>
    Public Sub DeviceProgramStartsAndStopStopsIt()
        ShowForm(True)
        form.Option2.Checked = True
        ' The device-side start returns right away; Control(0) is checked once the device reports
        ' running.
        form.Command2.PerformClick()
        WaitFor(Function() form.Control(0).Checked)
        Assert.IsTrue(form.Command3.Enabled)
        Assert.IsFalse(form.Command2.Enabled)
        form.Command3.PerformClick()
        WaitFor(Function() form.Command2.Enabled)
        Assert.IsFalse(form.Control(0).Checked Or form.Command3.Enabled)
    End Sub

    <Test>
    Public Sub FileProgramRunsTheChosenFileAndCancelRunsNothing()
        ShowForm(True)
        form.Option3.Checked = True
        ' ShowDialog runs its own modal loop, so the answer is armed before the click; Cancel runs
        ' nothing and leaves without the end command.
        AnswerFileDialog("Cancel", "")
        form.Command2.PerformClick()
        WaitFor(Function() form.Command2.Enabled)
        Assert.IsFalse(form.Control(0).Checked)

        ' An empty temporary file is chosen as the program to run.
        Dim program As String = Path.GetTempFileName()
        AnswerFileDialog("Open", program)
        form.Command2.PerformClick()
        WaitFor(Function() form.Control(0).Checked)
        Assert.IsFalse(form.Command2.Enabled)
        ' The device-side program ends by itself after a few laps, and the buttons come back.
        WaitFor(Function() form.Command2.Enabled)
        Assert.IsFalse(form.Control(0).Checked Or form.Command3.Enabled)
        File.Delete(program)
    End Sub

    <Test>
    Public Sub ExitClosesTheWindow()
        ShowForm(False)
        form.Command1.PerformClick()
        ' Close on a form shown without ShowDialog also disposes it.
        Assert.IsTrue(form.IsDisposed)
    End Sub

    ' Once the file dialog is open, types fileName into its file name box and clicks the button.
    Private Shared Sub AnswerFileDialog(button As String, fileName As String)
        ' Every 500 ms each open form is searched for an editable drop-down ComboBox, which gets
        ' the file name, and then for the button with the given text, which is clicked.
        Every(500, Function()
                       For Each dialog As Form In Application.OpenForms
                           For Each item As Control In dialog.Controls
                               If item.GetType() Is GetType(ComboBox) AndAlso CType(item, ComboBox).DropDownStyle = ComboBoxStyle.DropDown Then
                                   item.Text = fileName
                               End If
                           Next
                           For Each item As Control In dialog.Controls
                               If TypeOf item Is Button AndAlso item.Text = button Then
                                   CType(item, Button).PerformClick()
                                   Return True
                               End If
                           Next
                       Next
                       Return False
                   End Function)
    End Sub

    Private Shared Sub Pump(milliseconds As Integer)
        ' The condition never holds, so the message loop runs for the full time.
        WaitFor(Function() False, milliseconds)
    End Sub
End Class
