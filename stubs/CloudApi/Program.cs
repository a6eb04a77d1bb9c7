// Stand-in for the product's cloud API (see CloudApiApp.cs). Manual run:
// dotnet run --project stubs/CloudApi   (listens on the "Urls" of appsettings.json, seeds seed.json)
CloudApi.CloudApiApp.Build(args).Run();
