/*
 * Runs the SDK clients against the shared StandIn fixture to check export resumption by time
 * stamp, the mapping of API errors to FileCloudException, the refusal to overwrite an uploaded
 * blob, Refit's use of the generated class, and the guards on client options. xUnit builds one
 * StandIn for the whole class, so each test asks for a new company and sees only the data it adds
 * to that company.
 */
using System.Globalization;
using System.Net;
using System.Text.Json.Nodes;
using Azure;
using Ralrevio.Esw.DesktopInternal.Sdk.Exceptions;
using Ralrevio.Esw.DesktopInternal.Sdk.Models;
using Ralrevio.Esw.DesktopInternal.Sdk.Options;
using Ralrevio.Esw.DesktopInternal.Sdk.Services;

namespace Ralrevio.Esw.DesktopInternal.Sdk.Tests;

/// <summary>The rules the clients rest on: export paging, error mapping, blob upload, argument guards.</summary>
public sealed class RuleTests(StandIn standIn) : IClassFixture<StandIn>
{
    [Fact]
    public async Task Export_resumes_from_the_returned_time_stamp_and_a_null_start_fetches_nothing()
    {
        long company = standIn.NewCompany();
        for (int i = 1; i <= 3; i++)
            standIn.Store.AddExportEntity(company, "invoices", new JsonObject { ["documentNumber"] = $"A{i}" });
        var recorder = new RecordingHandler();
        var client = new RalrevioInvoiceClient(recorder, standIn.Options);

        // With a null start the client returns an empty list without sending any request, which
        // the still-empty recorder confirms.
        var nothing = await client.GetInvoicesAsync(company, null, null, null);
        Assert.Empty(nothing.Value);
        Assert.Empty(recorder.Requests);

        var first = await client.GetInvoicesAsync(company, DateTimeOffset.UtcNow.AddHours(-1), null, null);
        // B1 is added after the first call, so resuming from the time stamp that call returned
        // must yield B1 alone and none of the A entities.
        standIn.Store.AddExportEntity(company, "invoices", new JsonObject { ["documentNumber"] = "B1" });
        var later = await client.GetInvoicesAsync(company, first.NextPageParameters.LastExportRelevantChangedTimeStamp, null, null);

        Assert.Equal(["A1", "A2", "A3"], first.Value.Select(i => i.DocumentNumber));
        Assert.Equal("B1", Assert.Single(later.Value).DocumentNumber);
        // The last request must carry that time stamp in its query, formatted with the invariant
        // culture as month/day/year, 24-hour time and offset.
        Assert.Contains(string.Create(CultureInfo.InvariantCulture, $"sinceExportRelevantChanged={first.NextPageParameters.LastExportRelevantChangedTimeStamp:MM/dd/yyyy HH:mm:ss zzz}"), recorder.Requests.Last());
    }

    [Fact]
    public async Task Api_errors_become_FileCloudException_with_status_and_details()
    {
        long company = standIn.NewCompany();
        var files = new RalrevioFileCloudClient(new HttpClientHandler(), standIn.Options);

        var notFound = await Assert.ThrowsAsync<FileCloudException>(() => files.GetDocumentAsync(company, Guid.NewGuid()));
        // An unknown folder id must also surface as FileCloudException, here without checking its
        // status.
        await Assert.ThrowsAsync<FileCloudException>(() => files.GetFolderContentWithThumbnailsAsync<object>(company, Guid.NewGuid()));
        // A blank custom name is refused with 400, and the message ends with the API's own text
        // after a "; " separator.
        var invalid = await Assert.ThrowsAsync<FileCloudException>(() =>
            new RalrevioSubscriptionClient(new HttpClientHandler(), standIn.Options).UpdateSubcriptionAsync(company, new UpdateSubscription { CustomName = " " }));
        var placeholder = await files.CreateDocumentPlaceholderAsync(company, new CreateDocument { Name = "prázdny.pdf" });
        // The placeholder's blob was never uploaded, so marking it as uploaded is refused with 409
        // Conflict.
        var notUploaded = await Assert.ThrowsAsync<FileCloudException>(() => files.SetDocumentAsUploadedAsync(company, placeholder.Id));

        Assert.Equal(HttpStatusCode.NotFound, notFound.StatusCode);
        Assert.Contains("not found", notFound.Message);
        Assert.Equal(HttpStatusCode.BadRequest, invalid.StatusCode);
        Assert.EndsWith("; The name must not be empty.", invalid.Message);
        Assert.Equal(HttpStatusCode.Conflict, notUploaded.StatusCode);
    }

    [Fact]
    public async Task Upload_to_a_blob_that_already_exists_fails()
    {
        long company = standIn.NewCompany();
        var files = new RalrevioFileCloudClient(new HttpClientHandler(), standIn.Options);
        var placeholder = await files.CreateDocumentPlaceholderAsync(company, new CreateDocument { Name = "raz.txt" });

        await AzureFileCloudClient.UploadDocumentAsync(placeholder.FileCloudDocument, new MemoryStream([1, 2, 3]));
        // The second upload to the same blob fails with status 409 instead of replacing it, so the
        // download below still yields the first three bytes.
        var second = await Assert.ThrowsAsync<RequestFailedException>(() =>
            AzureFileCloudClient.UploadDocumentAsync(placeholder.FileCloudDocument, new MemoryStream([4])));
        await files.SetDocumentAsUploadedAsync(company, placeholder.Id);

        Assert.Equal(409, second.Status);
        var download = await files.DownloadDocumentAsync(company, placeholder.Id);
        Assert.Equal([1, 2, 3], ((MemoryStream)download.DocumentStream).ToArray());
    }

    [Fact]
    public void Refit_builds_the_api_service_from_the_projects_generated_class()
    {
        var service = Refit.RestService.For<Interfaces.IApiService>(new HttpClient { BaseAddress = new Uri("http://localhost/") });

        // The implementation Refit returns must be nested in the class with this full name, which
        // ties the service to the project's generated class.
        Assert.Equal("Refit.Implementation.GeneratedRalrevio_Esw_DesktopInternal_Sdk", service.GetType().DeclaringType!.FullName);
    }

    [Fact]
    public void Client_options_are_guarded_with_the_resource_texts()
    {
        // Both a blank BaseUrl and null options are refused in the constructor; the assertions
        // check the opening words of the messages and the parameter name.
        var blank = Assert.Throws<ArgumentException>(() => new RalrevioCompanyClient(new HttpClientHandler(), new RalrevioFileCloudClientOptions { BaseUrl = " " }));
        var none = Assert.Throws<ArgumentNullException>(() => new RalrevioCompanyClient(new HttpClientHandler(), null!));

        Assert.StartsWith("Reťazec nemôže byť null, prázdny", blank.Message);
        Assert.Equal("BaseUrl", blank.ParamName);
        Assert.StartsWith("Hodnota nesmie byť null.", none.Message);
    }
}
