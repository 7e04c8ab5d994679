' Windows form for a TLAN08RL connection: it opens the connection, polls it for received lines on
' a timer, and sends either typed text or a "set contacts" command built from eight checkboxes.
' The tlan08rl field is the shared state. Open creates it and enables the timer and the send
' buttons. Close, or closing the form, stops the timer and then closes and clears the field. Every
' handler checks the field for Nothing first. Sent and received text is prepended, so the newest
' line shows at the top.
Imports System.Threading

Public Class Form1

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    <System.STAThread()> Public Shared Sub Main()
        Application.Run(New Form1())
    End Sub

    Private tlan08rl As TLAN08RL

    ''' <summary>
    ''' Uses the same teardown order as btnClose, so the timer stops polling before the object is
    ''' closed.
    ''' </summary>
    Private Sub Form1_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        Timer1.Enabled = False
        If Not tlan08rl Is Nothing Then
            tlan08rl.Close()
            tlan08rl = Nothing
        End If
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Dim line As String
        If Not tlan08rl Is Nothing Then
            ' Keeps reading until Read returns -1 and prepends each line, so one tick takes every
            ' line available.
            While tlan08rl.Read(line) <> -1
                rx.Text = line + vbCr + vbLf + rx.Text
            End While
        End If
    End Sub

    Private Sub btnOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpen.Click
        tlan08rl = New TLAN08RL(IP.Text, CInt(PORT.Text))
        ' A nonzero err means the connection did not open, so the object is closed and dropped and
        ' the buttons stay in the closed state.
        If tlan08rl.err <> 0 Then
            tlan08rl.Close()
            tlan08rl = Nothing
        Else
            ' Waits one second, then clears the buffer before polling starts, so Read only sees
            ' data that arrives after the clear.
            Thread.Sleep(1000)
            tlan08rl.ClrBuff()
            btnOpen.Enabled = False
            btnClose.Enabled = True
            btnSend.Enabled = True
            btnSet.Enabled = True
            Timer1.Enabled = True
        End If
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Timer1.Enabled = False
        If Not tlan08rl Is Nothing Then
            tlan08rl.Close()
            tlan08rl = Nothing
        End If
        btnClose.Enabled = False
        btnSend.Enabled = False
        btnSet.Enabled = False
        btnOpen.Enabled = True
    End Sub

    Private Sub btnSetCon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSet.Click
        If Not tlan08rl Is Nothing Then
            ' Each checked box adds its own bit. For example, CH0 and CH3 checked give 1 + 8 = 9,
            ' which sends "set contacts 9". All eight checked give 255, which still fits in a
            ' Byte.
            Dim contactsValue As Byte = 0
            If CH0_EN.Checked = True Then
                contactsValue += 1
            End If
            If CH1_EN.Checked = True Then
                contactsValue += 2
            End If
            If CH2_EN.Checked = True Then
                contactsValue += 4
            End If
            If CH3_EN.Checked = True Then
                contactsValue += 8
            End If
            If CH4_EN.Checked = True Then
                contactsValue += 16
            End If
            If CH5_EN.Checked = True Then
                contactsValue += 32
            End If
            If CH6_EN.Checked = True Then
                contactsValue += 64
            End If
            If CH7_EN.Checked = True Then
                contactsValue += 128
            End If
            Dim str As String = "set contacts " & CStr(contactsValue) & vbCr + vbLf
            tlan08rl.Write(str)
            tx.Text = str + tx.Text
        End If
    End Sub

    Private Sub btnSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSend.Click
        If Not tlan08rl Is Nothing Then
            Dim str As String = directInput.Text & vbCr + vbLf
            tlan08rl.Write(str)
            tx.Text = str + tx.Text
        End If
    End Sub

    Private Sub directInput_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles directInput.KeyPress
        If Not tlan08rl Is Nothing Then
            ' Only Enter sends. The text uses the same CR LF ending as btnSend and stays in the
            ' box afterwards.
            If e.KeyChar = ControlChars.Cr Then
                Dim str As String = directInput.Text & vbCr + vbLf
                tlan08rl.Write(str)
                tx.Text = str + tx.Text
            End If
        End If
    End Sub

End Class
