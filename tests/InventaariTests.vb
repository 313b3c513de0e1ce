' Drives the real Inventaari form: its controls, their clicks and its handlers.
' Each case starts from a known data file, the same relative path the form uses.
Public Class InventaariTests
    Implements IDisposable

    Private Const Tiedosto As String = "\My Documents\birch.dat"
    Private lomake As Inventaari

    Public Sub New()
        ' xUnit builds a new instance for each case, so deleting here makes every case start with
        ' no data file unless it writes one itself.
        File.Delete(Tiedosto)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If lomake IsNot Nothing Then lomake.Dispose()
        ' Closing the form and deleting the file again keeps rows from one case out of the next.
        File.Delete(Tiedosto)
    End Sub

    Private Function Avaa(ParamArray rivit As String()) As Inventaari
        ' With no rows, no file is written, so the form opens with the file absent.
        If rivit.Length > 0 Then File.WriteAllLines(Tiedosto, rivit)
        lomake = New Inventaari()
        ' The form is shown before it is returned, because callers read the row counter straight
        ' away and expect it already filled in.
        lomake.Show()
        Return lomake
    End Function

    ' Runs toiminto, answers the message box it opens with vastaus, and returns the box's text.
    Private Function Vastaa(vastaus As DialogResult, toiminto As Action) As String
        Dim teksti As String = Nothing
        ' This Windows Forms timer ticks on the UI thread while the message box's modal loop runs,
        ' so it can answer the box while toiminto is still blocked inside it.
        Dim ajastin As New Timer With {.Interval = 100}
        AddHandler ajastin.Tick,
            Sub()
                Dim laatikko = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f IsNot lomake)
                ' A tick that comes before the box has opened finds no other form and waits for
                ' the next tick.
                If laatikko Is Nothing Then Exit Sub
                ajastin.Stop()
                ' Reflection reads the box's private msgbox_text field; if that type has no such
                ' field, GetField returns Nothing and this line throws.
                teksti = laatikko.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(laatikko)
                ' The button is found by matching its caption to the DialogResult's name, such as
                ' "OK" or "Cancel"; First throws if no caption matches.
                laatikko.Controls.OfType(Of Button)().First(Function(b) b.Text = vastaus.ToString()).PerformClick()
            End Sub
        ajastin.Start()
        toiminto()
        ajastin.Dispose()
        Return teksti
    End Function

    <Fact>
    Public Sub Start_ShowsStoredRowCount()
        File.WriteAllLines(Tiedosto, {"1111111111111", "2222222222222"})
        Dim laskuri As String = Nothing
        ' Inventaari.Main blocks in the application's message loop, so the timer reads the label
        ' and closes the form from inside that loop to let Main return.
        Dim ajastin As New Timer With {.Interval = 100}
        AddHandler ajastin.Tick,
            Sub()
                ajastin.Stop()
                lomake = Application.OpenForms.OfType(Of Inventaari)().Single()
                laskuri = lomake.Label4.Text
                lomake.Close()
            End Sub
        ajastin.Start()
        Inventaari.Main()
        Assert.Equal("Rivejä muistissa: 2 kpl", laskuri)
    End Sub

    <Fact>
    Public Sub Start_WithoutFile_ShowsZeroRows()
        Assert.Equal("Rivejä muistissa: 0 kpl", Avaa().Label4.Text)
    End Sub

    <Fact>
    Public Sub Tallenna_AppendsPaddedRow()
        Dim f = Avaa("1111111111111")
        f.TextBox1.Text = "123"
        f.Button1.PerformClick()
        ' The stored row is padded with spaces to 13 characters: "123" plus 10 spaces.
        Assert.Equal({"1111111111111", "123          "}, File.ReadAllLines(Tiedosto))
        Assert.Equal("Tallennettu 123", f.Label3.Text)
        Assert.Equal("", f.TextBox1.Text)
        Assert.Equal("Rivejä muistissa: 2 kpl", f.Label4.Text)
    End Sub

    <Fact>
    Public Sub Enter_StoresTrimmedCodeCutTo13_BlankOrOtherKeysStoreNothing()
        Dim f = Avaa()
        ' Calling the protected OnKeyUp raises KeyUp with no real keyboard input or focus.
        Dim nosta = GetType(Control).GetMethod("OnKeyUp", BindingFlags.NonPublic Or BindingFlags.Instance)
        f.TextBox1.Text = "   "
        nosta.Invoke(f.TextBox1, {New KeyEventArgs(Keys.Enter)})
        Assert.False(File.Exists(Tiedosto))
        f.TextBox1.Text = "  12345678901234567890 "
        nosta.Invoke(f.TextBox1, {New KeyEventArgs(Keys.A)})
        Assert.False(File.Exists(Tiedosto))
        ' Trimming gives 20 digits, and the file keeps only the first 13, "1234567890123". Label3
        ' still shows the whole trimmed code.
        nosta.Invoke(f.TextBox1, {New KeyEventArgs(Keys.Enter)})
        Assert.Equal({"1234567890123"}, File.ReadAllLines(Tiedosto))
        Assert.Equal("Tallennettu 12345678901234567890", f.Label3.Text)
    End Sub

    <Fact>
    Public Sub Tallenna_BlankBox_ShowsMissingAndStoresNothing()
        Dim f = Avaa()
        f.TextBox1.Text = "   "
        Assert.Equal("Tieto puuttuu.", Vastaa(DialogResult.OK, AddressOf f.Button1.PerformClick))
        Assert.False(File.Exists(Tiedosto))
    End Sub

    <Fact>
    Public Sub Peruuta_EmptiesBoxAndStoresNothing()
        Dim f = Avaa()
        f.TextBox1.Text = "123"
        f.Button2.PerformClick()
        Assert.Equal("", f.TextBox1.Text)
        Assert.False(File.Exists(Tiedosto))
    End Sub

    <Fact>
    Public Sub Tyhjenna_CancelKeepsRows_OKDeletesAll()
        Dim f = Avaa("1111111111111", "2222222222222")
        ' Label3 is set first so the check below can show that OK clears it.
        f.Label3.Text = "Tallennettu 2222222222222"
        Assert.Equal("Kaikki tallennetut rivit poistetaan.", Vastaa(DialogResult.Cancel, AddressOf f.Button4.PerformClick))
        Assert.Equal(2, File.ReadAllLines(Tiedosto).Length)
        Assert.Equal("Rivejä muistissa: 2 kpl", f.Label4.Text)
        Vastaa(DialogResult.OK, AddressOf f.Button4.PerformClick)
        ' OK deletes the file itself rather than leaving an empty one.
        Assert.False(File.Exists(Tiedosto))
        Assert.Equal("", f.Label3.Text)
        Assert.Equal("Rivejä muistissa: 0 kpl", f.Label4.Text)
    End Sub

End Class
