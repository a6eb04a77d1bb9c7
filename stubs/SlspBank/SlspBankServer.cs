// Stand-in for the bank's internet-banking XML server that part 002 (SLSP databanking) talks to.
// The real server belongs to another company and is not rebuilt: this keeps clients, accounts,
// payments and transactions in memory and answers each call, computed from the request, in the
// <ibxml> reply format that part 002's ibxml classes read. Payments that are sent and signed
// become transactions of the active account and appear in its statement.
using System.Collections.Concurrent;
using System.Globalization;
using System.Xml.Linq;

namespace SlspBank;

/// <summary>
/// Minimal ASP.NET Core app that keeps the clients from the Bank:Clients configuration section and
/// per-session state in memory, keyed by the IBXSESSION cookie that the index call sets. Calls must
/// come in order: the index call creates a session, login attaches a client, and accinfo selects an
/// account. Every payment and statement call answers the session error until an account is
/// selected. Payment calls stage payments in the session, either as a batch or as single payments
/// keyed by id. The second confirmation checks the client's EOK code, or a random six-digit code
/// that is also readable at /stub/sms/{userId}. It then debits the active account and credits the
/// first configured account whose IBAN matches the payee. The statement call pages turnovers ten at
/// a time through a session cursor. Every /ebanking reply, and every error, is wrapped in an ibxml
/// root element.
/// </summary>
public sealed class BankClient
{
    public string UserId { get; set; } = "";
    public string Name { get; set; } = "";
    public string Surname { get; set; } = "";
    public string EokCode { get; set; } = "";
    public string Password { get; set; } = "";
    public List<BankAccount> Accounts { get; set; } = [];
}

public sealed class BankAccount
{
    public string Iban { get; set; } = "";
    public string Name { get; set; } = "";
    public string Currency { get; set; } = "EUR";
    public decimal Balance { get; set; }
    public string Id => Iban.Length > 8 ? Iban[^8..] : Iban;
    public string Prefix => Iban.Length == 24 ? Iban[8..14].TrimStart('0') : "";
    public string Number => Iban.Length == 24 ? Iban[14..].TrimStart('0') : Iban;
    public List<Turnover> Turnovers { get; } = [];
}

public sealed record Turnover(string TransId, decimal Amount, DateTime TransDate, DateTime MaturityDate,
    string CounterName, string CounterIban, string CounterBic, string ConstantSymbol, string VariableSymbol,
    string SpecificSymbol, string ReferencePayer, string Description, string Message1, string Message2, string Currency);

public sealed record Payment(string Id, string Iban, string Bic, string Name, decimal Amount, string Currency,
    DateTime MaturityDate, string ConstantSymbol, string VariableSymbol, string SpecificSymbol, string ReferencePayer,
    string Note, string Description);

public sealed class Session
{
    public BankClient? Client { get; set; }
    public BankAccount? Account { get; set; }
    public List<Payment> Batch { get; } = [];
    public string BatchId { get; set; } = "";
    public Dictionary<string, Payment> Single { get; } = [];
    public string? SmsCode { get; set; }
    public int StatementCursor { get; set; }
}

public static class SlspBankServer
{
    private const string CookieName = "IBXSESSION";
    private static readonly CultureInfo Sk = CultureInfo.GetCultureInfo("sk-SK");

