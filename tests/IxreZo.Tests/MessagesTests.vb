''' <summary>
''' Climbs from the test output folder to the folder holding the solution file, then scans each .vb
''' file under src for Multilang_Message calls with a number or a SETTINGS_ constant. Constants are
''' read from Publics by reflection, and any number without text is reported.
''' </summary>
Public Class MessagesTests

    <Fact>
    Public Sub Every_message_number_used_in_the_source_has_a_text()
        Open_Fresh()
        Dim root = AppContext.BaseDirectory
        Do Until File.Exists(Path.Combine(root, "IxreZo.sln"))
            root = Path.GetDirectoryName(root)
        Loop
        Dim missing As New List(Of String)
        For Each source In Directory.GetFiles(Path.Combine(root, "src"), "*.vb")
            For Each m As Text.RegularExpressions.Match In Text.RegularExpressions.Regex.Matches(File.ReadAllText(source), "Multilang_Message\((\d+|SETTINGS_\w+)")
                Dim name = m.Groups(1).Value
                Dim number = If(IsNumeric(name), CInt(name), CInt(GetType(Publics).GetField(name).GetValue(Nothing)))
                If Multilang_Message(number) = "" Then missing.Add(name)
            Next
        Next
        Assert.Empty(missing)
    End Sub
End Class
