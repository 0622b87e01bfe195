''' <summary>
''' Checks that App.exe run with "-Launch" exits within five seconds. It also checks that a first
''' "-launch" keeps running while a second one exits, and the first is then killed. Next, Générer is
''' given a file mixing CRLF and LF endings: it must produce the dessert book with a summary, then
''' all recipes with page breaks.
''' </summary>
Public Class Tests
    <Fact> Sub Démarrage()
        Dim lancer = Function(a As String) Process.Start("App.exe", a)
        Assert.True(lancer("-Launch").WaitForExit(5000))
        Dim premier = lancer("-launch")
        Assert.False(premier.WaitForExit(3000))
        Assert.True(lancer("-launch").WaitForExit(5000))
        premier.Kill()
    End Sub

    <Fact> Sub Livre()
        Dim f As New Form1 With {.Fichier = Path.GetTempFileName()}
        File.WriteAllText(f.Fichier, "Desserts : Crêpes" & vbCrLf & "Farine." & vbCrLf & vbCrLf & "Plats : Gratin" & vbLf & "Four." & vbLf)
        f.RadioButton4.Checked = True : f.CheckBox1.Checked = True
        Assert.Equal("Mon livre de recettes||Crêpes||Desserts : Crêpes|Farine.|", File.ReadAllText(f.Générer()).Replace(vbCrLf, "|"))
        f.RadioButton1.Checked = True : f.CheckBox1.Checked = False : f.CheckBox2.Checked = True
        Assert.Equal("Mon livre de recettes|" & vbFormFeed & "Desserts : Crêpes|Farine.|" & vbFormFeed & "Plats : Gratin|Four.|", File.ReadAllText(f.Générer()).Replace(vbCrLf, "|"))
    End Sub
End Class