    /// <summary>Builds the stand-in; pass <c>--urls http://127.0.0.1:PORT</c> and optional <c>--Bank:...</c> settings.</summary>
    public static WebApplication Create(string[] args)
    {
        var builder = WebApplication.CreateBuilder(new WebApplicationOptions
        {
            Args = args,
            ContentRootPath = AppContext.BaseDirectory
        });
        var clients = builder.Configuration.GetSection("Bank:Clients").Get<List<BankClient>>() ?? [];
        var app = builder.Build();
        var sessions = new ConcurrentDictionary<string, Session>();
        var smsBox = new ConcurrentDictionary<string, string>();
        int sequence = 0;
        string NextId() => Interlocked.Increment(ref sequence).ToString("D8", CultureInfo.InvariantCulture);

        app.MapGet("/", () => "SLSP internet banking stand-in");

        app.MapGet("/ebanking/ibxindex.xml", (HttpContext http) =>
        {
            string id = Guid.NewGuid().ToString("N");
            sessions[id] = new Session();
            http.Response.Headers.SetCookie = $"{CookieName}={id}; path=/";
            return Result(new XElement("ok", "session"));
        });

        app.MapGet("/ebanking/login/ibxlogin.xml", (HttpContext http, string? user_id, string? tap, string? autc, string? pwd) =>
        {
            if (Find(http) is not { } session) return SessionError();
            var client = clients.FirstOrDefault(c => c.UserId == user_id);
            bool verified = client is not null && (tap == "1" ? client.EokCode == autc : client.Password == pwd);
            if (!verified || string.IsNullOrEmpty(tap == "1" ? autc : pwd))
            {
                return Error("process", "e1001", "Nesprávne prihlasovacie údaje.");
            }
            session.Client = client;
            return Result(new XElement("reply-login", new XElement("title"), new XElement("name", client!.Name), new XElement("surname", client.Surname)));
        });

        app.MapGet("/ebanking/logout/ibxlogoutyes.xml", (HttpContext http) =>
        {
            if (http.Request.Cookies[CookieName] is { } id) sessions.TryRemove(id, out _);
            return Result(new XElement("logout", "ok"));
        });

        app.MapGet("/ebanking/accounts/ibxaccounts.xml", (HttpContext http) =>
        {
            if (LoggedIn(http) is not { } session) return SessionError();
            return Result(new XElement("reply-account-list", session.Client!.Accounts.Select(a => new XElement("account-data",
                new XElement("account-id", a.Id), new XElement("account-iban", a.Iban), new XElement("account-type", "1"),
                new XElement("account-name", a.Name), new XElement("account-prefix", a.Prefix), new XElement("account-number", a.Number),
                new XElement("currency", a.Currency), new XElement("balance", Amount(a.Balance)),
                new XElement("disponible-balance", Amount(a.Balance))))));
        });

        app.MapGet("/ebanking/accinfo/ibxaccinfo.xml", (HttpContext http, string? uid) =>
        {
            if (LoggedIn(http) is not { } session) return SessionError();
            session.Account = session.Client!.Accounts.FirstOrDefault(a => a.Id == uid);
            session.StatementCursor = 0;
            return session.Account is null
                ? Error("process", "e1100", "Účet neexistuje.")
                : Result(new XElement("ok", session.Account.Iban));
        });

        app.MapGet("/ebanking/payment/ibxpay.xml", (HttpContext http) =>
        {
            if (Active(http) is not { } session) return SessionError();
            session.Batch.Clear();
            session.BatchId = NextId();
            return Result(new XElement("ok", session.BatchId));
        });

        app.MapGet("/ebanking/payment/ibxmasspayadd_V2.xml", (HttpContext http) =>
        {
            if (Active(http) is not { } session) return SessionError();
            var q = http.Request.Query;
            if (ReadPayment(q, "pu_iban", "pu_bic", "pu_name", "suma", "mena", "datum_valuty", "poznamka", "Platba", NextId()) is not { } payment)
            {
                return Error("checker", "e3001", "Chybný IBAN alebo suma.");
            }
            if (payment.Currency != session.Account!.Currency)
            {
                return Error("checker", "e3003", $"Mena {payment.Currency} nie je mena účtu.");
            }
            session.Batch.Add(payment);
            return Result(new XElement("reply-masspayment-add", session.Batch.Select(p => new XElement("masspayment-list",
                new XElement("id", p.Id), new XElement("status", "pripravená"), new XElement("amount", Amount(p.Amount))))));
        });

        app.MapGet("/ebanking/payment/ibxmasspaylist.xml", (HttpContext http) =>
        {
            if (Active(http) is not { } session) return SessionError();
            return Result(new XElement("reply-masspayment-list", new XElement("id", session.BatchId), session.Batch.Select(p => new XElement("list",
                new XElement("id", p.Id), new XElement("status", "pripravená"), new XElement("counter-account", p.Iban),
                new XElement("spec-symb", p.SpecificSymbol), new XElement("constant-symb", p.ConstantSymbol),
                new XElement("variable-symb", p.VariableSymbol), new XElement("amount", Amount(p.Amount)),
                new XElement("currency", p.Currency), new XElement("notice", p.Note)))));
        });

        app.MapGet("/ebanking/payment/ibxmasspayconf.xml", (HttpContext http, string? pa) =>
        {
            if (Active(http) is not { } session) return SessionError();
            if (session.Batch.Count == 0) return Error("process", "e3010", "Hromadný príkaz neobsahuje položky.");
            return Result(SigningReply("reply-masspayment-cnf", session, session.BatchId, session.Batch, pa, smsBox));
        });

        app.MapGet("/ebanking/payment/ibxpayconf_V2.xml", (HttpContext http, string? pa) =>
        {
            if (Active(http) is not { } session) return SessionError();
            if (ReadPayment(http.Request.Query, "pu_iban", "pu_bic", "pu_name", "suma", "mena", "datum_valuty", "poznamka", "Platba", NextId()) is not { } payment)
            {
                return Error("checker", "e3001", "Chybný IBAN alebo suma.");
            }
            session.Single[payment.Id] = payment;
            return Result(SigningReply("reply-payment", session, payment.Id, [payment], pa, smsBox));
        });

        app.MapGet("/ebanking/paymentforeign/ibxpayconf.xml", (HttpContext http, string? pa) =>
        {
            if (Active(http) is not { } session) return SessionError();
            if (ReadPayment(http.Request.Query, "zps_ucetprijemcu", "zps_bic", "zps_menoprijemcu", "zps_suma", "zps_mena", "zps_datumsplatnosti", "zps_oznamybanke1", "Zahraničná platba", NextId()) is not { } payment)
            {
                return Error("checker", "e3001", "Chybný účet príjemcu alebo suma.");
            }
            session.Single[payment.Id] = payment;
            return Result(SigningReply("reply-payment", session, payment.Id, [payment], pa, smsBox));
        });

        app.MapGet("/ebanking/payment/ibxmasspayconf2.xml", (HttpContext http, string? trans_id, string? sign_1, string? eok_1, string? pa) =>
        {
            if (Active(http) is not { } session) return SessionError();
            string? expected = pa == "1" ? session.Client!.EokCode : pa == "7" ? session.SmsCode : null;
            if (eok_1 != session.Client!.UserId || expected is null || sign_1 != expected)
            {
                return Error("process", "e5001", "Nesprávny autorizačný kód.");
            }
            List<Payment> payments = trans_id is null ? [.. session.Batch]
                : session.Single.Remove(trans_id, out var single) ? [single] : [];
            if (payments.Count == 0) return Error("process", "e5002", "Príkaz na podpis neexistuje.");
            var account = session.Account!;
            if (payments.Sum(p => p.Amount) > account.Balance)
            {
                return Error("process", "e4001", "Nedostatok prostriedkov na účte.");
            }
            foreach (var p in payments)
            {
                Book(account, p with { Amount = -p.Amount }, p, NextId());
                var target = clients.SelectMany(c => c.Accounts).FirstOrDefault(a => a.Iban == p.Iban);
                if (target is not null)
                {
                    Book(target, p with { Iban = account.Iban, Name = session.Client.Name + " " + session.Client.Surname, Bic = "GIBASKBX" }, p, NextId());
                }
            }
            if (trans_id is null) session.Batch.Clear();
            session.SmsCode = null;
            return Result(new XElement(trans_id is null ? "reply-masspayment-conf" : "reply-payment-conf",
                new XElement("payment-result", "0"), new XElement("text", $"Počet zrealizovaných položiek príkazu: {payments.Count}.")));
        });

        app.MapGet("/ebanking/accto/ibxtofilter_V2.xml", (HttpContext http, string? no_f_no_od, string? no_f_no_do, string? no_c_kreditne, string? no_c_debetne, string? dir) =>
        {
            if (Active(http) is not { } session) return SessionError();
            if (!DateTime.TryParse(no_f_no_od, Sk, out var from) || !DateTime.TryParse(no_f_no_do, Sk, out var to))
            {
                return Error("checker", "e2100", "Chybný dátum obdobia.");
            }
            if (dir != "next") session.StatementCursor = 0;
            var page = session.Account!.Turnovers
                .Where(t => t.TransDate.Date >= from.Date && t.TransDate.Date <= to.Date)
                .Where(t => t.Amount >= 0 ? no_c_kreditne == "1" : no_c_debetne == "1")
                .Skip(session.StatementCursor).Take(10).ToList();
            if (page.Count == 0) return Error("process", "e2000", "Všetky záznamy boli načítané.");
            session.StatementCursor += page.Count;
            return Result(new XElement("turnovers", page.Select(t => new XElement("turnover", new XAttribute("transid", t.TransId),
                new XElement("amount", Amount(t.Amount)), new XElement("maturity-date", t.MaturityDate.ToString("dd.MM.yyyy", Sk)),
                new XElement("trans-date", t.TransDate.ToString("dd.MM.yyyy", Sk)), new XElement("counter-name", t.CounterName),
                new XElement("counter-iban", t.CounterIban), new XElement("counter-bic", t.CounterBic),
                new XElement("constant-symb", t.ConstantSymbol), new XElement("variable-symb", t.VariableSymbol),
                new XElement("spec-symb", t.SpecificSymbol), new XElement("reference-payer", t.ReferencePayer),
                new XElement("description", t.Description), new XElement("type", "0"), new XElement("currency", t.Currency),
                new XElement("message1", t.Message1), new XElement("message2", t.Message2)))));
        });

        // The client's phone: the last SMS-key code sent to a user (for the one who signs with SMS key).
        app.MapGet("/stub/sms/{userId}", (string userId) => smsBox.TryGetValue(userId, out var code) ? Results.Text(code) : Results.NotFound());

        return app;

        Session? Find(HttpContext http) =>
            http.Request.Cookies[CookieName] is { } id && sessions.TryGetValue(id, out var s) ? s : null;

        Session? LoggedIn(HttpContext http) => Find(http) is { Client: not null } s ? s : null;

        Session? Active(HttpContext http) => LoggedIn(http) is { Account: not null } s ? s : null;
    }

