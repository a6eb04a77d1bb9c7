// Stand-in for the bank's internet-banking XML server (the SLSP databanking server of part 002),
// on 127.0.0.1 only: `dotnet run --project stubs/SlspBank -- --urls http://127.0.0.1:5205`.
SlspBank.SlspBankServer.Create(args).Run();
