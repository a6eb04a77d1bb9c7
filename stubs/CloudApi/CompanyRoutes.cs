// Part of the cloud API stand-in: the routes of the desktop clients (part 004): companies, the
// company's subscription and roles, its document store, accounting exports and locks, licences
// (always the free, unpaid package), cloud-storage copies, open banking; plus the current user and
// the published minimum-version file.
using System.Globalization;
using System.Text.Json.Nodes;
using Microsoft.AspNetCore.Mvc;

namespace CloudApi;

public sealed record SubscriptionBody(string? CustomName);
public sealed record SetRoleBody(string? Email, int Role, string? ContactEmail, string? ContactPhone);
public sealed record LockBody(int LockType, int UnlockType, DateTimeOffset? SinceExportRelevantChanged, DateTimeOffset? ToExportRelevantChanged, DateTime? DeliveryDateFrom, DateTime? DeliveryDateTo);
public sealed record CopyBody(string? SourceUri, string? DestinationFolderPath, JsonNode? MetaData);

public static class CompanyRoutes
{
    public static void Map(WebApplication app)
    {
        app.MapGet("/users", (CloudApiStore store) => new { id = store.CurrentUser.Id, email = store.CurrentUser.Email });
        app.MapDelete("/users", (CloudApiStore store) => { store.CurrentUser.Deleted = true; });
        app.MapGet("/shared/desktop-apps/{environment}/MinimumVersion.json", (string environment, CloudApiStore store) =>
        {
            lock (store.Sync)
                return store.MinimumVersions.TryGetValue(environment, out var content)
                    ? Results.Json(new { minimumVersion = content.DeepClone() })
                    : Results.NotFound();
        });

        // The desktop clients send their application type on every call.
        var api = app.MapGroup("").AddEndpointFilter(async (context, next) =>
            int.TryParse(context.HttpContext.Request.Headers["ApplicationType"], out _)
                ? await next(context)
                : Results.BadRequest(new { message = "The ApplicationType header is missing." }));
        api.MapGet("/companiesWithUserRoles", ([FromQuery(Name = "RegistrationId")] string? registrationId, CloudApiStore store) =>
            store.CompaniesOfCurrentUser(registrationId));

        var company = api.MapGroup("/companies/{companyId:long}");
        DocumentStoreRoutes.Map(company, (http, store) => store.SubscriptionOfCompany(CompanyId(http)));

        var subscription = company.MapGroup("/subscriptions");
        subscription.MapGet("", (long companyId, CloudApiStore store) => store.SubscriptionAnswer(store.SubscriptionOfCompany(companyId)));
        subscription.MapPut("", (long companyId, SubscriptionBody body, CloudApiStore store) =>
            store.RenameSubscription(store.SubscriptionOfCompany(companyId), body.CustomName));
        subscription.MapPost("/role", (long companyId, SetRoleBody body, CloudApiStore store) =>
            store.SetRole(store.SubscriptionOfCompany(companyId), body.Email, body.Role));
        subscription.MapGet("/role", (long companyId, CloudApiStore store) =>
        {
            var s = store.SubscriptionOfCompany(companyId);
            return new { subscriptionId = s.Id, role = store.RoleOf(s, store.CurrentUser.Id) };
        });
        subscription.MapDelete("/role/{userId:long}", (long companyId, long userId, CloudApiStore store) =>
            store.RemoveMember(store.SubscriptionOfCompany(companyId), userId));
        subscription.MapDelete("/role/invitation/{email}", (long companyId, string email, CloudApiStore store) =>
            store.RemoveInvitation(store.SubscriptionOfCompany(companyId), email));
        subscription.MapGet("/role/users", (long companyId, CloudApiStore store) => store.Members(store.SubscriptionOfCompany(companyId)));

        var exports = company.MapGroup("/mydocuments/{kind}/v2");
        // The client leaves a null date empty ("deliveryDateFrom="), so the dates are read here.
        exports.MapGet("/Export", (long companyId, string kind, string? sinceExportRelevantChanged, string? deliveryDateFrom, string? deliveryDateTo, CloudApiStore store) =>
            store.ExportPage(Company(store, companyId), Kind(kind), string.IsNullOrEmpty(sinceExportRelevantChanged) ? null : DateTimeOffset.Parse(sinceExportRelevantChanged, CultureInfo.InvariantCulture),
                Date(deliveryDateFrom), Date(deliveryDateTo)));
        exports.MapPut("/lockTypeBatch", (long companyId, string kind, LockBody body, CloudApiStore store) =>
            store.Lock(Company(store, companyId), Kind(kind), body.LockType, false, body.SinceExportRelevantChanged, body.ToExportRelevantChanged, body.DeliveryDateFrom, body.DeliveryDateTo));
        exports.MapPut("/unlockTypeBatch", (long companyId, string kind, LockBody body, CloudApiStore store) =>
            store.Lock(Company(store, companyId), Kind(kind), body.UnlockType, true, body.SinceExportRelevantChanged, body.ToExportRelevantChanged, body.DeliveryDateFrom, body.DeliveryDateTo));

        // No licence is sold here: every application of every company has the free, unpaid package,
        // valid until yesterday (no valid days left).
        company.MapGet("/licenses", (long companyId, HttpContext http, CloudApiStore store) =>
        {
            Company(store, companyId);
            var applicationType = int.Parse(http.Request.Headers["ApplicationType"]!);
            return new { applicationLicenses = new[] { new { applicationType, package = 0, validUntil = DateTime.Today.AddDays(-1) } }, isAcademicLicense = false };
        });

        company.MapPost("/cloudStorage/{entityType:int}/{documentId:guid}/copy", async (long companyId, int entityType, Guid documentId, CopyBody body, CloudApiStore store) =>
        {
            var s = store.SubscriptionOfCompany(companyId);
            store.Require(s, CloudApiStore.Writer);
            return CloudApiStore.ItemAnswer(await store.CopyDocumentAsync(s, documentId, body.DestinationFolderPath, body.MetaData));
        });
        company.MapPost("/cloudStorage/{entityType:int}/copyFromUri", async (long companyId, int entityType, CopyBody body, CloudApiStore store) =>
        {
            var s = store.SubscriptionOfCompany(companyId);
            store.Require(s, CloudApiStore.Writer);
            return CloudApiStore.ItemAnswer(await store.CopyFromUriAsync(s, body.SourceUri, body.DestinationFolderPath, body.MetaData));
        });

        var banking = company.MapGroup("/openbanking");
        banking.MapGet("/consentstatus", (long companyId, CloudApiStore store) =>
        {
            lock (store.Sync)
                return store.Consents.TryGetValue(Company(store, companyId), out var expiration)
                    ? new { consentExpiration = expiration, status = expiration > DateTime.UtcNow ? 2 : 3 }
                    : new { consentExpiration = default(DateTime), status = 5 };
        });
        banking.MapGet("/accounts", (long companyId, bool retrieveBalance, CloudApiStore store) =>
        {
            lock (store.Sync)
                return store.BankAccounts.Where(a => a.CompanyId == Company(store, companyId)).Select(a =>
                {
                    var account = a.Account.DeepClone().AsObject();
                    account["balance"] = retrieveBalance
                        ? store.Transactions.Where(t => t.CompanyId == companyId && (string?)t.Transaction["iban"] == (string?)a.Account["iban"])
                            .Sum(t => (decimal?)t.Transaction["transactionAmount"] ?? 0m)
                        : null;
                    return account;
                }).ToList();
        });
        banking.MapGet("/transactions", (long companyId, string? iban, DateTime? dateFrom, DateTime? dateTo, long? idGreaterThan, CloudApiStore store) =>
        {
            lock (store.Sync)
                return store.Transactions.Where(t => t.CompanyId == Company(store, companyId)).Select(t => t.Transaction)
                    .Where(t => string.IsNullOrEmpty(iban) || (string?)t["iban"] == iban)
                    .Where(t => dateFrom == null || (DateTime)t["paymentDate"]! >= dateFrom)
                    .Where(t => dateTo == null || (DateTime)t["paymentDate"]! <= dateTo)
                    .Where(t => idGreaterThan == null || (long)t["id"]! > idGreaterThan)
                    .OrderBy(t => (long)t["id"]!).Select(t => t.DeepClone()).ToList();
        });
    }

    private static DateTime? Date(string? value) => string.IsNullOrEmpty(value) ? null : DateTime.Parse(value, CultureInfo.InvariantCulture);

    private static long CompanyId(HttpContext http) => long.Parse((string)http.GetRouteValue("companyId")!);

    private static long Company(CloudApiStore store, long companyId)
    {
        store.SubscriptionOfCompany(companyId);
        return companyId;
    }

    private static string Kind(string kind) =>
        CloudApiStore.ExportKinds.FirstOrDefault(k => string.Equals(k, kind, StringComparison.OrdinalIgnoreCase))
        ?? throw new ApiError(404, $"No export of {kind}.");
}