    private static Payment? ReadPayment(IQueryCollection q, string iban, string bic, string name, string amount,
        string currency, string date, string note, string description, string id)
    {
        if (string.IsNullOrWhiteSpace(q[iban])
            || !decimal.TryParse(q[amount], NumberStyles.Number, CultureInfo.InvariantCulture, out var sum) || sum <= 0
            || !DateTime.TryParseExact(q[date].ToString(), "dd.MM.yyyy", Sk, DateTimeStyles.None, out var maturity))
        {
            return null;
        }
        return new Payment(id, q[iban]!, q[bic].ToString(), q[name].ToString(), sum, q[currency].ToString(), maturity,
            q["ks"].ToString(), q["vs"].ToString(), q["ss"].ToString(), q["pu_reference_payer"].ToString(), q[note].ToString(), description);
    }

    private static XElement SigningReply(string element, Session session, string id, IReadOnlyCollection<Payment> payments,
        string? pa, ConcurrentDictionary<string, string> smsBox)
    {
        string operation = Random.Shared.Next(100000, 999999).ToString(CultureInfo.InvariantCulture);
        if (pa == "7")
        {
            session.SmsCode = operation;
            smsBox[session.Client!.UserId] = operation;
        }
        return new XElement(element,
            new XElement("eok-info", new XElement("from-account", session.Account!.Number),
                new XElement("to-account", payments.Count == 1 ? payments.First().Iban : payments.Count.ToString(CultureInfo.InvariantCulture)),
                new XElement("spec-symb", payments.First().SpecificSymbol), new XElement("amount", Amount(payments.Sum(p => p.Amount))),
                new XElement("operation-code", operation)),
            new XElement("ID", id));
    }

    private static void Book(BankAccount account, Payment entry, Payment original, string transId)
    {
        account.Balance += entry.Amount;
        account.Turnovers.Add(new Turnover(transId, entry.Amount, DateTime.Today, original.MaturityDate, entry.Name, entry.Iban,
            entry.Bic, entry.ConstantSymbol, entry.VariableSymbol, entry.SpecificSymbol, entry.ReferencePayer, entry.Description,
            original.Name, original.Note, original.Currency));
    }

    private static string Amount(decimal value) => value.ToString("0.00", CultureInfo.InvariantCulture);

    private static IResult Result(XElement item) => Xml(new XElement("result", item));

    private static IResult SessionError() => Error("process", "e1000", "Relácia neexistuje alebo vypršala.");

    private static IResult Error(string kind, string id, string text) =>
        Xml(new XElement("error", new XElement(kind, new XElement("text", text), new XElement("id", id))));

    private static IResult Xml(XElement item) =>
        Results.Text(new XDocument(new XElement("ibxml", item)).ToString(), "text/xml; charset=utf-8");
}
