''' <summary>
''' Each job of the program, through its own forms as the program joins them. The forms need a
''' display (xvfb-run under Mono) and run one test at a time.
''' </summary>
Public Class ProgramTests

    ''' <summary>
    ''' Runs the program as its Sub Main does and hands the main form to whenShown once it shows
    ''' with the splash gone, that is, once its Load has ended.
    ''' Returns False when the program was still running five seconds later and had to be ended.
    ''' </summary>
    Private Shared Function RunProgram(ByVal app As お得な消費税.My.MyApplication, ByVal whenShown As Action(Of お得な消費税.mainform)) As Boolean
        ' The timer polls every 100 ms on the thread that calls app.Run. ended stays True unless
        ' the five-second timeout below has to dispose the main form.
        Dim timer As New Timer With {.Interval = 100}, shownAt As Date, ended As Boolean = True
        AddHandler timer.Tick,
            Sub()
                Dim main = Application.OpenForms.OfType(Of お得な消費税.mainform).FirstOrDefault(Function(f) f.Visible)
                ' Waits for a visible mainform while no Form5 splash is open, so whenShown runs
                ' only after the splash has gone.
                If main Is Nothing OrElse Application.OpenForms.OfType(Of お得な消費税.Form5).Any() Then Return
                ' shownAt still holds the default Date until the first qualifying tick, so
                ' whenShown runs exactly once.
                If shownAt = Nothing Then
                    shownAt = Now
                    whenShown(main)
                ElseIf Now > shownAt.AddSeconds(5) Then
                    ended = False
                    main.Dispose()
                End If
            End Sub
        timer.Start()
        ' This call blocks until the program ends, and the timer ticks in its message loop.
        app.Run(New String() {})
        timer.Dispose()
        Return ended
    End Function

    <Fact>
    Public Sub StartShowsSplashThenMainformWithItsChildren()
        Dim app As New お得な消費税.My.MyApplication, splashShown As Boolean, menu As String = Nothing, children As String = Nothing
        ' The check runs when Startup fires, so the assertion needs the splash to be visible by
        ' then.
        AddHandler app.Startup, Sub() splashShown = Application.OpenForms.OfType(Of お得な消費税.Form5).Any(Function(f) f.Visible)

        RunProgram(app, Sub(main)
                            menu = String.Join("|", main.Menu.MenuItems.Cast(Of MenuItem).Select(Function(item) item.Text))
                            ' Each child gives a "Name=Visible" pair such as "Form2=False", and
                            ' the pairs are sorted ordinally so the order of MdiChildren does not
                            ' matter.
                            children = String.Join(" ", main.MdiChildren.Select(Function(f) f.GetType().Name & "=" & f.Visible).OrderBy(Function(s) s, StringComparer.Ordinal))
                            ' Closing the main form ends app.Run, so RunProgram returns before its
                            ' timeout.
                            main.Close()
                        End Sub)

        Assert.True(splashShown)
        Assert.Equal("終了|F1を押すとヘルプが表示されます。|グラフの研究", menu)
        Assert.Equal("Form2=False Form3=False Form7=False fmain=True", children)
    End Sub

    <Fact>
    Public Sub SplashHoldsTwoSecondsWhenClosing()
        Dim splash As New お得な消費税.Form5
        splash.Show()
        Dim watch = Stopwatch.StartNew()

        splash.Close()

        ' Close itself must block for at least two seconds, and the failure message reports the
        ' time measured.
        Assert.True(watch.Elapsed.TotalSeconds >= 2, watch.Elapsed.ToString())
    End Sub

    <Fact>
    Public Sub ExitMenuItemEndsTheProgram()
        Dim main As お得な消費税.mainform = Nothing

        Dim ended = RunProgram(New お得な消費税.My.MyApplication, Sub(shown)
                                                                 main = shown
                                                                 shown.MenuItem1.PerformClick()
                                                             End Sub)

        ' True means the exit item ended the program before the five-second timeout.
        Assert.True(ended)
        Assert.True(main.IsDisposed)
    End Sub

    <Fact>
    Public Sub GraphMenuItemOpensForm6InsideMainform()
        Using main As New お得な消費税.mainform
            main.Show()

            main.MenuItem3.PerformClick()

            ' Single fails if menu item 3 opened no Form6 or more than one.
            Dim graph = main.MdiChildren.OfType(Of お得な消費税.Form6).Single()
            Assert.True(graph.Visible)
            Assert.Equal("グラフの研究", graph.Label1.Text)
        End Using
    End Sub

    <Fact>
    Public Sub Button1FillsSixBySixRandomGridWithLabels()
        Using graph As New お得な消費税.Form6
            graph.Show()

            graph.Button1.PerformClick()

            ' ChartData comes back from the stub with each row's label in element 0 and its values
            ' in elements 1 to 6.
            Dim grid = graph.MSChart1.DataGrid, data As Object(,) = graph.MSChart1.ChartData
            ' Upper bounds of 5 and 6 mean six rows, each with a label column and six values.
            Assert.Equal({5, 6}, {data.GetUpperBound(0), data.GetUpperBound(1)})
            Dim values = From row In Enumerable.Range(0, 6), column In Enumerable.Range(1, 6) Select CDbl(data(row, column))
            ' The values must not all be equal, which a random fill gives.
            Assert.True(values.Distinct().Count() > 1)
            ' Column labels are read at label index 6, and row labels at index 2, where only rows
            ' 1 and 4 are labelled.
            Assert.Equal({"Product 1", "Product 2", "Product 3", "Product 4", "Product 5", "Product 6"}, Enumerable.Range(1, 6).Select(Function(column) grid.ColumnLabel(column, 6)))
            Assert.Equal({"1994", Nothing, Nothing, "1995", Nothing, Nothing}, Enumerable.Range(1, 6).Select(Function(row) grid.RowLabel(row, 2)))
        End Using
    End Sub

    <Fact>
    Public Sub Button2SetsThreeLabelledMonths()
        Using graph As New お得な消費税.Form6
            graph.Show()

            graph.Button2.PerformClick()

            Dim data As Object(,) = graph.MSChart1.ChartData
            ' The whole array is compared at once: in each row the month label is followed by its
            ' two values, with negative values kept as they are.
            Assert.Equal(New Object(,) {{"Jan", 130000.0, -20000.0}, {"Feb", 700000.0, 100000.0}, {"Mar", 223000.0, -120000.0}}, data)
        End Using
    End Sub

End Class
