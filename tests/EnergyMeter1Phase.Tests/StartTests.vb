Imports System.IO

Public Class StartTests

    <Fact>
    Public Sub StartFillsRegisterGridFromRegistersFile()
        ' Blank lines are dropped so grid row n matches line n, with Slno n+1.
        Dim lines = File.ReadAllLines("Registers.txt").Where(Function(l) l.Trim() <> "").ToArray()
        Using driver As New FormDriver()
            Dim grid = driver.Form.RegView
            Assert.Equal("Energy Meter", driver.Form.Main_Tabs.SelectedTab.Text)
            For row = 0 To lines.Length - 1
                ' Space-split fields 2, 4 and 6 must equal addr, regs and length. attrb is R/W
                ' only for an exact attr=R/W field, else R.
                Dim fields = lines(row).Split({" "c}, StringSplitOptions.RemoveEmptyEntries)
                Assert.Equal(row + 1, CInt(grid.Item("Slno", row).Value))
                Assert.Equal(fields(2), grid.Item("addr", row).Value)
                Assert.Equal(fields(4), grid.Item("regs", row).Value)
                Assert.Equal(fields(6), grid.Item("length", row).Value)
                Assert.Equal(If(fields.Contains("attr=R/W"), "R/W", "R"), grid.Item("attrb", row).Value)
            Next
            ' The row past the last line has no name, and loading raised no message box.
            Assert.Null(grid.Item("regs", lines.Length).Value)
            Assert.Empty(driver.Messages)
        End Using
    End Sub

End Class
