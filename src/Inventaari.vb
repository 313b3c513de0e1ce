' A data-entry screen that appends each entered code as a fixed-width line to a data file and
' shows how many lines it holds. Saving runs from Button1 or the Enter key through tallenna, which
' writes, clears and refocuses the box, then recounts with haerivit. Button4 deletes the whole
' file after confirmation, and loading the form also recounts.
Imports System.IO

Public Class Inventaari

    Shared Sub Main()
        System.Windows.Forms.Application.Run(New Inventaari())
    End Sub

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        TextBox1.Text = ""
        TextBox1.Focus()
    End Sub

    Private Sub Inventaari_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.GotFocus
        ' Focus goes straight to the entry box, so typing can start at once.
        TextBox1.Focus()
    End Sub

    Private Sub Inventaari_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        haerivit()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Blank or whitespace-only entries get a message here, while the Enter-key path ignores
        ' them silently.
        If Trim(TextBox1.Text).Length > 0 Then
            tallenna()
            Exit Sub
        Else
            MessageBox.Show("Tieto puuttuu.")
            Exit Sub
        End If
    End Sub

    Public Sub tallenna()
        Dim tietorivi As String
        ' Append mode creates the file when absent and always writes at its end.
        Dim fs As FileStream = New FileStream("\My Documents\birch.dat", FileMode.Append, FileAccess.Write)
        Dim sw As StreamWriter = New StreamWriter(fs)
        ' Padding with 13 spaces and keeping the first 13 characters makes every record exactly 13
        ' wide: "AB12" gains nine spaces, longer entries are cut.
        tietorivi = Strings.Left(Trim$(TextBox1.Text) & Space$(13), 13)
        sw.WriteLine(tietorivi)
        sw.Close()
        Label3.Text = "Tallennettu " + TextBox1.Text

        TextBox1.Text = ""
        TextBox1.Focus()
        haerivit()

    End Sub

    Private Sub TextBox1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox1.KeyUp
        If e.KeyCode = Keys.Enter Then
            If Trim(TextBox1.Text).Length > 0 Then
                ' Trimming the box first makes Label3 show the trimmed text.
                TextBox1.Text = TextBox1.Text.Trim
                tallenna()
            End If
        End If
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Const txtMessage1 As String = "Kaikki tallennetut rivit poistetaan."
        Dim vastaus As DialogResult
        Dim fi As New System.IO.FileInfo("\My Documents\birch.dat")
        vastaus = MessageBox.Show(txtMessage1, "Inventaari", MessageBoxButtons.OKCancel, MessageBoxIcon.None, MessageBoxDefaultButton.Button1)
        ' Cancel leaves the file untouched.
        If vastaus = DialogResult.OK Then ' poiston vahvistus
            Try
                ' Delete the file if it exists.
                fi.Delete()
                Label3.Text = ""
            Catch ex As Exception
            End Try
        Else
            ' ei tehdä mitään
        End If
        ' The count is refreshed whether the deletion was confirmed or cancelled.
        haerivit()

    End Sub

    Private Sub haerivit()
        Dim lue As IO.StreamReader
        Dim rivi As String
        Dim rivimaara As Integer = 0
        ' When the file is missing, opening throws, the exception is swallowed and the count stays
        ' 0.
        Try
            lue = New IO.StreamReader("\My Documents\birch.dat")
            ' Only lines are counted until ReadLine returns Nothing; their contents are never
            ' checked.
            Do
                rivi = lue.ReadLine
                If Not (rivi Is Nothing) Then
                    rivimaara = rivimaara + 1
                    Continue Do
                End If
                Exit Do
            Loop
            lue.Close()
        Catch ex As Exception
        End Try
        Label4.Text = "Rivejä muistissa: " & rivimaara & " kpl"
    End Sub

End Class
