''' <summary>
''' The tests cover tools.MySplit: empty fields stay as empty strings, and separators inside quoted
''' text stay in the field along with its quotes.
''' </summary>
Public Class toolsTests
    <Fact>
    Public Sub SplitsWithoutTextDelimiter()
        Assert.Equal({"a", "b", "", "c"}, tools.MySplit("a;b;;c", MainForm.tr.GetTrans(73), ";"))
    End Sub

    <Fact>
    Public Sub SplitsWithTextDelimiterKeepingSeparatorsInsideQuotes()
        Assert.Equal({"""a,b""", "c", "", """d""", "e"}, tools.MySplit("""a,b"",c,,""d"",e", """", ","))
    End Sub
End Class
