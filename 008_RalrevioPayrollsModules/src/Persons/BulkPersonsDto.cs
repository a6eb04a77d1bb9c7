/*
 * Models a bulk person job. The input persons go in Persons and per-person outcomes in Results,
 * and Status starts at Pending. BulkPersonsResultDto carries only the id, the status and the
 * results.
 */
using System;
using System.Collections.Generic;

namespace Ralrevio.Payrolls.Modules.Persons;

public class BulkPersonsDto
{
    public Guid Id { get; set; } = Guid.Empty;

    public BulkStatus Status { get; set; } = BulkStatus.Pending;

    public Guid TenantId { get; set; } = Guid.Empty;

    public string UserEmail { get; set; } = string.Empty;

    public long IdentityUserId { get; set; }

    public List<NewPersonDto> Persons { get; set; } = [];

    public List<CreatedPersonDto> Results { get; set; } = [];

    public enum BulkStatus
    {
        NotFound,
        Pending,
        Success,
        PartialSuccess
    }
}

public class BulkPersonsResultDto
{
    public Guid Id { get; set; } = Guid.Empty;

    /// <summary>
    /// This property has no initializer, so a new instance reports NotFound, the enum's first and
    /// zero value, unlike BulkPersonsDto, which starts at Pending.
    /// </summary>
    public BulkPersonsDto.BulkStatus Status { get; set; }

    public List<CreatedPersonDto> Results { get; set; } = [];
}
