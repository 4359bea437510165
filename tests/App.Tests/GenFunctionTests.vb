Imports Cylaza.Sysatro.CAS.Core
Imports Xunit

Public Class GenFunctionTests

    <Fact>
    Public Sub ConvertToDateReadsTheFormatOrItsDatePartAndLeavesTheResultOnBadText()
        ' result is reused across every call to show what a failed conversion leaves behind.
        Dim gen As New GenFunction(), result As Date
        Assert.True(gen.ConvertToDate("31/01/2026", result, "dd/MM/yyyy"))
        Assert.Equal(New Date(2026, 1, 31), result)
        ' A format with a time part still reads text holding only the date.
        Assert.True(gen.ConvertToDate("05/02/2026", result, "dd/MM/yyyy hh:mm:ss tt"))
        Assert.Equal(New Date(2026, 2, 5), result)
        Assert.False(gen.ConvertToDate("2026-02-31", result, "dd/MM/yyyy"))
        Assert.False(gen.ConvertToDate("", result, "dd/MM/yyyy"))
        ' Both failed calls left result at 5 February, the last good value.
        Assert.Equal(New Date(2026, 2, 5), result)
    End Sub

End Class
