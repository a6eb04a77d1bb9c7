// Stand-in for the product's other web services (see EswServicesApp.cs). Manual run:
// dotnet run --project stubs/EswServices   (listens on the "Urls" of appsettings.json)
EswServices.EswServicesApp.Build(args).Run();
