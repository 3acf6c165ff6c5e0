Imports Xunit
Partial Public Class FastenerJobTests
    <Fact>
    Public Sub ScratchScrew()
        Dim msgs = RunEvent("DralaNor.Fastener", "OnDragDrop", Nothing,
                 [Step]("MyFstDlg", Sub(d)
                                        Find(Of ComboBox)(d, "MajorType").SelectedIndex = 1
                                        Find(Of Button)(d, "NextButton").PerformClick()
                                    End Sub),
                 [Step]("MySndDlg", Sub(d)
                                        Dim grid = Find(Of DataGridView)(d, "DataGrid1")
                                        grid.CurrentCell = grid(0, 1)
                                        Find(Of Button)(d, "OKButton").PerformClick()
                                    End Sub))
        Dim w As New IO.StringWriter
        CadHost.SceneFile.Write(m_page, w)
        IO.File.WriteAllText("/tmp/scratch1.txt", String.Join(vbLf, msgs) & vbLf & w.ToString())
    End Sub
End Class
