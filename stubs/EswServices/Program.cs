// Stand-in for the product's other web services (see EswServicesApp.cs). Manual run:
// dotnet run --project stubs/EswServices   (listens on the "Urls" of appsettings.json)
namespace EswServices;

internal static class Program
{
    private static void Main(string[] args) => EswServicesApp.Build(args).Run();
}
