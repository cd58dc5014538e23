' Stand-in for the MSChart ActiveX chart control (AxMSChart20Lib.AxMSChart and MSChart20Lib), a
' renderer that can't be had here. It keeps the chart type, data and labels that Form6 sets and
' draws nothing. Indexes count from 1, as Form6's calls do.
Namespace AxMSChart20Lib

    ''' <summary>
    ''' Derives from Control, not from AxHost as the real wrapper does, so no ActiveX control is
    ''' ever created behind it.
    ''' </summary>
    Public Class AxMSChart
        Inherits System.Windows.Forms.Control
        Implements System.ComponentModel.ISupportInitialize

        Public Property DataSource As Object
        ''' <summary>
        ''' Only stored here; in an AxHost wrapper, setting OcxState loads the control's saved
        ''' properties.
        ''' </summary>
        Public Property OcxState As System.Windows.Forms.AxHost.State
        Public Property chartType As MSChart20Lib.VtChChartType
        Public ReadOnly Property DataGrid As New MSChart20Lib.DataGrid

        ' One data row per index of the first dimension: a String in it is that row's label, each
        ' number its next value in order; empty elements are skipped. Read back, element 0 of a row
        ' holds its label and the values follow.
        Public Property ChartData As Object
            Get
                Dim rows As Integer = DataGrid.data.GetLength(0), columns As Integer = DataGrid.data.GetLength(1)
                Dim cells(rows - 1, columns) As Object
                For row As Integer = 0 To rows - 1
                    cells(row, 0) = DataGrid.RowLabel(row + 1, 1)
                    For column As Integer = 1 To columns
                        cells(row, column) = DataGrid.data(row, column - 1)
                    Next
                Next
                Return cells
            End Get
            Set(ByVal value As Object)
                Dim cells As System.Array = value
                Dim labels(cells.GetLength(0) - 1) As String
                Dim values(labels.Length - 1) As List(Of Double)
                For row As Integer = 0 To labels.Length - 1
                    values(row) = New List(Of Double)
                    For column As Integer = cells.GetLowerBound(1) To cells.GetUpperBound(1)
                        Dim cell As Object = cells.GetValue(cells.GetLowerBound(0) + row, column)
                        If TypeOf cell Is String Then
                            labels(row) = cell
                        ElseIf cell IsNot Nothing Then
                            values(row).Add(CDbl(cell))
                        End If
                    Next
                Next
                DataGrid.SetSize(1, 1, labels.Length, values.Max(Function(v) v.Count))
                For row As Integer = 0 To labels.Length - 1
                    DataGrid.RowLabel(row + 1, 1) = labels(row)
                    For column As Integer = 0 To values(row).Count - 1
                        DataGrid.data(row, column) = values(row)(column)
                    Next
                Next
            End Set
        End Property

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub

    End Class

End Namespace

Namespace MSChart20Lib

    ''' <summary>
    ''' Holds only this one chart type, while the real enumeration lists many more.
    ''' </summary>
    Public Enum VtChChartType
        VtChChartType3dArea
    End Enum

    Public Class DataGrid
        Private Shared ReadOnly random As New System.Random
        Friend data(,) As Double
        Private rowLabels(,), columnLabels(,) As String

        Public Sub SetSize(ByVal rowLabelCount As Integer, ByVal columnLabelCount As Integer, ByVal rowCount As Integer, ByVal columnCount As Integer)
            ReDim rowLabels(rowCount - 1, rowLabelCount - 1)
            ReDim columnLabels(columnCount - 1, columnLabelCount - 1)
            ReDim data(rowCount - 1, columnCount - 1)
        End Sub

        Public Sub RandomDataFill()
            For row As Integer = 0 To data.GetLength(0) - 1
                For column As Integer = 0 To data.GetLength(1) - 1
                    data(row, column) = random.NextDouble() * 100
                Next
            Next
        End Sub

        Public Property ColumnLabel(ByVal column As Integer, ByVal labelIndex As Integer) As String
            Get
                Return columnLabels(column - 1, labelIndex - 1)
            End Get
            Set(ByVal value As String)
                columnLabels(column - 1, labelIndex - 1) = value
            End Set
        End Property

        Public Property RowLabel(ByVal row As Integer, ByVal labelIndex As Integer) As String
            Get
                Return rowLabels(row - 1, labelIndex - 1)
            End Get
            Set(ByVal value As String)
                rowLabels(row - 1, labelIndex - 1) = value
            End Set
        End Property

    End Class

End Namespace
