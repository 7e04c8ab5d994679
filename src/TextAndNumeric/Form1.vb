Public Class Form1

  Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
    ' This sample will demonstrate the use of the TextAndNumericSetAlwaysAsText property.
    ' This property determines how text is treated when entered into a Text&&Numeric column.
    ' If TextAndNumericSetAlwaysAsText is true, any entered values are stored as text.
    ' If TextAndNumericSetAlwaysAsText is false, any value convertible to a number will be interpreted as a number.
    ' The default value of this property is false, which is what you want in most situations.
    ' You would use the TextAndNumericSetAlwaysAsText property in cases where you want to force something
    ' be stored as text including mixed case column computations where you want it to be treated as text.

    ' A simple array of string values to be added to the columns
    Dim values As Object() = {"Some Text", "2.987", "More Text", "1234.1234567890"}

    ' Create the app object
    Dim oApp As Origin.Application = New Origin.Application()

    ' Create a new project
    oApp.NewProject()

    ' Add a WorksheetPage
    Dim oWs As Origin.WorksheetPage = oApp.WorksheetPages.Add()

    ' Cast the first layer of the page to a Worksheet so we can work with it 
    Dim oWorksheet As Origin.Worksheet = oWs.Layers(0)

    ' Using the Visual Basic .NET syntax for COM methods with optional parameters, add two columns
    Dim oColumn1 As Origin.Column = oWorksheet.Columns.Add()
    Dim oColumn2 As Origin.Column = oWorksheet.Columns.Add()

    ' Set the two columns to Text&Numeric
    oColumn1.DataFormat = CType(9, Origin.COLDATAFORMAT)
    ' With the flag left at its default, "2.987" and "1234.1234567890" become numbers here while
    ' the two text entries stay text.
    oColumn1.SetData(values)

    oColumn2.DataFormat = CType(9, Origin.COLDATAFORMAT)
    ' Set the TextAndNumeric property to true for the second column only
    ' Now the values are stored as text
    oColumn2.TextAndNumericSetAlwaysAsText = True
    ' The flag is set before SetData because it governs how values are interpreted as they are
    ' entered; both columns get the same array so only this flag differs.
    oColumn2.SetData(values)

    ' Save the project
    If oApp.Save(TextBox1.Text) Then
      statusLabel.Text = "Success!  The project file was created."
    Else
      statusLabel.Text = "Error!  The project file was NOT created."
    End If

    ' Release the COM objects
    oColumn1 = Nothing
    oColumn2 = Nothing
    oWorksheet = Nothing
    oWs = Nothing
    ' Clearing these variables only drops the references; the runtime releases the COM objects
    ' when it collects their wrappers.
    oApp = Nothing
  End Sub
End Class
