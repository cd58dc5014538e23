''' <summary>
''' Loads sample data into the MSChart control: Button1 resizes its grid, fills it with random
''' values and labels the products and years, and Button2 replaces the data with a fixed three-month
''' array.
''' </summary>
Public Class Form6

    Public Sub New()
        MyBase.New()

        'この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()

    End Sub

    Private Sub Command1_Click()
        MSChart1.chartType = MSChart20Lib.VtChChartType.VtChChartType3dArea

        With MSChart1.DataGrid
            .SetSize(2, 2, 6, 6)
            .RandomDataFill()

            .ColumnLabel(1, 2) = "Product 1"
            .ColumnLabel(4, 2) = "Product 2"

            .RowLabel(1, 2) = "1994"
            .RowLabel(4, 2) = "1995"

        End With
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        With MSChart1.DataGrid
            ' Arguments are row label levels, column label levels, rows and columns, so this gives
            ' 6 by 6 data with 6 column label levels.
            .SetSize(2, 6, 6, 6)
            .RandomDataFill()

            .ColumnLabel(1, 6) = "Product 1"
            .ColumnLabel(2, 6) = "Product 2"
            .ColumnLabel(3, 6) = "Product 3"
            .ColumnLabel(4, 6) = "Product 4"
            .ColumnLabel(5, 6) = "Product 5"
            .ColumnLabel(6, 6) = "Product 6"

            .RowLabel(1, 2) = "1994"
            .RowLabel(4, 2) = "1995"

        End With
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Three rows (0 to 2); each holds a month text at index 1 and two values at 2 and 3, with
        ' index 0 left empty.
        Dim ChartData(2, 3) As Object

        ChartData(0, 1) = "Jan"
        ChartData(1, 1) = "Feb"
        ChartData(2, 1) = "Mar"
        ChartData(0, 2) = 130000
        ChartData(1, 2) = 700000
        ChartData(2, 2) = 223000
        ChartData(0, 3) = -20000
        ChartData(1, 3) = 100000
        ChartData(2, 3) = -120000
        MSChart1.ChartData = ChartData

    End Sub
End Class
