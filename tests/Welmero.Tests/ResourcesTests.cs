using System.Linq;
using System.Reflection;
using System.Resources;
using Xunit;

public class ResourcesTests
{
    // The C# My.Resources classes (the library's one, FuncHelper's): every property answers its placeholder.
    [Theory]
    [InlineData("Welmero", "Welmero.Components.My.Resources.Resources")]
    [InlineData("Welmero.FuncHelper", "Welmero.FuncHelper.My.Resources.Resources")]
    public void EveryPropertyAnswers(string assembly, string type)
    {
        var t = Assembly.Load(assembly).GetType(type, true);
        var props = t.GetProperties(BindingFlags.Static | BindingFlags.NonPublic).Where(p => p.Name != "Culture").ToList();
        Assert.NotEmpty(props);
        Assert.Empty(props.Where(p => p.GetValue(null) == null).Select(p => p.Name));
    }

    // The library's forms find their resources (Namespace.Form.resources); hidden keys answer nothing.
    [Fact]
    public void FormResourcesLoad()
    {
        var asm = Assembly.Load("Welmero");
        var pkg = new ResourceManager("Welmero.AppUnion.PkgInfoForm", asm);
        Assert.IsType<System.Drawing.Icon>(pkg.GetObject("$this.Icon"));
        Assert.IsType<System.Drawing.Bitmap>(pkg.GetObject("$this.tbGuiBackground"));
        var ring = new ResourceManager("Welmero.AppUnion.RingMakerForm", asm);
        Assert.Null(ring.GetObject(AppResources.StringTable.GetString(43780)));
    }

    // A namespace Welmero.AppUnion.My in the library would hide the program's own My (My.Resources,
    // My.Computer ...) from every VB file in Namespace Welmero.AppUnion.
    [Fact]
    public void LibraryHoldsNoMyNamespaceOfTheProgram()
    {
        var types = Assembly.Load("Welmero").GetTypes();
        Assert.DoesNotContain(types, t => t.Namespace != null && t.Namespace.StartsWith("Welmero.AppUnion.My"));
    }

    // The C# side of "My": MyProject hands out one Computer per context.
    [Fact]
    public void MyProjectAnswersOneComputer()
    {
        var computer = Assembly.Load("Welmero").GetType("App.MyServices.MyProject", true).GetProperty("Computer", BindingFlags.Static | BindingFlags.NonPublic);
        var first = computer.GetValue(null);
        Assert.NotNull(first);
        Assert.Same(first, computer.GetValue(null));
    }
}
