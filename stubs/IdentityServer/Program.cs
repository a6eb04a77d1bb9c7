// Stand-in for the product's identity (sign-in) server (see IdentityServerApp.cs). Manual run:
// dotnet run --project stubs/IdentityServer -- --urls http://127.0.0.1:5700
IdentityServerStub.IdentityServerApp.Build(args).Run();
