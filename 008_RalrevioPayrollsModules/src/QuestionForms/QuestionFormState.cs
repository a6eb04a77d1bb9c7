namespace Ralrevio.Payrolls.Modules.QuestionForms;

/// <summary>
/// No values are assigned, so Sent, ForApproval and Approved are 0, 1 and 2, and reordering members
/// changes those numbers.
/// </summary>
public enum QuestionFormState
{
    /// <summary>
    /// First state. Employee doesn't yet filled any question, but he knows about the new form.
    /// </summary>
    Sent,
    /// <summary>
    /// Employee has finished adding data to form and we are waiting for approval.
    /// </summary>
    ForApproval,
    /// <summary>
    /// HR has approved the form and it can be closed.
    /// </summary>
    Approved,
}
