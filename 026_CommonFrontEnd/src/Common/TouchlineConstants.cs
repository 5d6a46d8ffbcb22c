namespace CommonFrontEnd.Common
{
    /// <summary>
    /// Settings names of the touchline.
    /// </summary>
    public class TouchlineConstants
    {
    }
}
