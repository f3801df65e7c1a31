''' <summary>
''' Checks the taring tab, where radio buttons in gbReplTable pick one of the twelve tables and
''' Label9 shows the live voltage of that table's input. Mv reads the number at the end of that
''' label. The tests check that the value moves and follows the selected input. Records are added
''' from the live voltage and the load in ComboBox1, and deleting one or all records asks first and
''' renumbers what remains.
''' </summary>
Public Class TableTests

    ''' <summary>The number at the end of a label such as "Voltage, mV : 1234".</summary>
    Private Shared Function Mv(ByVal oLabel As Label) As Integer
        ' The text after the last space is converted, so "Voltage, mV : 1234" gives 1234; a label
        ' with no number there makes CInt throw.
        Return CInt(oLabel.Text.Substring(oLabel.Text.LastIndexOf(" ") + 1))
    End Function

    <Fact>
    Public Sub TaringTabShowsTheMovingVoltageOfTheSelectedInput()
        Using b As New Bench("BV12")
            Dim f = Open(b)
            Assert.True(Loaded(f))
            f.TabControl1.SelectedTab = f.TabPage3
            Assert.True(Bench.WaitFor(Function() f.Label9.Text.StartsWith("Voltage, mV : "), 5))
            Dim iFirst As Integer = Mv(f.Label9)
            Assert.InRange(iFirst, 1000, 1500)
            ' Input 1 starts between 1000 and 1500; waiting for a different value shows the
            ' display keeps updating.
            Assert.True(Bench.WaitFor(Function() Mv(f.Label9) <> iFirst, 5))
            ' Each of the twelve buttons shows its table and the voltage of its input.
            Dim oButtons() As RadioButton = f.gbReplTable.Controls.OfType(Of GroupBox).SelectMany(Function(g) g.Controls.OfType(Of RadioButton)).ToArray()
            For k = 11 To 0 Step -1
                oButtons.First(Function(r) r.TabIndex = k).PerformClick()
                Assert.Same(Table(f, k), f.DataGridView1.DataSource)
                ' Exactly one button is checked across all groups, although the buttons sit in
                ' separate group boxes.
                Assert.Equal(1, oButtons.Count(Function(r) r.Checked))
                ' Table k belongs to input k \ 3 + 1, so table 7 reads input 3, whose voltage lies
                ' between 3000 and 3500.
                Dim iInput As Integer = k \ 3 + 1
                Assert.True(Bench.WaitFor(Function() Mv(f.Label9) >= 1000 * iInput AndAlso Mv(f.Label9) <= 1000 * iInput + 500, 5))
            Next
        End Using
    End Sub

    <Fact>
    Public Sub RadioButtonsSelectATableAndItsRecordsAreAddedAndDeleted()
        Using b As New Bench("BV6")
            Dim f = Open(b)
            f.TabControl1.SelectedTab = f.TabPage3
            Assert.True(Loaded(f))
            ' A record picked in the grid adds no empty records.
            f.DataGridView1.Focus()
            ' Picking a cell must not add an empty row: table 0 keeps its three records.
            f.DataGridView1.CurrentCell = f.DataGridView1.Rows(1).Cells(1)
            Assert.Equal(3, Table(f, 0).Rows.Count)
            f.RadioButton5.PerformClick()
            Assert.False(f.RadioButton1.Checked)
            Dim t As DataTable = Table(f, 4)
            Assert.Same(t, f.DataGridView1.DataSource)
            ' Table 4 belongs to input 2 (4 \ 3 + 1), and its first voltage is 1000 + 100 × 4 =
            ' 1400.
            Assert.Equal(1400, t.Rows(0).Item(1))
            Assert.True(Bench.WaitFor(Function() f.Label9.Text.StartsWith("Voltage, mV : 2"), 5))

            ' Add takes the voltage of input 2 and the load in ComboBox1.
            f.ComboBox1.Text = "2000"
            f.btnAddZapis.PerformClick()
            f.ComboBox1.Text = "2,5"
            f.btnAddZapis.PerformClick()
            ' Two adds give five records numbered on from 4; the voltage is input 2's, and the
            ' load comes from ComboBox1, where 2,5 is read as 2.5.
            Assert.Equal(5, t.Rows.Count)
            Assert.Equal(4, t.Rows(3).Item(0))
            Assert.InRange(CInt(t.Rows(3).Item(1)), 2000, 2500)
            Assert.Equal(2000D, t.Rows(3).Item(2))
            Assert.Equal(2.5D, t.Rows(4).Item(2))
            ' Past seven records the grid scrolls to the last ones.
            For i = 1 To 3
                f.btnAddZapis.PerformClick()
            Next
            ' Three more adds bring the count to eight.
            Assert.Equal(8, t.Rows.Count)

            ' Delete asks first; No keeps the record.
            f.DataGridView1.CurrentCell = f.DataGridView1.Rows(1).Cells(1)
            b.Reply = DialogResult.No
            f.btnDeleteZap.PerformClick()
            Assert.Equal(8, t.Rows.Count)
            b.Reply = DialogResult.Yes
            f.btnDeleteZap.PerformClick()
            ' Deleting row 1 moves row 2's voltage, 3000 + 100 × 4 = 3400, up to row 1, and the
            ' record numbers are renumbered 1 to 7.
            Assert.Equal(7, t.Rows.Count)
            Assert.Equal(3400, t.Rows(1).Item(1))
            Assert.Equal(New Object() {1, 2, 3, 4, 5, 6, 7}, t.Rows.Cast(Of DataRow).Select(Function(r) r.Item(0)).ToArray())

            b.Reply = DialogResult.No
            f.btnDeleteAllZap.PerformClick()
            Assert.Equal(7, t.Rows.Count)
            b.Reply = DialogResult.Yes
            f.btnDeleteAllZap.PerformClick()
            Assert.Equal(0, t.Rows.Count)
            ' Clearing all with Yes empties only the current table; table 3 keeps its three
            ' records.
            Assert.Equal(3, Table(f, 3).Rows.Count)
            ' Every delete asks first, whatever the answer, so four questions are recorded.
            Assert.Equal(New String() {"You want to delete current Record?", "You want to delete current Record?",
                                       "You want to delete all Records?", "You want to delete all Records?"}, b.Messages.ToArray())

            ' The first record of an empty table carries load 0.
            f.btnAddZapis.PerformClick()
            Assert.Equal(0D, t.Rows(0).Item(2))
        End Using
    End Sub

End Class
