Imports Xunit

''' <summary>Fastener jobs run as the host runs them, from size tables the test writes: the catalog
''' item is dropped on an empty scene and a timer fills the dialogs in as a person does.</summary>
Public Class NutWasherJobTests

    Private ReadOnly m_app As New CadHost.Application()
    Private ReadOnly m_page As CadHost.Page = m_app.ActivePage

    ''' <summary>Drops the fastener item; on the first dialog picks the kind (its index) and Next, on
    ''' the size table the row, then OK.</summary>
    Private Sub Insert(kind As Integer, row As Integer)
        Dim steps As New Queue(Of Action(Of Form))
        Dim names As New Queue(Of String)({"MyFstDlg", "MySndDlg"})
        steps.Enqueue(Sub(d)
                          CType(d.Controls.Find("MajorType", True)(0), ComboBox).SelectedIndex = kind
                          CType(d.Controls.Find("NextButton", True)(0), Button).PerformClick()
                      End Sub)
        steps.Enqueue(Sub(d)
                          Dim grid = CType(d.Controls.Find("DataGrid1", True)(0), DataGridView)
                          grid.CurrentCell = grid(0, row)
                          CType(d.Controls.Find("OKButton", True)(0), Button).PerformClick()
                      End Sub)
        Dim messages As New List(Of String)
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               Dim forms = Application.OpenForms.Cast(Of Form)().ToList()
                               Dim box = forms.FirstOrDefault(Function(f) f.GetType().Name = "MessageBoxForm")
                               If box IsNot Nothing Then   ' closed, and its text kept
                                   messages.Add(String.Join(" ", box.Controls.Cast(Of Control)().Select(Function(c) c.Text)))
                                   box.Close()
                                   Return
                               End If
                               Dim top = forms.LastOrDefault(Function(f) f.Visible)
                               If names.Count > 0 AndAlso top IsNot Nothing AndAlso top.GetType().Name = names.Peek() Then
                                   names.Dequeue()
                                   Dim stepToRun = steps.Dequeue()
                                   top.BeginInvoke(New Action(Sub() stepToRun(top)))   ' posted, so that the ticks go on
                               End If
                           End Sub
        t.Start()
        Dim ctx As New CadHost.EventContext(m_app) With {.ProgId = "DralaNor.Fastener"}
        CadHost.Hosted.Call(CadHost.Hosted.CreateObject("DralaNor.Fastener"), "OnDragDrop", ctx)
        t.Stop()
        Assert.Empty(messages)
        Assert.Empty(names)
    End Sub

    ''' <summary>Runs the action with the host's data folder on a screw table of the given heading and
    ''' rows (one standard, "ISO 1").</summary>
    Private Shared Sub WithScrewTable(heading As String, rows As String, action As Action)
        Dim data = IO.Path.Combine(IO.Path.GetTempPath(), "DralaNorNutWasherData")
        Dim folder = IO.Path.Combine(data, "CadHost", "Fasteners", "Screws")
        Dim images = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "CadHost", "Fasteners", "Screws", "Cruciform Slot", "Second")
        IO.Directory.CreateDirectory(IO.Path.Combine(folder, "Cruciform Slot", "Second"))   ' the first subtype's preview folder
        IO.File.Copy(IO.Path.Combine(images, "Images0.jpg"), IO.Path.Combine(folder, "Cruciform Slot", "Second", "Images0.jpg"))
        IO.File.WriteAllText(IO.Path.Combine(folder, "SubType.txt"), "Plain" & vbLf)
        IO.File.WriteAllText(IO.Path.Combine(folder, "SubTypeList.txt"), "#Plain" & vbLf & "ISO 1" & vbLf)
        IO.File.WriteAllText(IO.Path.Combine(folder, "Data0.txt"), heading & vbLf & "#ISO 1,1" & vbLf & rows & vbLf)
        Dim saved = Environment.GetEnvironmentVariable("XDG_DATA_HOME")   ' the local application data folder
        Environment.SetEnvironmentVariable("XDG_DATA_HOME", data)
        Try
            action()
        Finally
            Environment.SetEnvironmentVariable("XDG_DATA_HOME", saved)
            IO.Directory.Delete(data, True)
        End Try
    End Sub

    <Fact>
    Public Sub ALargePlainScrewsLengthLosesItsHeadHeightOnce()
        ' Head type 29 (large plain), head 2.5 high, 20 long; both thread lengths follow the length.
        WithScrewTable("Size|HeadDia|HeadHeight|LenFst|LenEnd|Dia|L|HeadType", "M5|9.3|2.5|L|L|5|29 / 20",
                       Sub()
                           Insert(1, 0)
                           Insert(1, 0)   ' the head type the length rule reads is the one the last OK kept
                       End Sub)

        Dim screw = m_page.AllShapes().Where(Function(s) s.Components(26).Count > 0 AndAlso
            CStr(s.Components(26)(1).Variable(1).Value) = New DralaNor.Screw().ClassID).Last()
        Assert.EndsWith("M5x17.5", screw.Name)                  ' 20 less the head, 2.5, once
    End Sub

End Class
