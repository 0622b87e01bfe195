Namespace GénérateurDuLivreDeRecettesPersonnelles
Public Class Form1
    Inherits Form
    ''' <summary>
    ''' Checked by default; while it is checked, Générer keeps every recipe whatever its category.
    ''' </summary>
    Friend WithEvents RadioButton1 As New RadioButton With {.Text = "Toutes", .Checked = True}
    Friend WithEvents RadioButton2 As New RadioButton With {.Text = "Entrées"}
    Friend WithEvents RadioButton3 As New RadioButton With {.Text = "Plats"}
    Friend WithEvents RadioButton4 As New RadioButton With {.Text = "Desserts"}
    Friend WithEvents RadioButton5 As New RadioButton With {.Text = "Boissons"}
    Friend WithEvents CheckBox1 As New CheckBox With {.Text = "Sommaire"}
    Friend WithEvents CheckBox2 As New CheckBox With {.Text = "Saut de page"}
    Friend WithEvents Button1 As New Button With {.Text = "Recettes..."}
    Friend WithEvents Button2 As New Button With {.Text = "Générer"}
    Friend WithEvents Button3 As New Button With {.Text = "Quitter"}
    ' Le fichier des recettes choisi avec Recettes...
    Friend Fichier As String
    ' Les options et les boutons, dans l'ordre de la fenêtre.
    Private ReadOnly Options As Control() = {RadioButton1, RadioButton2, RadioButton3, RadioButton4, RadioButton5, CheckBox1, CheckBox2, Button1, Button2, Button3}

    ''' <summary>
    ''' The window title serves as the book's header line in Générer and as the name of the written
    ''' file.
    ''' </summary>
    Public Sub New()
        Text = "Mon livre de recettes"
        Dim panneau As New FlowLayoutPanel With {.Dock = DockStyle.Fill}
        panneau.Controls.AddRange(Options)
        Controls.Add(panneau)
    End Sub

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
        Using dialogue As New OpenFileDialog
            ' If the dialog is cancelled, Fichier keeps its previous value, which is Nothing until
            ' a file has been chosen.
            If dialogue.ShowDialog() = DialogResult.OK Then Fichier = dialogue.FileName
        End Using
    End Sub

    Private Sub Button2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button2.Click
        ' All options stay disabled while Générer runs on the UI thread, so the category and
        ' options cannot change during generation.
        For Each c In Options : c.Enabled = False : Next
        Dim livre = Générer()
        For Each c In Options : c.Enabled = True : Next
        MessageBox.Show("Livre écrit dans " & livre, Text)
    End Sub

    Private Sub Button3_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button3.Click
        Close()
    End Sub

    ' Écrit le livre à côté du fichier des recettes et rend son chemin.
    Friend Function Générer() As String
        ' Uses the text of the first checked radio button; First throws if none is checked.
        Dim catégorie = Options.OfType(Of RadioButton)().First(Function(r) r.Checked).Text
        ' Removing CR makes CRLF and LF files split the same way. Recipes are separated by blank
        ' lines. A recipe's category is its text before the first colon, trimmed and compared
        ' exactly, so "Desserts : Crêpes" gives "Desserts".
        Dim recettes = File.ReadAllText(Fichier).Replace(vbCr, "").Split({vbLf & vbLf}, StringSplitOptions.RemoveEmptyEntries) _
            .Select(Function(r) r.Trim(vbLf(0))).Where(Function(r) RadioButton1.Checked OrElse r.Split(":"c)(0).Trim() = catégorie).ToArray()
        Dim texte = Text & vbLf
        If CheckBox1.Checked Then
            ' Each summary entry is the first line after its first colon, trimmed, so "Desserts :
            ' Crêpes" gives "Crêpes". A line without a colon is kept whole.
            For Each r In recettes : texte &= vbLf & r.Split(vbLf(0))(0).Split({":"c}, 2).Last().Trim() : Next
            texte &= vbLf
        End If
        ' A form feed before each recipe starts a new page; otherwise a line feed leaves a blank
        ' line between recipes.
        For Each r In recettes : texte &= If(CheckBox2.Checked, vbFormFeed, vbLf) & r & vbLf : Next
        Dim livre = Path.Combine(Path.GetDirectoryName(Fichier), Text & ".txt")
        ' Line feeds are used internally and converted to CRLF only when the file is written,
        ' replacing any existing file with that name.
        File.WriteAllText(livre, texte.Replace(vbLf, vbCrLf))
        Return livre
    End Function
End Class
End Namespace
