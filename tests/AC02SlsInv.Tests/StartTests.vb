''' <summary>
''' Starts the program through Helpers.Main, once without arguments and otherwise through
''' TestProgram.Run, and checks what it shows and what it writes to SYS_LogUser_Detail.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub StartWithoutArgumentsWarnsAndEnds()
        Messages.Clear()
        ' Main blocks in its message box, so a 20 ms timer answers it and records the text.
        Using ticker As New Timer With {.Interval = 20}
            AddHandler ticker.Tick, AddressOf AnswerMessages
            ticker.Start()
            Helpers.Main()
        End Using
        Assert.Equal({"Argument not found !."}, Messages)
        Assert.Null(Open(Of frmSearch)())
    End Sub

    <Fact>
    Public Sub StartOpensSearchWithListsAndWritesTheAccessLog()
        Run(Sub(search)
                Assert.False(search.Modal)
                Assert.Equal("Administrator", search.lblUsername.Text)
                Assert.True(search.CbPostPeriod.Items.Count >= 3)
                Assert.Equal(3, search.CbCustomer.Items.Count)
                Assert.Equal(2, search.CbCurrency.Items.Count)
                Assert.Equal(2, search.CbStatus.Items.Count)
                Assert.Equal(1, Query("SELECT UserID FROM SYS_LogUser_Detail WHERE UserID = 'ADMIN' AND ProgramID = 'AC02SlsInv' AND ExitTimestamp IS NULL").Rows.Count)
            End Sub)
        Assert.Equal(1, Query("SELECT UserID FROM SYS_LogUser_Detail WHERE UserID = 'ADMIN' AND ExitTimestamp IS NOT NULL").Rows.Count)
        ' Every exit is backdated a day and the next Run skips ResetData, so the final count of
        ' one shows the second start reused the logged row instead of adding another.
        Query("UPDATE SYS_LogUser_Detail SET ExitTimestamp = GETDATE() - 1")
        Run(Sub(search) Assert.Equal(1, Query("SELECT UserID FROM SYS_LogUser_Detail WHERE ExitTimestamp IS NULL").Rows.Count), reset:=False)
        Assert.Equal(1, Query("SELECT UserID FROM SYS_LogUser_Detail").Rows.Count)
    End Sub

End Class
