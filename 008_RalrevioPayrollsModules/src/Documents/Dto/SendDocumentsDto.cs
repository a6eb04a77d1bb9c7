/*
 * Holds criteria for picking a person's documents: a person id, an optional employment id, an
 * optional date range and a tag list whose kind defaults to TagsTypeNumber.
 */
using System;
using System.Collections.Generic;

namespace Ralrevio.Payrolls.Modules.Documents.Dto;

public class SendDocumentsDto
{
    public const string TagsTypeNumber = "number";

    public Guid PersonId { get; set; } = Guid.Empty;

    public Guid? EmploymentId { get; set; } = null;

    public DateOnly? DateFrom { get; set; } = null;

    public DateOnly? DateTo { get; set; } = null;

    public IEnumerable<string> Tags { get; set; } = [];

    public string TagsType { get; set; } = TagsTypeNumber;
}
