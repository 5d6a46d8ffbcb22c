namespace CommonFrontEnd.Annotations
{
    /// <summary>
    /// Marks the method that raises PropertyChanged.
    /// </summary>
    [System.AttributeUsage(System.AttributeTargets.Method)] public sealed class NotifyPropertyChangedInvocatorAttribute : System.Attribute
    {
    }
}
