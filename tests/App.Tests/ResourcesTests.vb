Imports System.Reflection
Imports System.Resources

Public Class ResourcesTests
    Private Shared ReadOnly App As Assembly = Assembly.Load("WelmeroApp")

    ' My.Resources (one module over 32 pieces, one manager): every property answers its placeholder.
    <Fact>
    Public Sub EveryMyResourcesPropertyAnswers()
        Dim flags = BindingFlags.Static Or BindingFlags.Public Or BindingFlags.NonPublic
        Dim t = App.GetType("My.Resources.Resources", True)
        Dim props = t.GetProperties(flags).Where(Function(p) p.Name <> "Culture").ToList()
        Assert.True(props.Count > 800)
        Assert.Empty(props.Where(Function(p) p.GetValue(Nothing) Is Nothing).Select(Function(p) p.Name))
        Dim strip = DirectCast(t.GetProperty("btn_4_blue", flags).GetValue(Nothing), Drawing.Bitmap)
        Assert.Equal(0, strip.Width Mod 12) ' cut in 3 and in 4 states by its buttons
    End Sub

    ' The forms' resources (Namespace.Form.resources) load, each value of its own type.
    <Fact>
    Public Sub FormResourcesLoad()
        Dim main As New ResourceManager("Welmero.AppUnion.MainForm", App)
        Assert.IsType(Of Drawing.Icon)(main.GetObject("$this.Icon"))
        Dim names = App.GetManifestResourceNames().Where(Function(n) n <> "quameVik.Resources.resources").ToList()
        Assert.True(names.Count > 40)
        For Each n In names
            Dim rs = New ResourceManager(n.Substring(0, n.Length - ".resources".Length), App).GetResourceSet(Globalization.CultureInfo.InvariantCulture, True, False)
            For Each e As Collections.DictionaryEntry In rs
                Assert.NotNull(e.Value)
            Next
        Next
    End Sub
End Class
