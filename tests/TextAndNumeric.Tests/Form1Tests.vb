Imports System.IO
Imports NUnit.Framework

Public Class Form1Tests
    <Test>
    Public Sub Button1SavesTheTwoColumnsAndReportsAnEmptyPath()
        ' GetTempFileName creates an empty file, which Save then overwrites.
        Dim path As String = IO.Path.GetTempFileName()
        Using form As New VBSAMPLE.Form1()
            form.Show()
            form.TextBox1.Text = path
            form.Button1.PerformClick()
            Assert.AreEqual("Success!  The project file was created.", form.statusLabel.Text)
            ' Column 1 stores the parsed numbers, written in round-trip form, so 1234.1234567890
            ' comes out as 1234.123456789, while column 2 keeps every value as text with its
            ' trailing zero.
            Assert.AreEqual({
                "[Book1]",
                "Column 1", "text" & vbTab & "Some Text", "number" & vbTab & "2.987",
                "text" & vbTab & "More Text", "number" & vbTab & "1234.123456789",
                "Column 2", "text" & vbTab & "Some Text", "text" & vbTab & "2.987",
                "text" & vbTab & "More Text", "text" & vbTab & "1234.1234567890"}, File.ReadAllLines(path))

            ' An empty path makes File.WriteAllLines throw an ArgumentException, which Save turns
            ' into False.
            form.TextBox1.Text = ""
            form.Button1.PerformClick()
            Assert.AreEqual("Error!  The project file was NOT created.", form.statusLabel.Text)
        End Using
        File.Delete(path)
    End Sub
End Class
