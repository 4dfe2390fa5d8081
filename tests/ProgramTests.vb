' Starts the program as a person does, apart from the forms that FormTests shows.
Public Class ProgramTests

    <Fact>
    Public Sub ProgramStartsOnTheForm()
        Using program = Diagnostics.Process.Start("mono", """" & GetType(test232).Assembly.Location & """")
            Dim search = Diagnostics.Process.Start("xdotool", "search --sync --onlyvisible --name ""^RS232 port test$""")
            Dim found = search.WaitForExit(30000)
            program.Kill()
            Assert.True(found)
        End Using
    End Sub
End Class
