Imports Xunit

' TTChart.Common.DisplayString fills a chart caption's numbered placeholders in order.
Public Class ChartTextTests
    <Fact>
    Public Sub DisplayStringFillsPlaceholdersInOrder()
        Assert.Equal("3 of 10 (30%)", TTChart.Common.DisplayString("{1} of {2} ({3})", "3", "10", "30%"))
        ' A later parameter fills a placeholder that an earlier one carried in.
        Assert.Equal("a-b", TTChart.Common.DisplayString("{1}", "a-{2}", "b"))
    End Sub
End Class
